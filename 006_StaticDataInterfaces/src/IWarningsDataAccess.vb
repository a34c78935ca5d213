Imports Support

''' <summary>
''' Warning texts plus the options that decide which apply. HookPoint is the only settable member.
''' </summary>
Public Interface IWarningsDataAccess

    

    ''' <summary>
    ''' Each ds-prefixed member is a read-only, parameterless String of display text, so what it
    ''' returns depends only on the state of the implementing object.
    ''' </summary>
    ReadOnly Property dsNotraces() As String

    ReadOnly Property dsLogfileRemoved() As String

    ''' <summary>
    ''' The safety relay failure has separate On and Off texts, just as the jib has JibOn and JibOff
    ''' plus a separate JibOnSafety text.
    ''' </summary>
    ReadOnly Property dsSafetyRelayFailureOn() As String

    ReadOnly Property dsIncompatibleModule2() As String

    ReadOnly Property dsAnalogInputsReset() As String

    ReadOnly Property dsLongDip() As String

    ReadOnly Property dsShortDip() As String

    ReadOnly Property dsLiftPointInvalid() As String

    ReadOnly Property dsJibOnSafety() As String

    ReadOnly Property dsJibOn() As String

    ReadOnly Property dsJibOff() As String

    ReadOnly Property dsTracksMismatch() As String

    ReadOnly Property dsNoMiddle() As String

    ReadOnly Property dsErrorCuts() As String

    ReadOnly Property dsSafetyDifferent() As String

    ReadOnly Property dsOperateSlow() As String

    ReadOnly Property dsNoBstab() As String

    ReadOnly Property dsDigOFF() As String

    ReadOnly Property dsSafetyRelayFailureOff() As String

    ReadOnly Property dsChange() As String

    ReadOnly Property dsSlewTooFast() As String

    ReadOnly Property dsSystemFailure() As String

    ReadOnly Property dsRemoteKillSwitchActivated() As String

    ReadOnly Property dsTo() As String

    ''' <summary>
    ''' The enabling flags here mix types: SafetySystemEnabled is an Integer, while
    ''' SafetyRelayFeedbackEnabled and TwinExtensionSwitchInputEnabled are Booleans, so each must be
    ''' tested by its own type.
    ''' </summary>
    ReadOnly Property SafetySystemEnabled() As Integer

    ReadOnly Property SafetyRelayFeedbackEnabled() As Boolean

    ReadOnly Property SpecialSensorOpt() As Global.Support.SharedSystemTypes.ESpecialSensorOpt

    Property HookPoint() As Global.Support.SharedSystemTypes.EnumHookOn



    ''' <summary>
    ''' TwinExtensionSwitchInputEnabled is a Boolean, unlike the Integer HeightLimitEnabled and
    ''' SlewLimitEnabled below.
    ''' </summary>
    ReadOnly Property TwinExtensionSwitchInputEnabled() As Boolean

    ''' <summary>
    ''' CounterWeightOptions is an enumeration from Support.SharedSystemTypes. Although Support is
    ''' imported, the members here still use fully qualified type names.
    ''' </summary>
    ReadOnly Property CounterWeightOptions() As Global.Support.SharedSystemTypes.ECounterWeightOptions

    ''' <summary>
    ''' Separate speed limits apply in gauge and out of gauge.
    ''' </summary>
    ReadOnly Property MaxSpeedLimitInGauge() As Double

    ''' <summary>
    ''' This is the out-of-gauge partner of MaxSpeedLimitInGauge; both are Doubles, and this
    ''' contract fixes no unit for either.
    ''' </summary>
    ReadOnly Property MaxSpeedLimitOutOfGauge() As Double


    ''' <summary>
    ''' Integer flags, settable through IProtectionDataAccess under the same names.
    ''' </summary>
    ReadOnly Property HeightLimitEnabled() As Integer

    ReadOnly Property SlewLimitEnabled() As Integer

End Interface
