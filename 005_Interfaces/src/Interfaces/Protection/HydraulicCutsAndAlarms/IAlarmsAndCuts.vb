' Holds the hydraulic cut and alarm rules in three roles. IExecute is a set of steps that take and
' return nothing, so each step's effect shows only through IRead or other shared state. IRead
' exposes alarm, travel, bucket and cut state. ITest overwrites some of that state directly.
Imports Support.SharedSystemTypes

Namespace Interfaces.Protection.HydraulicCutsAndAlarms
    Public Interface IAlarmsAndCuts

        ''' <summary>
        ''' The method names describe single rules, and the contract fixes no order of calls between
        ''' them. ReleaseBucket and BucketRelease are separate members, so an implementer must
        ''' provide both.
        ''' </summary>
        Interface IExecute
            Sub PresetNoAlarms()
            Sub ReleaseBucket()
            Sub DisableLimitsWhenSwitchToRailFromExtendingTracks()
            Sub SetLowRatedCapacityOnExceptions()
            Sub SoundIntermittentAlarmOnAmberOverload()
            Sub SoundContinuousAlarmOnRedOverload()
            Sub SignalTrailerBreakaway()
            Sub RaiseAlarmOnSafetyMismatchOrError()
            Sub SetAxleAllLockedWhenCwtMismatch()
            Sub SetLimitSetOutputIfAnyLimitKeyOn()
            Sub CutSlewIfLimitsRequiredAndNotConfirmed()
            Sub CutCriticalHydraulicsOnErrorMismatchSafetyChecking()
            Sub CutCriticalHydraulicsWhenTravelling()
            Sub CutHydraulicsToSaveBatteryWhenEngineIsNotRunning()
            Sub BucketRelease()
            Sub CutSlewOnPwsTagsInZone()
            Sub OnOverrideAllowAllHydraulics()
            Sub CutOnAllowSafetyOverride()
            Sub SoundBeaconAlarmsOnOverloadOrError()
            Sub DisableFastestSlewWithWallsOrSlewLimit()
            Sub EnableSlewFastDuringSlewVerification()
            Sub SetSelfLevelLockOnStubUpDownCut()
            Sub ClearPLDInputSwitchFailureWhenSlewVerificationRuns()
        End Interface

        ''' <summary>
        ''' Amber and red each appear twice: once as an alarm flag and once as an
        ''' exceeded-percentage flag. CuttingAll and FaultCondition give the overall cut state.
        ''' </summary>
        Interface IRead
            ReadOnly Property IsAmberAlarm As Boolean
            ReadOnly Property IsRedAlarm As Boolean
            ReadOnly Property IsTravelling As Boolean
            ReadOnly Property HasExceededAmberAlarmPercentage As Boolean
            ReadOnly Property HasExceededRedAlarmPercentage As Boolean
            ReadOnly Property CuttingAll As Boolean
            ReadOnly Property FaultCondition As EFaultCondition
            ReadOnly Property IsBucketReleased As Boolean
        End Interface

        ''' <summary>
        ''' Write-only overrides for IsRedAlarm, IsAmberAlarm, CuttingAll and FaultCondition, which
        ''' set those IRead values without running the execute steps.
        ''' </summary>
        Interface ITest
            WriteOnly Property IsRedAlarm As Boolean
            WriteOnly Property IsAmberAlarm As Boolean
            WriteOnly Property CuttingAll As Boolean
            WriteOnly Property FaultCondition As EFaultCondition
        End Interface

    End Interface
End Namespace
