' Read side of the same module. It exposes fitted and timeout flags, an Issue byte, four corner
' stabiliser-down flags, three mode flags and the DwPlc words, and returns ErrorReport items from
' GetErrors. Send takes an optional testmode that defaults to zero. DwPlcDenyLegsOp can be read
' and written, and DwPlcLegsOnOp can only be written.
Imports Support

Namespace Interfaces.ExternalModules
    Public Interface IGosplcRead

        ReadOnly Property IsFitted As Boolean
        ReadOnly Property HasTimedOut As Boolean
        ReadOnly Property Issue As Byte

        Sub Send(Optional testmode As Integer = 0)

        ReadOnly Property FrontRightStabiliserDown As Boolean
        ReadOnly Property RearRightStabiliserDown As Boolean
        ReadOnly Property RearLeftStabiliserDown As Boolean
        ReadOnly Property FrontLeftStabiliserDown As Boolean

        ReadOnly Property IsLondonUnderground As Boolean
        ReadOnly Property IsTravel As Boolean
        ReadOnly Property IsRoad As Boolean

        ReadOnly Property DwPlcOp As Integer
        Property DwPlcDenyLegsOp As Integer
        WriteOnly Property DwPlcLegsOnOp As Integer

        Function GetErrors() As List(Of ErrorReport)

    End Interface
End Namespace
