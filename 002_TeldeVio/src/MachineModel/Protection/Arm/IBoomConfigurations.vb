' Read-only contract for boom geometry: integer length, tail and head lengths, VerticalPoint step
' and bend points, the pin-to-pin CoG at zero degrees, and Double bounds on the included angle;
' nothing can be set through it.
Imports Support

Namespace MachineModel.Protection.Arm
    Public Interface IBoomConfigurations
        ReadOnly Property Length As Integer
        ReadOnly Property YStep As VerticalPoint
        ReadOnly Property TailLength As Integer
        ReadOnly Property HeadLength As Integer

        ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint
        ReadOnly Property Alp1 As VerticalPoint
        ReadOnly Property Alp2 As VerticalPoint

        ''' <summary>Gets the position of the pin to pin CoG at zero degrees.</summary>
        ReadOnly Property PinToPinCoGAtZeroDegrees As CoG


        ReadOnly Property MinIncludedAngle As Double
        ReadOnly Property MaxIncludedAngle As Double
    End Interface
End Namespace
