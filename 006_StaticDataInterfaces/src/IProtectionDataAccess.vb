''' <summary>
''' Declares name-keyed get and set of untyped values in four stores (data, settings, back
''' stability, user), argument-free Read and Save subroutines, and typed properties for single
''' options and display strings. A caller can reach a value through a generic field-name accessor or
''' through a dedicated property. Which store a property draws from is left to the implementer. The
''' Get...FieldValue functions return Object, so callers must cast the result. The Set...
''' subroutines accept any Object, so a wrong type shows up only where the implementer converts it.
''' </summary>
Public Interface IProtectionDataAccess

    ''' <summary>
    ''' The result is Object, so the caller casts it to the type it expects; the contract does not
    ''' say what happens for an unknown field name.
    ''' </summary>
    Function GetDataFieldValue(ByVal fieldName As String) As Object

    Function GetSettingsFieldValue(ByVal fieldName As String) As Object

    Function GetBackStabilityFieldValue(ByVal fieldName As String) As Object

    Function GetUserFieldValue(ByVal fieldName As String) As Object

    ''' <summary>
    ''' Each store's setter is separate from that store's Save subroutine, so writing a field and
    ''' storing it are two distinct calls in this contract.
    ''' </summary>
    Sub SetDataFieldValue(ByVal fieldName As String, ByVal val As Object)

    Sub SetSettingsFieldValue(ByVal fieldName As String, ByVal val As Object)

    Sub SetBackStabilityFieldValue(ByVal fieldName As String, ByVal val As Object)

    Sub SetUserFieldValue(ByVal fieldName As String, ByVal val As Object)

    ''' <summary>
    ''' The Read subroutines take no arguments and return nothing, so their effect can be seen only
    ''' through the accessors and properties afterwards. The contract does not fix an order between
    ''' stores.
    ''' </summary>
    Sub DataRead()

    Sub CalibrationsRead()

    Sub InputMappingRead()

    Sub SettingsRead()

    Sub UserRead()

    Sub LanguageRead()

    Sub OutputMappingRead()

    Sub BackStabilitiesRead()

    ''' <summary>
    ''' The Save subroutines mirror the Read ones except that LanguageRead has no matching save.
    ''' </summary>
    Sub SettingsSave()

    Sub CalibrationsSave()

    Sub OutputMappingSave()

    Sub InputMappingSave()

    Sub UserSave()

    Sub BackStabilitiesSave()

    Sub DataSave()

    ReadOnly Property Model() As String

    ReadOnly Property SerialNumber() As String

    ReadOnly Property HydraulicReturnPressureEnabled() As Integer

    ReadOnly Property DblLohDutyChangeRatedMax() As Double

    ''' <summary>
    ''' This is WriteOnly here, yet ITrackTwistDataAccess declares the same name ReadOnly. A class
    ''' implementing both needs a property with both accessors, or separate members bound with
    ''' Implements.
    ''' </summary>
    WriteOnly Property MaxFrontCantDifferenceBeforeError() As Double

    WriteOnly Property MaxRearCantDifferenceBeforeError() As Double

    ReadOnly Property RailGauge() As Global.Support.SharedSystemTypes.EnumGauges

    WriteOnly Property MaxTwistAllowedBeforeCut() As Double

    ReadOnly Property TrackTwistProtectionEnabled() As Integer

    ReadOnly Property IsProximityWarningFitted() As Boolean

    ReadOnly Property TwinUnlockRailAxlesEnabled() As Boolean

    ReadOnly Property OffsetBoom() As Global.Support.SharedSystemTypes.EOffsetBoom

    ReadOnly Property SpeedUnits() As Global.Support.SharedSystemTypes.ESpeed

    ''' <summary>
    ''' AlarmMuted and LimitWarningsMuted are read-write Integer flags, unlike the Boolean options
    ''' nearby, so callers compare them with a value instead of testing them directly.
    ''' </summary>
    Property AlarmMuted() As Integer

    Property LimitWarningsMuted() As Integer

    Property TurretSlewPositionWarningEnabled() As Integer

    ReadOnly Property TurretStowedLockingPinEnabled() As Integer

    ReadOnly Property CantGradSensorMount() As Global.Support.SharedSystemTypes.TurretSensorMount

    ReadOnly Property LimitOptions() As Global.Support.SharedSystemTypes.EnumLimitOptions

    ReadOnly Property PldSlewSensorOptions() As Global.Support.SharedSystemTypes.EnumPldSlewSensorOptions

    ReadOnly Property ExtensionOpt() As Global.Support.SharedSystemTypes.EExtensionOpt

    Property CounterWeightOptions() As Global.Support.SharedSystemTypes.ECounterWeightOptions

    ReadOnly Property SpecialSensorOpt() As Global.Support.SharedSystemTypes.ESpecialSensorOpt

    ReadOnly Property StabiliserOption() As Global.Support.SharedSystemTypes.EStabiliserOption

    ReadOnly Property IsModule11Fitted() As Boolean

    ReadOnly Property AutoAxleLockUnlockWithSlewOption() As Boolean

    ReadOnly Property RemoteDeadmanSwitchEnabled() As Boolean

    ReadOnly Property SafetyRelayFeedbackEnabled() As Boolean

    ReadOnly Property IsSwitchedOffsetBoom() As Boolean

    ReadOnly Property TravelInGaugeOption As Boolean

    ReadOnly Property SpeedControlFaultInputEnable() As Boolean

    ReadOnly Property TwinExtensionSwitchInputEnabled() As Boolean

    Property RoadRailOptions() As Global.Support.SharedSystemTypes.ERoadRailOptions

    ReadOnly Property LoggerTraceEnabled() As Boolean

    ReadOnly Property EnabledDriverIdEntryAtStartup() As Integer

    ReadOnly Property EnforceLimitsAtStartup() As Boolean

    Property SafetySystemEnabled() As Integer

    ReadOnly Property DefaultPowerUpHeightLimit() As Integer

    ReadOnly Property DefaultHeightLimitEnabled() As Integer

    ReadOnly Property EnableSNCFLimitButtons() As Boolean

    Property Brightness() As Integer

    Property HookPoint() As Global.Support.SharedSystemTypes.EnumHookOn

    Property CabRadius() As Integer

    Property CabProtectionEnabled() As Integer

    ReadOnly Property HookText() As String

    Property SlewLimitEnabled() As Integer

    Property HeightLimitEnabled() As Integer

    Property MaxHeightLimit() As Integer

    ''' <summary>
    ''' The ds-prefixed members return String rather than a number or an enum.
    ''' </summary>
    ReadOnly Property dsQHRad() As String

    ReadOnly Property dsRadius() As String

    ReadOnly Property dsQHHor() As String

    ReadOnly Property dsSystemFailure As String

    ReadOnly Property dsPressOK As String


End Interface
