' Supplies the stub pin height and the base y centre of gravity.
Namespace TeldeVio.Protection.Height
Public Interface IHeights
     Function GetStubPinHeight() As Double
     Function GetBaseCoGy() As Double
End Interface
End Namespace
