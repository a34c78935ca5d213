' Read-only geometry of one boom: integer lengths, a vertical step point, the zero-degree bend and
' pin-to-pin centre of gravity, and the minimum and maximum included angles.
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection.Arm
Public Interface IBoomConfigurations

    ReadOnly Property Length() As Integer
    ReadOnly Property YStep() As VerticalPoint
    ReadOnly Property TailLength() As Integer
    ReadOnly Property HeadLength() As Integer
    'Non Mono Boom specials
    ReadOnly Property MonoBoomBendAtZeroDegrees() As VerticalPoint
    ReadOnly Property PinToPinCoGAtZeroDegrees() As CoG
    ReadOnly Property MinIncludedAngle() As Double
    ReadOnly Property MaxIncludedAngle() As Double


End Interface
End Namespace
