' Holds the configuration of one machine's rated capacity indicator as a flat set of public
' fields, each given its default value by an initializer, so a freshly created instance already
' carries a complete default configuration. There are no methods, constructor or checks. Callers
' read and assign the fields directly, and any value they set is kept as is. Most fields carry a
' Comment attribute giving units or the numeric encoding of the value. SectionHeader attributes,
' both from the imported support namespaces, mark where a new group of settings begins.
Imports Support.DataFiles
Imports Support.SharedSystemTypes

Namespace StaticData
''' <summary>
''' A SectionHeader attribute is attached only to the single field it decorates, so a field added
''' just after a header belongs to that group by position alone.
''' </summary>
Public Class RciSettings

    ''' <summary>
    ''' Identification strings default to a fixed make, a fixed model and a serial of "000"; nothing
    ''' in the class ties them to the other settings.
    ''' </summary>
    Public Make As String = "Kobelco"
    Public Model As String = "SK135"
    Public SerialNumber As String = "000"

    ''' <summary>
    ''' Defaults to an empty string. Its Comment calls it a GUID for emulation mode, but the field
    ''' is a plain String with no format check.
    ''' </summary>
    <Comment("GUID for emulation mode")> Public ConfigurationId As String = ""

    ''' <summary>
    ''' Enum-typed options store the enum member. The numbers in each Comment are the underlying
    ''' values listed for the members; for example, HeightSlewWall, the default here, is given as 1.
    ''' </summary>
    <Comment("HeightOnly = 0, Height/Slew/Wall = 1")> Public LimitOptions As EnumLimitOptions = EnumLimitOptions.HeightSlewWall
    <Comment("PL-D slew encoder options,  ToothWithEncoder = 0, ToothWithSwitches = 1, EncoderWithSwitches = 2")> Public PldSlewSensorOptions As EnumPldSlewSensorOptions = EnumPldSlewSensorOptions.ToothWithEncoder
    ''' <summary>
    ''' Boolean flags document their encoding as -1 for true and 0 for false, matching Visual
    ''' Basic's conversion of True to an integer (CInt(True) is -1). The Integer switches further
    ''' down use 0 and 1 instead, so the two kinds must not be confused when values are written or
    ''' compared numerically.
    ''' </summary>
    <Comment("-1 = true, 0 = false")> Public IsGOSPLCFitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public IsModule1Fitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public ReportModule1OutputErrors As Boolean = True
    <Comment("-1 = true, 0 = false")> Public IsModule2Fitted As Boolean = False
    ''' <summary>
    ''' Modules 3, 4, 6, 7, 8 and 10 are marked Unused yet keep their fields, so the module flags
    ''' run without gaps from 1 to 11.
    ''' </summary>
    <Comment("Unused")> Public IsModule3Fitted As Boolean = False
    <Comment("Unused")> Public IsModule4Fitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public ReportModule2OutputErrors As Boolean = True
    <Comment("-1 = true, 0 = false")> Public IsModule5Fitted As Boolean = False
    <Comment("Unused")> Public IsModule6Fitted As Boolean = False
    <Comment("Unused")> Public IsModule7Fitted As Boolean = False
    <Comment("Unused")> Public IsModule8Fitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public IsModule9Fitted As Boolean = False
    <Comment("Unused")> Public IsModule10Fitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public IsModule11Fitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public IsEHControllerFitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public IsAlarmUnit1Fitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public IsBeaconUnit1Fitted As Boolean = False
    <Comment("-1 = true, 0 = false")> Public IsBoschControllerFitted As Boolean = False
    ''' <summary>
    ''' Defaults to UC, listed as 0; Turret (1) and None (2) are the other listed choices.
    ''' </summary>
    <Comment("UC = 0, Turret = 1, None = 2")> Public CantGradSensorMount As TurretSensorMount = TurretSensorMount.UC
    <Comment("None = 0, Switched = 2")> Public CounterWeightOptions As ECounterWeightOptions = ECounterWeightOptions.None
    <Comment("None = 0, AltDipper = 1 Jib = 3 (sensor #4/#8)")> Public SpecialSensorOpt As ESpecialSensorOpt = ESpecialSensorOpt.None
    <Comment("None = 0, Dipper = 1, Jib = 2")> Public ExtensionOpt As EExtensionOpt = EExtensionOpt.None
    <Comment("1 = PLC controls Road/Rail, 3 = RCI controls Road/Rail with 4 inputs")> Public RoadRailOptions As ERoadRailOptions = ERoadRailOptions.InputsSwitchedOutputsToRci
    <Comment("None = 0, Plc = 1, Uc = 2, ExtendingTracks = 3")> Public StabiliserOption As EStabiliserOption = EStabiliserOption.None
    <Comment("-1 = true, 0 = false")> Public EnableCutTravelWhenBackwardslyUnstable As Boolean = True
    ''' <summary>
    ''' The gauge is stored as an enum member, not as a width; the Comment gives 1435 mm for
    ''' StandardGauge.
    ''' </summary>
    <Comment("Rail Gauge in mm, StandardGauge = 1435")> Public RailGauge As EnumGauges = EnumGauges.StandardGauge
    <Comment("-1 = true, 0 = false")> Public Is20mAPressMeasurement As Boolean = False
    <Comment("-1 = true, 0 = false")> Public TravelFromRci As Boolean = True
    <Comment("-1 = true, 0 = false")> Public AlwaysLockedOnRoad As Boolean = False
    <Comment("-1 = true, 0 = false")> Public AutoAxleLockUnlockWithSlewOption As Boolean = False
    <Comment("-1 = true, 0 = false")> Public EnableSelfLevelLock As Boolean = False
    ''' <summary>
    ''' An Integer, so only whole degrees can be set; the default is 40.
    ''' </summary>
    <Comment("in degrees")> Public AutoLockSlewAngle As Integer = 40
    <Comment("None = 0, ZBoom = 1, Offset = 2, Welder = 3, Swing = 4")> Public OffsetBoom As EOffsetBoom = EOffsetBoom.None
    <Comment("None = 0, Australian = 1 (Beacons)")> Public NationalRules As EnumNationalRules = EnumNationalRules.None
    <Comment("-1 = true, 0 = false")> Public TwinUnlockRailAxlesEnabled As Boolean = False
    <Comment("-1 = true, 0 = false")> Public SpeedDisplayed As Boolean = True
    <Comment("-1 = true, 0 = false, (Hydraforce)")> Public SpeedControlFaultInputEnable As Boolean = False
    ''' <summary>
    ''' The only Boolean here without an initializer; it still starts as False, the default for a
    ''' Boolean field in Visual Basic.
    ''' </summary>
    <Comment("-1 = true, 0 = false, IP changes hook point BP/ALP1")> Public TwinExtensionSwitchInputEnabled As Boolean
    <Comment("-1 = true, 0 = false")> Public IsSwitchedOffsetBoom As Boolean = False
    <Comment("-1 = true, 0 = false")> Public LowRailInputOption As Boolean = False
    <Comment("-1 = true, 0 = false, allows travel on Rail by IP")> Public TravelInGaugeOption As Boolean = False
    ''' <summary>
    ''' The listed values are 1 and 9, not a 0-based sequence; the default, Standard, is 1.
    ''' </summary>
    <Comment("Standard = 1,  HiLoGearCut9 = 9 (allows rail gear with low rail)")> Public OpConfig As EnumOpConfig = EnumOpConfig.Standard

    ''' <summary>
    ''' SectionHeader and Comment are stacked here as two attributes on one field; elsewhere they
    ''' share a line.
    ''' </summary>
    <SectionHeader("Slew Module options")>
    <Comment("Standard = 0,  Extended = 1")> Public SlewModuleMode As ESlewModuleMode = ESlewModuleMode.Standard
    <Comment("2-Edge = 0,  4-Edge = 1")> Public SlewModuleEdgeMode As ESlewModuleEdgeMode = ESlewModuleEdgeMode.TwoEdge

    ''' <summary>
    ''' Ten welder limits give a left and a right angle for each of five cant points, named
    ''' Minus150, Minus50, Level, Plus50 and Plus150. All default to 30 degrees, so the default
    ''' envelope is the same on both sides and at every cant.
    ''' </summary>
    <SectionHeader("Welder limits in degrees")> Public WelderMaxAngleLeftAtCantMinus150 As Double = 30
    Public WelderMaxAngleRightAtCantMinus150 As Double = 30
    Public WelderMaxAngleLeftAtCantMinus50 As Double = 30
    Public WelderMaxAngleRightAtCantMinus50 As Double = 30
    Public WelderMaxAngleLeftAtCantLevel As Double = 30
    Public WelderMaxAngleRightAtCantLevel As Double = 30
    Public WelderMaxAngleLeftAtCantPlus50 As Double = 30
    Public WelderMaxAngleRightAtCantPlus50 As Double = 30
    Public WelderMaxAngleLeftAtCantPlus150 As Double = 30
    Public WelderMaxAngleRightAtCantPlus150 As Double = 30
    ''' <summary>
    ''' Both slew tolerances default to 3 and carry no Comment of their own.
    ''' </summary>
    Public WelderSlewToleranceToAllowMovementForWelding As Double = 3
    Public WelderSlewToleranceToAllowMovementForNoneWelding As Double = 3
    <Comment("-1 = true, 0 = false")> Public WelderAxlesMustBeLockedForDuty As Boolean = False

    ''' <summary>
    ''' AlarmMuted and LimitWarningsMuted are Integers that both start at 0.
    ''' </summary>
    <SectionHeader("Alarms and levels")> <Comment("0 = off 1 = 1 for key allow")> Public AlarmMuted As Integer = 0
    Public LimitWarningsMuted As Integer = 0
    ''' <summary>
    ''' Amber defaults to 95 per cent and red to 105, a 10 point band between them; the class itself
    ''' does not enforce amber below red.
    ''' </summary>
    Public AmberAlarmLevelPerCent As Integer = 95
    Public RedAlarmLevelPerCent As Integer = 105

    ''' <summary>
    ''' Filter counters are whole-number counts: angle and slew V1 default to 2, and every other
    ''' counter to 5.
    ''' </summary>
    <SectionHeader("Filter counter settings")> Public LiftRamPressureFilterCounter As Integer = 5
    Public AngleFilterCounter As Integer = 2
    Public CantGradFilterCounter As Integer = 5
    Public HeightFilterCounter As Integer = 5
    Public SlewV1FilterCounter As Integer = 2
    Public SlewV2FilterCounter As Integer = 5
    Public FrontTrackTwistFilterCounter As Integer = 5
    Public RearTrackTwistFilterCounter As Integer = 5

    ''' <summary>
    ''' Duty percentages are whole numbers. Defaults range from 66 to 90, except
    ''' DutyPerCentStabiliser, which starts at 0. The locked-axle one-wheel-tip values exceed the
    ''' unlocked ones, 90 against 66, both on rail and on low rail.
    ''' </summary>
    <SectionHeader("Duties %")> Public DutyPercentRailUnlockedAxle As Integer = 66
    Public DutyPercentRoad As Integer = 71
    Public DutyPercentRailLondonUnderground As Integer = 71
    Public DutyPercentRailLockedAxleOneWheelTip As Integer = 90
    Public DutyPercentRailLockedAxleTwoWheelTip As Integer = 75
    Public DutyPercentInHydraulicLimit As Integer = 87
    Public DutyPercentLowRailUnlockedAxles As Integer = 66
    Public DutyPercentLowRailLockedAxles As Integer = 90
    Public DutyPercentLowRailLockedTwoWheelTip As Integer = 75
    Public DutyPerCentStabiliser As Integer = 0
    Public DutyPerCentUnPairedTandem As Integer = 66
    Public DutyPerCentPairedTandem As Integer = 70

    ''' <summary>
    ''' Capacities in this block are Doubles in kilograms; this one and RatedMaximumCapacity both
    ''' default to 6000.
    ''' </summary>
    <Comment("When boom is offset, in Kgs")> Public MaximumAllowableLoadForInputActive As Double = 6000.0#
    ''' <summary>
    ''' No initializer, so it starts at 0 (off) even though its capacity below is already set to
    ''' 6000.
    ''' </summary>
    <Comment("0 = off 1 = on")> Public RatedMaximumCapacityEnabled As Integer
    <Comment("In Kgs")> Public RatedMaximumCapacity As Double = 6000.0#
    <Comment("0 = off 1 = on")> Public Enable500KgsMinCapacityReduction As Integer = 1
    <Comment("0 = off 1 = on")> Public DualHydraulicLimitEnabled As Integer = 1
    <Comment("0 = off 1 = on")> Public DualRailUnlockLockReducerEnabled As Integer = 0
    <Comment("0 = off 1 = on")> Public DualRoadUnlockLockReducerEnabled As Integer = 0

    ''' <summary>
    ''' Each cap is a pair: an Integer Apply switch, which defaults to 1 for every pair in this
    ''' section, and a capacity in kilograms. Only ExtendedDipperMaxCapacity and
    ''' ExtendedJibMaxCapacity default to 6000; the other eight capacities default to -1.
    ''' </summary>
    <SectionHeader("SWL Caps")> <Comment("0 = off 1 = on")> Public ApplyFixedJibMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public FixedJibMaxCapacity As Double = -1.0#
    <Comment("0 = off 1 = on")> Public ApplyExtendedDipperMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public ExtendedDipperMaxCapacity As Double = 6000.0#
    <Comment("0 = off 1 = on")> Public ApplyRetractedDipperMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public RetractedDipperMaxCapacity As Double = -1.0#
    <Comment("0 = off 1 = on")> Public ApplyExtendedJibMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public ExtendedJibMaxCapacity As Double = 6000.0#
    <Comment("0 = off 1 = on")> Public ApplyRetractedJibMaxCapacity As Integer = 1
    ''' <summary>
    ''' The capacity paired with ApplyRetractedJibMaxCapacity is named DblRetractedJibMax, unlike
    ''' the naming of the other pairs, so search for that name when changing it.
    ''' </summary>
    <Comment("in Kgs")> Public DblRetractedJibMax As Double = -1.0#
    <Comment("0 = off 1 = on")> Public ApplyAlp1RatedMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public Alp1RatedMaxCapacity As Double = -1.0#
    <Comment("0 = off 1 = on")> Public ApplyAlp2RatedMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public Alp2RatedMaxCapacity As Double = -1.0#
    <Comment("0 = off 1 = on")> Public ApplyAltDipperAlp2RatedMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public AltDipperAlp2RatedMaxCapacity As Double = -1.0#
    <Comment("0 = off 1 = on")> Public ApplyAltDipperAlp1RatedMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public AltDipperAlp1RatedMaxCapacity As Double = -1.0#
    <Comment("0 = off 1 = on")> Public ApplyQhRatedMaxCapacity As Integer = 1
    <Comment("in Kgs")> Public QhRatedMaxCapacity As Double = -1.0#

    ''' <summary>
    ''' Defaults to 0, and EnablesSafetySystemOnlyWithLimits has no initializer, so both switches of
    ''' the safety system start off.
    ''' </summary>
    <SectionHeader("Space Guard settings")> <Comment("0 = off 1 = on")> Public SafetySystemEnabled As Integer = 0
    <Comment("0 = off 1 = on")> Public EnablesSafetySystemOnlyWithLimits As Integer
    ''' <summary>
    ''' Mismatch limits mix units: boom angle, slew and cant/grad are in degrees, with defaults of
    ''' 9.9, 19.9 and 0.9, while radius and height are in mm, at 10 each.
    ''' </summary>
    <Comment("in degrees")> Public BoomAngleMismatchLimit As Double = 9.9
    <Comment("in mm")> Public RadiusMismatchLimit As Double = 10.0#
    <Comment("in mm")> Public HeightMismatchLimit As Double = 10.0#
    <Comment("in degrees")> Public SlewMismatchLimit As Double = 19.9
    ''' <summary>
    ''' The default, HeightAndWallAndSlew, is the value 2 in the Comment, the option covering all
    ''' three kinds of limit.
    ''' </summary>
    <Comment("0 = off 1 = height limit only, 2 = height, wall and slew limits")> Public PreStopOptions As EPreStopOptions = EPreStopOptions.HeightAndWallAndSlew
    <Comment("0 = off 1 = on")> Public CheckBoomAnglesAtSpeed As Integer = 0
    ''' <summary>
    ''' Booleans in this section follow the -1/0 encoding stated in their Comments, unlike the 0/1
    ''' Integer switches around them.
    ''' </summary>
    <Comment("0 = off -1 = on")> Public SafetyRelayFeedbackEnabled As Boolean = True
    <Comment("0 = off -1 = on")> Public SlowDownValvesFitted As Boolean = False
    <Comment("in degrees")> Public CanGradMismatchLimit As Double = 0.9
    ''' <summary>
    ''' Has no Comment giving its meaning or range and defaults to 0 repeated mismatches.
    ''' </summary>
    Public NoOfRepeatedMismatchesBeforeError As Integer = 0
    <Comment("in secs")> Public StopPeriodBeforeMismatchCheck As Integer = 4
    <Comment("0=off, 1=on")> Public DipperUndercutProtectionEnabled As Integer = 0
    <Comment("-1 = true, 0 = false")> Public EnableSNCFLimitButtons As Boolean = False

    ''' <summary>
    ''' Stop margins default to 100 mm for height and for wall nose and to 2 degrees for slew, while
    ''' WallStopMargin starts at -1.
    ''' </summary>
    <SectionHeader("Stop and Slow down")> <Comment("in mm")> Public HeightLimitStopMargin As Integer = 100
    <Comment("in mm")> Public WallNoseMarginStopLimit As Integer = 100
    <Comment("in degrees")> Public SlewLimitStopMargin As Integer = 2
    <Comment("in mm")> Public WallStopMargin As Integer = -1
    ''' <summary>
    ''' Lead times are Doubles in seconds, so fractions such as 0.7 are allowed, whereas the margins
    ''' hold only whole mm or degrees.
    ''' </summary>
    <Comment("in secs")> Public HeightPreStopHeightLeadTime As Double = 0.7
    <Comment("in secs")> Public SlewStopLead As Double = 2.0#
    <Comment("0 = off 1 = on when preStopSlewEnabled is on")> Public SlowSlewWithWalls As Integer = 0
    ''' <summary>
    ''' Each slowdown margin is larger than its stop margin by default: 200 against 100 mm for
    ''' height, 200 mm for wall against the 100 mm wall-nose stop, and 10 against 2 degrees for
    ''' slew.
    ''' </summary>
    <Comment("in mm")> Public HeightSlowdownMargin As Integer = 200
    <Comment("in mm")> Public WallSlowdownMargin As Integer = 200
    <Comment("in degrees")> Public SlewSlowdownMargin As Integer = 10
    <Comment("0 = off 1 = on")> Public PreemptInSlowZone As Integer = 0
    <Comment("Cuts held when limit hit, in secs")> Public PreHoldOffCutsTime As Double = 2.5
    <Comment("0 = off 1 = 1=slow onto and off limits")> Public BothSlowBothWaysOnLimit As Integer = 0
    <Comment("in secs")> Public SlewBrakeHoldOffTime As Double = 1.0#
    ''' <summary>
    ''' The listed values are zero and powers of two (1, 2, 4 and so on up to 64), so each hook
    ''' point other than Bp has its own bit; the default, Bp, is listed as 0.
    ''' </summary>
    <Comment("Bp = 0, Alp1 = 1 ,Qh = 2, Jib = 4, Alp2 = 8, AltDipperAlp1 = 16, AltDipperQh = 32, AltDipperAlp2 = 64")> Public HookConfigOption As EnumHookConfigOption = EnumHookConfigOption.Bp
    ''' <summary>
    ''' The gauge dimensions have no unit Comment; width defaults to 6000 and height to 3750.
    ''' </summary>
    <SectionHeader("In Gauge")> Public GaugeWidth As Double = 6000.0#
    Public GaugeHeight As Double = 3750.0#

    ''' <summary>
    ''' Only this first limit states mph, and SpeedUnits separately selects Mph (0) or Kmhr (1). The
    ''' out-of-gauge limit of 10 is half the in-gauge 20, and the stop threshold is 0.5.
    ''' </summary>
    <SectionHeader("Speed")> <Comment("in mph")> Public MaxSpeedLimitInGauge As Double = 20.0#
    Public MaxSpeedLimitOutOfGauge As Double = 10.0#
    Public StopSpeedThreshold As Double = 0.5
    <Comment("Mph = 0 , Kmhr = 1")> Public SpeedUnits As ESpeed = ESpeed.Mph

    ''' <summary>
    ''' Foot entry and exit angles default to 0 and 90 degrees, a span of 90 degrees.
    ''' </summary>
    <SectionHeader("Stabilisers")> <Comment("in degrees")> Public StabiliserFootRightEntryAngle As Integer = 0
    <Comment("in degrees")> Public StabiliserFootRightExitAngle As Integer = 90
    <Comment("FourCorners = 0, TwoCorners = 1")> Public StabiliserType As EnumStabiliserType = EnumStabiliserType.FourCorners

    ''' <summary>
    ''' The protection switches in this section are Integers where 0 means off, and each defaults to
    ''' 0.
    ''' </summary>
    <SectionHeader("Track Twist")> <Comment("0=off, 1=on")> Public TrackTwistProtectionEnabled As Integer = 0
    <Comment("in mm")> Public TrackTwistWheelbase As Integer = 4060
    ''' <summary>
    ''' Angles are Doubles in degrees, so fine values such as 0.5099 are kept as written. The front
    ''' and rear cant-difference limits default differently, 6.3 against 2.0.
    ''' </summary>
    <Comment("in degrees")> Public MaxTwistAllowedBeforeCut As Double = 0.5099
    <Comment("in degrees")> Public MaxFrontCantDifferenceBeforeError As Double = 6.3
    <Comment("in degrees")> Public MaxRearCantDifferenceBeforeError As Double = 2.0#
    ''' <summary>
    ''' Whole seconds only, default 5.
    ''' </summary>
    <Comment("in secs")> Public MinPeriodFastOutputCut As Integer = 5
    <Comment("0=off, 1=on")> Public LoadOnHookProtectionEnabled As Integer = 0
    <Comment("in Kgs")> Public MaxLoadCutsTrackTwistFastOutput As Double = 90.0#
    <Comment("0=off, 1=on")> Public MaxCantProtectionEnabled As Integer = 0
    <Comment("in degrees")> Public MaxCantCutsTrackTwistFastOutput As Double = 6.0#
    <Comment("in degrees")> Public MaxGradProtectionEnabled As Integer = 0
    <Comment("in degrees")> Public MaxGradCutsTrackTwistFastOutput As Double = 2.3

    <SectionHeader("Turret Stowed Locking Pin")> <Comment("0=off, 1=on")> Public TurretStowedLockingPinEnabled As Integer = 0
    ''' <summary>
    ''' The front stowed window runs from 355 counter-clockwise to 5 clockwise, so it passes through
    ''' 0/360 with a span of 10 degrees. The rear window, 175 to 185, does not wrap. Any comparison
    ''' against the front pair has to allow for the wrap.
    ''' </summary>
    <Comment("in degrees")> Public TurretStowedLimitsFrontCcw As Double = 355.0#
    <Comment("in degrees")> Public TurretStowedLimitsFrontCw As Double = 5.0#
    <Comment("in degrees")> Public TurretStowedLimitsRearCcw As Double = 175.0#
    <Comment("in degrees")> Public TurretStowedLimitsRearCw As Double = 185.0#
    ''' <summary>
    ''' Has no unit Comment; it sits in the stowed locking pin section with a default of 0.1.
    ''' </summary>
    Public TravelSpeedLimit As Double = 0.1

    ''' <summary>
    ''' These warning limits repeat the stowed-pin defaults exactly, 355/5 at the front and 175/185
    ''' at the rear. They are separate fields, so changing one set leaves the other unchanged.
    ''' </summary>
    <SectionHeader("Turret Slew Position Warning")> <Comment("0=off, 1=on")> Public TurretSlewPositionWarningEnabled As Integer = 0
    <Comment("in degrees")> Public TurretWarningLimitsFrontCcw As Double = 355.0#
    <Comment("in degrees")> Public TurretWarningLimitsFrontCw As Double = 5.0#
    <Comment("in degrees")> Public TurretWarningLimitsRearCcw As Double = 175.0#
    <Comment("in degrees")> Public TurretWarningLimitsRearCw As Double = 185.0#

    ''' <summary>
    ''' Both digging settings start at 0: the foreman's switch requirement is off and the dig band
    ''' range is 0 mm.
    ''' </summary>
    <SectionHeader("Digging")> <Comment("0=off, 1=on")> Public DiggingDisabledWithoutForemansSwitchOn As Integer = 0
    <Comment("in mm")> Public DigBandRange As Integer = 0

    ''' <summary>
    ''' Defaults to 0 (off), with the paired limit already set to 500 kg.
    ''' </summary>
    <SectionHeader("Duty Change Protection")> <Comment("0=off, 1=prevents dig or hook change if LoH too high")> Public LohDutyChangeRatedMaxEnabled As Integer = 0
    <Comment("in Kg")> Public DblLohDutyChangeRatedMax As Double = 500.0#

    ''' <summary>
    ''' Proximity warning is a Boolean flag, while the slew cut choice is an enum defaulting to None
    ''' (0).
    ''' </summary>
    <SectionHeader("PWS Settings")> <Comment("-1 = true, 0 = false")> Public IsProximityWarningFitted As Boolean = False
    <Comment("0=no slew cuts, 1=On Unacknowledged Tags In Zone, 2=On All Tags In Zone")> Public SlewCutOnTagsInZone As ESlewCutOnTagsInZone = ESlewCutOnTagsInZone.None

    ''' <summary>
    ''' The two periods are split by load at 500 kg: 1 second below and 3 seconds above, so heavier
    ''' loads get the longer period by default.
    ''' </summary>
    <SectionHeader("PLD Slew Prox Switch Settings")> <Comment("in seconds")> Public PldSlewProxSwitchPeriodWhenLoadLessThan500Kg As Double = 1.0#
    <Comment("in seconds")> Public PldSlewProxSwitchPeriodWhenLoadGreaterThan500Kg As Double = 3.0#
    <Comment("in deg/sec")> Public PldSlewProxSwitchSlowestSlewRate As Double = 0.1
    <Comment("in deg/sec")> Public PldSlewProxSwitchBrakedFastestSlewRate As Double = 1.0#
    ''' <summary>
    ''' Integer seconds, default 15.
    ''' </summary>
    <Comment("Time to slew to 2nd angle in seconds")> Public SlewValidationSecondAngleTime As Integer = 15

    ''' <summary>
    ''' This interval is counted in hours, unlike the seconds used elsewhere, and defaults to 10.
    ''' </summary>
    <SectionHeader("Miscellaneous")> <Comment("Period between verifications in hours")> Public SlewVerificationRunInterval As Integer = 10
    ''' <summary>
    ''' An Integer selector rather than an enum: per the Comment, 0 picks 2D and 1 picks Radius.
    ''' </summary>
    <Comment("0=2D, 1=Radius")> Public CalculationMethodForTipInterpolation As Integer = 0
    <Comment("0=off, 1=enabled")> Public EnabledDriverIdEntryAtStartup As Integer = 0
    <Comment("0=off, - 1=on")> Public RemoteDeadmanSwitchEnabled As Boolean = False
    <Comment("0=off, 1=on")> Public SoundAlarmOverLoadWhenOverriden As Integer = 0
    ''' <summary>
    ''' Starts False. DefaultHeightLimitEnabled likewise starts at 0, while its height below already
    ''' holds 4000 mm.
    ''' </summary>
    <Comment("0 = off -1 = to enable")> Public EnforceLimitsAtStartup As Boolean = False
    <Comment("0 = off 1 = on")> Public DefaultHeightLimitEnabled As Integer = 0
    <Comment("in mm")> Public DefaultPowerUpHeightLimit As Integer = 4000
    ''' <summary>
    ''' Defaults to True, using the -1/0 encoding stated in its Comment.
    ''' </summary>
    <Comment("0 = off, -1 = on")> Public LoggerTraceEnabled As Boolean = True

    ''' <summary>
    ''' Defaults to an empty string; the Comment shows the expected form as a .txt file name.
    ''' </summary>
    <SectionHeader("Localisation")> <Comment("Filename.txt")> Public LanguageFileName As String = ""
    ''' <summary>
    ''' An Integer rather than an enum; the listed values are 0, 1, 2 and 4, so 3 is not one of the
    ''' documented choices.
    ''' </summary>
    <Comment("UK=0, International=1, New=2, Australian=4")> Public LocalisationOption As Integer = 0

End Class
End Namespace
