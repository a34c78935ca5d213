' Supplies two heights on demand: stub pin height and base CoGy.
Namespace MachineModel.Protection.Height
    Public Interface IHeights

        Function GetStubPinHeight() As Double

        Function GetBaseCoGy() As Double
    End Interface
End Namespace
