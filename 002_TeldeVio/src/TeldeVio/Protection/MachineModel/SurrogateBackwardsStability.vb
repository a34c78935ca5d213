' Decides whether the machine is backwards unstable and the largest stub boom angle allowed. Both
' methods first check the shared surrogate system state and skip the BackStabilities tables in
' road mode or on stabiliser duty. Otherwise IsBackwardslyUnstable takes the counterweight state
' from the injected counterweight object, not from the caller.
Imports TeldeVio.Protection.BackStability
Imports TeldeVio.Protection.LiftPlan
Imports TeldeVio.Protection.BoomMounting
Imports TeldeVio.SharedSystemTypes


Namespace TeldeVio.Protection.MachineModel
Public Class SurrogateBackwardsStability : Implements TeldeVio.Protection.BackStability.IBackwardsStability


    ' Algorithms for calculating the backward stability of the machine

    ' Based on the VB6 backward stability algorithms found in Boom_Monitor.VB module.

    Private ReadOnly _systemState As SurrogateSystemState
    Private ReadOnly _boomAngle As SurrogateBoomAngle
    Private ReadOnly _backStabilities As BackStabilities
    Private ReadOnly _plannerDataAccess As IPlannerDataAccess
    Private ReadOnly _counterWeight As SurrogateCounterWeight

    Public Sub New(ByVal systemState As SurrogateSystemState, ByVal boomAngle As SurrogateBoomAngle, _
                   ByVal backStabilities As BackStabilities, ByVal counterWeight As SurrogateCounterWeight, _
                   ByVal plannerDataAccess As IPlannerDataAccess)
        _systemState = systemState
        _boomAngle = boomAngle
        _backStabilities = backStabilities
        _counterWeight = counterWeight
        _plannerDataAccess = plannerDataAccess
    End Sub


    Public Function IsBackwardslyUnstable(ByVal axleLocked As EnumAxleLockState) _
        As IBackwardsStability.BackStabilityResult Implements IBackwardsStability.IsBackwardslyUnstable

        Dim result As IBackwardsStability.BackStabilityResult
        result.IsUnstable = False

        ' Is the machine stable?
        If _systemState.IsRoad Or _
            _systemState.StabiliserDuty Or _
            _plannerDataAccess.LimitOptions = EnumLimitOptions.HeightOnly Then

            ' Road mode, stabiliser duty or a height-only limit option leave the result stable. Or
            ' does not short-circuit, so LimitOptions is read even in road mode.
            Return result

        End If

        ' Any state other than Stable counts as unstable. The counterweight state comes from
        ' _counterWeight and the axle lock state from the caller.
        If _backStabilities.StabilityState(_counterWeight.CwtState, axleLocked) <> EStablityState.Stable Then

            result.IsUnstable = True

            ' Fore is set only when the filtered fore boom angle is below the table limit. For
            ' example, an angle of 30 against a limit of 35 gives Fore, while 35 or more gives
            ' None.
            If _boomAngle.FilteredCalibratedAngle(EBooms.fore) < _backStabilities.ForeMLimit(_counterWeight.CwtState, axleLocked) Then
                result.ForeBoomMLimit = EBoomMLimit.Fore
            Else
                result.ForeBoomMLimit = EBoomMLimit.None
            End If

        End If

        Return result

    End Function

    Public Function MaxStubAngle(ByVal cwtState As ECwtState, ByVal axleLockState As EnumAxleLockState, ByVal hookHeight As Double) As System.Nullable(Of Double) Implements IBackwardsStability.MaxStubAngle

        ' Algorithms for calculating the backward stability of the stub boom
        If _systemState.IsRoad Or _systemState.StabiliserDuty Then
            ' Nothing means no stub angle limit. Unlike IsBackwardslyUnstable, a height-only limit
            ' option does not bypass the table here.
            Return Nothing
        Else
            Return _backStabilities.MaxStubAngle(cwtState, axleLockState, hookHeight)
        End If

    End Function

End Class

End Namespace
