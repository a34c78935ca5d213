' Decides backwards stability and the greatest allowed stub angle for the machine model. It defers
' to the back-stability tables unless the machine is on road or on stabiliser duty. The stability
' result reports whether the machine is unstable and whether the foreboom angle has fallen below
' its limit.
Imports Interfaces.Protection.SystemState
Imports Interfaces.Protection.BackStability
Imports Support.Protection.BackStability
Imports MachineModel.Protection.BackStability
Imports Support.Protection.TipMoment
Imports Interfaces
Imports Support
Imports StaticDataInterfaces

Namespace MachineModel.Protection.MachineModel
    Partial Public Class SurrogateBackwardsStability
        Implements Support.Protection.BackStability.IBackwardsStability
        Private ReadOnly _systemState As SurrogateSystemState
        Private ReadOnly _backStabilities As BackStabilities
        Private ReadOnly _plannerDataAccess As IPlannerDataAccess
        Private ReadOnly _counterWeight As SurrogateCounterWeight
        Sub New(systemState As SurrogateSystemState, boomAngle As SurrogateBoomAngle, backStabilities As BackStabilities, counterWeight As SurrogateCounterWeight, plannerDataAccess As IPlannerDataAccess)
            _systemState = systemState
            _boomAngle = boomAngle
            _backStabilities = backStabilities
            _counterWeight = counterWeight
            _plannerDataAccess = plannerDataAccess
        End Sub
        ''' <summary>
        ''' Returns a stable result straight away on road, on stabiliser duty, or when the planner's
        ''' limit option is LIMITINFO; because Or does not short-circuit, all three tests are
        ''' evaluated. Otherwise the tables are queried with the counterweight state and the passed
        ''' lock state. When the machine is unstable, the foreboom angle is compared against the
        ''' limit for the system state's own lock state, and an angle below that limit asks for a
        ''' recalculation. Example: a fore angle of 20 against a limit of 25 gives Recalc, while 30
        ''' gives NoRecalc.
        ''' </summary>
        Public Function IsBackwardslyUnstable(axleLocked As EnumAxleLockState) As Support.Protection.BackStability.IBackwardsStability.BackStabilityResult Implements Support.Protection.BackStability.IBackwardsStability.IsBackwardslyUnstable
            Dim result As New Support.Protection.BackStability.IBackwardsStability.BackStabilityResult()
            result.IsUnstable = False
            If _systemState.IsRoad Or _systemState.StabiliserDuty Or _plannerDataAccess.LimitOptions = EnumLimitOptions.LIMITINFO Then
                Return result
            End If
            If _backStabilities.StabilityState(_counterWeight.CwtState, axleLocked) Then
                result.IsUnstable = True
                If _boomAngle.FilteredCalibratedAngle(Support.SharedSystemTypes.EBooms.Fore) < _backStabilities.ForeMLimit(_counterWeight.CwtState, _systemState.AxleLockState) Then
                    result.ForeBoomMLimit = EFore.Recalc
                Else
                    result.ForeBoomMLimit = EFore.NoRecalc
                End If
            End If
            Return result
        End Function

        ''' <summary>
        ''' Returns Nothing, meaning no stub limit, on road or on stabiliser duty. Unlike
        ''' IsBackwardslyUnstable, the LIMITINFO option does not bypass the tables here.
        ''' </summary>
        Public Function MaxStubAngle(cwtState As ECwtState, axleLockState As EnumAxleLockState, hookHeight As Double) As Double? Implements Support.Protection.BackStability.IBackwardsStability.MaxStubAngle
            Dim result As Double?
            result = Nothing
            If _systemState.IsRoad Or _systemState.StabiliserDuty Then Return result
            Return _backStabilities.MaxStubAngle(cwtState, axleLockState, hookHeight)
        End Function

    End Class


End Namespace
