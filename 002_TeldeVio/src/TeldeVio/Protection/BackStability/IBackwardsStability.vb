' Backwards stability queries: an instability check by axle lock state, and a maximum stub angle
' that may be Nothing.
Imports TeldeVio.InputOutput.OutputTypes
Imports TeldeVio.SharedSystemTypes.ECwtState

Namespace TeldeVio.Protection.BackStability
Public Interface IBackwardsStability
    Function IsBackwardslyUnstable(ByVal axleLocked As SharedSystemTypes.EnumAxleLockState) As BackStabilityResult

    Function MaxStubAngle(ByVal cwtState As SharedSystemTypes.ECwtState, ByVal axleLockState As SharedSystemTypes.EnumAxleLockState, ByVal hookHeight As Double) As Double?


    ''' <summary>
    ''' Outcome of the instability check, including the slew direction output to cut.
    ''' </summary>
    Structure BackStabilityResult
        Public IsUnstable As Boolean
        Public SlewDirectionCut As ELogicalOutput
        Public ForeBoomMLimit As Integer
    End Structure
End Interface
End Namespace
