' Holds the machine configuration as one flat class of public fields, each given its default by an
' initializer so a new instance is complete before any values are assigned to it. Most fields
' carry a Comment attribute giving units or the allowed codes, and the first field of each group
' carries a SectionHeader attribute; both are field metadata that reflection can read. The class
' has no methods, so it needs no call order, and any holder of an instance can read or overwrite
' any field at any time. Boolean flags are described with VB's convention that True converts to
' -1, while Integer flags use 1 for on.
Namespace TeldeVio.DataFiles
''' <summary>
''' Holds the settings read from the .ini file
''' </summary>
Public Class RciSettings
    ' Limit options
    ' Options are for 0=Safety off, 1=Standard monitored limits, Can have 16 options.
    <Comment("GUID for emulation mode")> _
    Public ConfigurationId As String

    ''' <summary>
    ''' The default is HeightSlewWall, the value the attribute lists as 1, not the 0 option, so a
    ''' fresh instance starts with height, slew and wall limiting selected.
    ''' </summary>
    <Comment("HeightOnly = 0, Height/Slew/Wall = 1")> _
    Public LimitOptions As SharedSystemTypes.EnumLimitOptions = SharedSystemTypes.EnumLimitOptions.HeightSlewWall

    <Comment("PL-D slew encoder options,  ToothWithEncoder = 0, ToothWithSwitches = 1, EncoderWithSwitches = 2")> _
    Public PldSlewSensorOptions As SharedSystemTypes.EnumPldSlewSensorOptions = SharedSystemTypes.EnumPldSlewSensorOptions.EncoderWithTooth

    ''' <summary>
    ''' Boolean fields tagged "-1 = true" follow VB, where CInt(True) is -1 and CInt(False) is 0.
    ''' Each starts False unless its initializer says otherwise.
    ''' </summary>
    <Comment("-1 = true, 0 = false")> _
    Public IsGOSPLCFitted As Boolean = False ' GOS PLC Discrete Outputs or EH Controller fitted

    <Comment("-1 = true, 0 = false")> _
    Public IsModule1Fitted As Boolean = False

    ''' <summary>
    ''' Defaults to True while IsModule1Fitted defaults to False. Nothing in this class links the
    ''' two, so the report flag keeps its value whatever the fitted flag holds. The module 2 pair
    ''' below works the same way.
    ''' </summary>
    <Comment("-1 = true, 0 = false")> _
    Public ReportModule1OutputErrors As Boolean = True

    <Comment("-1 = true, 0 = false")> _
    Public IsModule2Fitted As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public ReportModule2OutputErrors As Boolean = True

    <Comment("-1 = true, 0 = false")> _
    Public IsModule5Fitted As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public IsModule9Fitted As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public IsModule11Fitted As Boolean = False          ' Proximity Warning System set up state

    <Comment("-1 = true, 0 = false")> _
    Public IsEHControllerFitted As Boolean = False      ' EH Controller set up state

    <Comment("-1 = true, 0 = false")> _
    Public IsProportionalFitted As Boolean = False      ' Analogue system - set up state

    ' Cant / slew sensor options
    ' PLC controls hardware relays ( 0 = OFF (PLC not stowed) / 1 = ON (PLC stowed))
    ' RCI monitors hardware status via inputs (0 = Safe (i.e. PLC stowed) / 1 = Unsafe (i.e. PLC not stowed))
    ' Can have 8 options. Cant/slew Sensors (LDI) select the sensor fitted in UC, Turret or none

    <Comment("UC = 0, Turret = 1, None = 2")> _
    Public CantGradSensorMount As SharedSystemTypes.TurretSensorMount = SharedSystemTypes.TurretSensorMount.UC

    ' Counter weight options
    <Comment("None = 0, Switched = 2")> _
    Public CounterWeightOptions As SharedSystemTypes.ECounterWeightOptions = SharedSystemTypes.ECounterWeightOptions.None

    ' Special sensor options
    <Comment("None = 0, AltDipper = 1 Jib = 3 (sensor #4/#8)")> _
    Public SpecialSensorOpt As SharedSystemTypes.ESpecialSensorOpt = SharedSystemTypes.ESpecialSensorOpt.None

    ' Extension options
    <Comment("None = 0, Dipper = 1, Jib = 2")> _
    Public ExtensionOpt As SharedSystemTypes.EExtensionOpt = SharedSystemTypes.EExtensionOpt.None

    ' Road Rail Options
    <Comment("1 = PLC controls Road/Rail, 3 = RCI controls Road/Rail with 4 inputs")> _
    Public RoadRailOptions As SharedSystemTypes.ERoadRailOptions = SharedSystemTypes.ERoadRailOptions.RCI

    ' Stabiliser options
    <Comment("None = 0, Plc = 1, Uc = 2, ExtendingTracks = 3")> _
    Public StabiliserOption As SharedSystemTypes.EStabiliserOption = SharedSystemTypes.EStabiliserOption.None

    <Comment("-1 = true, 0 = false")> _
    Public EnableCutTravelWhenBackwardslyUnstable As Boolean = True

    <Comment("Rail Gauge in mm, StandardGauge = 1435")> _
    Public RailGauge As SharedSystemTypes.EnumGauges = SharedSystemTypes.EnumGauges.StandardGauge

    ' PRESSURE MEASUREMENT FITTED
    <Comment("-1 = true, 0 = false")> _
    Public Is20mAPressMeasurement As Boolean = False

    '   TRAVEL FROM RCI OR PLC
    <Comment("-1 = true, 0 = false")> _
    Public TravelFromRci As Boolean = True

    ' AXLE OPTIONAL LOCK MENU OPTIONS
    <Comment("-1 = true, 0 = false")> _
    Public AlwaysLockedOnRoad As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public AutoAxleLockUnlockWithSlewOption As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public EnableSelfLevelLock As Boolean = False

    ''' <summary>
    ''' Integer, so only whole degrees can be held. The default is 40.
    ''' </summary>
    <Comment("in degrees")> _
    Public AutoLockSlewAngle As Integer = 40

    ' Offset boom options
    <Comment("None = 0, ZBoom = 1, Offset = 2, Welder = 3, Swing = 4")> _
    Public OffsetBoom As SharedSystemTypes.EOffsetBoom = SharedSystemTypes.EOffsetBoom.None

    <Comment("None = 0, Australian = 1 (Beacons)")> _
    Public NationalRules As SharedSystemTypes.EnumNationalRules = SharedSystemTypes.EnumNationalRules.None

    <Comment("-1 = true, 0 = false")> _
    Public WelderOptionDisplayed As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public TwinUnlockRailAxlesEnabled As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public SpeedDisplayed As Boolean = True

    <Comment("-1 = true, 0 = false, (Hydraforce)")> _
    Public SpeedControlFaultInputEnable As Boolean = False

    <Comment("-1 = true, 0 = false, IP changes hook point BP/ALP1")> _
    Public TwinExtensionSwitchInputEnabled As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public IsSwitchedOffsetBoom As Boolean = False

    <Comment("-1 = true, 0 = false")> _
    Public LowRailInputOption As Boolean = False

    <Comment("-1 = true, 0 = false, allows travel on Rail by IP")> _
    Public TravelInGaugeOption As Boolean = False

    <Comment("Standard = 1,  HiLoGearCut9 = 9 (allows rail gear with low rail)")> _
    Public OpConfig As SharedSystemTypes.EnumOpConfig = SharedSystemTypes.EnumOpConfig.Standard

    ''' <summary>
    ''' Ten welder limits follow, one left and one right value at each of five cant points: -150,
    ''' -50, level, +50 and +150. All default to 30.0 degrees, so out of the box the limit does not
    ''' change with cant or side.
    ''' </summary>
    <SectionHeader("Welder limits in degrees")> _
    Public WelderMaxAngleLeftAtCantMinus150 As Double = 30.0


    Public WelderMaxAngleRightAtCantMinus150 As Double = 30.0


    Public WelderMaxAngleLeftAtCantMinus50 As Double = 30.0


    Public WelderMaxAngleRightAtCantMinus50 As Double = 30.0


    Public WelderMaxAngleLeftAtCantLevel As Double = 30.0


    Public WelderMaxAngleRightAtCantLevel As Double = 30.0


    Public WelderMaxAngleLeftAtCantPlus50 As Double = 30.0


    Public WelderMaxAngleRightAtCantPlus50 As Double = 30.0


    Public WelderMaxAngleLeftAtCantPlus150 As Double = 30.0


    Public WelderMaxAngleRightAtCantPlus150 As Double = 30.0


    ''' <summary>
    ''' The welding and non-welding slew tolerances are separate fields that both default to 3.0.
    ''' Either can be changed without touching the other.
    ''' </summary>
    Public WelderSlewToleranceToAllowMovementForWelding As Double = 3.0


    Public WelderSlewToleranceToAllowMovementForNoneWelding As Double = 3.0

    <Comment("-1 = true, 0 = false")> _
    Public WelderAxlesMustBeLockedForDuty As Boolean = False


    ''' <summary>
    ''' This field carries both the Comment attribute and the SectionHeader for the alarm group. Its
    ''' default of 0 is the attribute's off code.
    ''' </summary>
    <Comment("0 = off 1 = 1 for key allow")> _
    <SectionHeader("Alarms and levels")> _
    Public AlarmMuted As Integer = 0

    ''' <summary>
    ''' The amber default of 95 lies below the red default of 105, so as the percentage rises the
    ''' amber threshold is reached 10 points before red.
    ''' </summary>
    Public AmberAlarmLevelPerCent As Integer = 95


    Public RedAlarmLevelPerCent As Integer = 105

    '----these are filter counters
    <SectionHeader("Filter counter settings")> _
    Public LiftRamPressureFilterCounter As Integer = 5


    ''' <summary>
    ''' The filter counters are Integers. The defaults are 5 for lift ram pressure, cant/grad,
    ''' height, slew V2 and both track twists, and 2 for angle and slew V1.
    ''' </summary>
    Public AngleFilterCounter As Integer = 2


    Public CantGradFilterCounter As Integer = 5


    Public HeightFilterCounter As Integer = 5


    Public SlewV1FilterCounter As Integer = 2


    Public SlewV2FilterCounter As Integer = 5


    Public FrontTrackTwistFilterCounter As Integer = 5


    Public RearTrackTwistFilterCounter As Integer = 5

    '------------

    <SectionHeader("Duties %")> _
    Public DutyPercentRailUnlockedAxle As Integer = 66


    ''' <summary>
    ''' Each duty percentage is a whole-number Integer. The defaults run from 0 for the stabiliser
    ''' to 90 for a locked-axle one-wheel tip and low-rail locked axles.
    ''' </summary>
    Public DutyPercentRoad As Integer = 71


    Public DutyPercentRailLondonUnderground As Integer = 71


    Public DutyPercentRailLockedAxleOneWheelTip As Integer = 90


    Public DutyPercentRailLockedAxleTwoWheelTip As Integer = 75


    Public DutyPercentInHydraulicLimit As Integer = 87


    Public DutyPercentLowRailUnlockedAxles As Integer = 66


    Public DutyPercentLowRailLockedAxles As Integer = 90


    Public DutyPercentLowRailLockedTwoWheelTip As Integer = 75


    Public DutyPerCentStabiliser As Integer = 0

    Public DutyPerCentUnPairedTandem As Integer = 66 'Not in Secondary list

    Public DutyPerCentPairedTandem As Integer = 70 'Not in Secondary list

    <Comment("When boom is offset, in Kgs")> _
    Public MaximumAllowableLoadForInputActive As Double = 6000.0

    ''' <summary>
    ''' Has no initializer, so it starts at the Integer default of 0, the attribute's off code.
    ''' RatedMaximumCapacity below still holds 6000.0 regardless.
    ''' </summary>
    <Comment("0 = off 1 = on")> _
    Public RatedMaximumCapacityEnabled As Integer

    <Comment("In Kgs")> _
    Public RatedMaximumCapacity As Double = 6000.0

    <Comment("0 = off 1 = on")> _
    Public Enable500KgsMinCapacityReduction As Integer = 1

    <Comment("0 = off 1 = on")> _
    Public DualHydraulicLimitEnabled As Integer = 1


    <Comment("0 = off 1 = on")> _
    Public DualRailUnlockLockReducerEnabled As Integer = 0


    <Comment("0 = off 1 = on")> _
    Public DualRoadUnlockLockReducerEnabled As Integer = 0

    <SectionHeader("SWL Caps")> _
    <Comment("0 = off 1 = on")> _
    Public ApplyFixedJibMaxCapacity As Integer = 1

    ''' <summary>
    ''' Each capacity cap pairs with the Apply flag just above it, and every Apply flag in this
    ''' group defaults to 1. The cap defaults differ: this one and several others start at -1.0,
    ''' while the extended dipper and extended jib caps start at 6000.0.
    ''' </summary>
    <Comment("in Kgs")> _
    Public FixedJibMaxCapacity As Double = -1.0

    <Comment("0 = off 1 = on")> _
    Public ApplyExtendedDipperMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public ExtendedDipperMaxCapacity As Double = 6000.0

    <Comment("0 = off 1 = on")> _
    Public ApplyRetractedDipperMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public RetractedDipperMaxCapacity As Double = -1.0

    <Comment("0 = off 1 = on")> _
    Public ApplyExtendedJibMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public ExtendedJibMaxCapacity As Double = 6000.0

    <Comment("0 = off 1 = on")> _
    Public ApplyRetractedJibMaxCapacity As Integer = 1

    ''' <summary>
    ''' Pairs with ApplyRetractedJibMaxCapacity directly above it, even though its name follows a
    ''' different pattern from the other caps.
    ''' </summary>
    <Comment("in Kgs")> _
    Public DblRetractedJibMax As Double = -1.0

    <Comment("0 = off 1 = on")> _
    Public ApplyAlp1RatedMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public Alp1RatedMaxCapacity As Double = -1.0

    <Comment("0 = off 1 = on")> _
    Public ApplyAlp2RatedMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public Alp2RatedMaxCapacity As Double = -1.0

    <Comment("0 = off 1 = on")> _
    Public ApplyAltDipperAlp2RatedMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public AltDipperAlp2RatedMaxCapacity As Double = -1.0

    <Comment("0 = off 1 = on")> _
    Public ApplyAltDipperAlp1RatedMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public AltDipperAlp1RatedMaxCapacity As Double = -1.0

    <Comment("0 = off 1 = on")> _
    Public ApplyQhRatedMaxCapacity As Integer = 1

    <Comment("in Kgs")> _
    Public QhRatedMaxCapacity As Double = -1.0

    ''' <summary>
    ''' The first Space Guard field carries both attributes. It defaults to 0, the off code.
    ''' </summary>
    <Comment("0 = off 1 = on")> _
    <SectionHeader("Space Guard settings")> _
    Public SafetySystemEnabled As Integer = 0

    ''' <summary>
    ''' Has no initializer, so it starts at 0 like any unset Integer field.
    ''' </summary>
    <Comment("0 = off 1 = on")> _
    Public EnablesSafetySystemOnlyWithLimits As Integer

    ''' <summary>
    ''' The mismatch limits default to 9.9 degrees for boom angle and 19.9 degrees for slew. Radius
    ''' and height both default to 10.0 mm.
    ''' </summary>
    <Comment("in degrees")> _
    Public BoomAngleMismatchLimit As Double = 9.9

    <Comment("in mm")> _
    Public RadiusMismatchLimit As Double = 10.0

    <Comment("in mm")> _
    Public HeightMismatchLimit As Double = 10.0

    <Comment("in degrees")> _
    Public SlewMismatchLimit As Double = 19.9

    <Comment("0 = off 1 = on")> _
    Public PreStopHeightEnabled As Integer = 0

    <Comment("0 = off 1 = on")> _
    Public CheckBoomAnglesAtSpeed As Integer = 0

    ''' <summary>
    ''' A Boolean whose attribute uses -1 for on. It defaults to True, which is -1 in VB, so the
    ''' feedback option starts on.
    ''' </summary>
    <Comment("0 = off -1 = on")> _
    Public SafetyRelayFeedbackEnabled As Boolean = True

    <Comment("0 = off -1 = on")> _
    Public SlowDownValvesFitted As Boolean = False

    <Comment("in degrees")> _
    Public CanGradMismatchLimit As Double = 0.9

    ''' <summary>
    ''' Defaults to 0. Its attribute-free declaration gives no units or codes.
    ''' </summary>
    Public NoOfRepeatedMismatchesBeforeError As Integer = 0

    <Comment("in secs")> _
    Public StopPeriodBeforeMismatchCheck As Integer = 4

    <Comment("0=off, 1=on")> _
    Public DipperUndercutProtectionEnabled As Integer = 0

    ''' <summary>
    ''' The three speed percentages, SlewFastest, SlewFast and BoomFast, all default to 10.0. The
    ''' fields are independent, and nothing here keeps fastest above fast.
    ''' </summary>
    <Comment("in percent")> _
    Public SlewFastest As Double = 10.0

    <Comment("in percent")> _
    Public SlewFast As Double = 10.0

    <Comment("in percent")> _
    Public BoomFast As Double = 10.0

    <Comment("in millisecs")> _
    Public ValveRampDown As Integer = 0

    ''' <summary>
    ''' Slowdown margins default wider than stop margins: height 200 mm against 100 mm, and slew 10
    ''' degrees against 2. The wall stop margin defaults to -1, and the wall nose stop limit to 100.
    ''' </summary>
    <Comment("in mm")> _
    <SectionHeader("Stop and Slow down")> _
    Public HeightLimitStopMargin As Integer = 100

    <Comment("in mm")> _
    Public WallNoseMarginStopLimit As Integer = 100

    <Comment("in degrees")> _
    Public SlewLimitStopMargin As Integer = 2

    <Comment("in mm")> _
    Public WallStopMargin As Integer = -1

    ''' <summary>
    ''' Both lead times are Doubles in seconds, 0.7 for height and 2.0 for slew, so fractional
    ''' values are kept.
    ''' </summary>
    <Comment("in secs")> _
    Public HeightPreStopHeightLeadTime As Double = 0.7

    <Comment("in secs")> _
    Public SlewStopLead As Double = 2.0

    <Comment("0 = off 1 = on")> _
    Public PreStopSlewEnabled As Integer = 0

    ''' <summary>
    ''' The attribute says this applies only when PreStopSlewEnabled is on, but the two are stored
    ''' as separate Integers, and either can be set alone.
    ''' </summary>
    <Comment("0 = off 1 = on when preStopSlewEnabled is on")> _
    Public SlowSlewWithWalls As Integer = 0

    <Comment("in mm")> _
    Public HeightSlowdownMargin As Integer = 200

    <Comment("in mm")> _
    Public WallSlowdownMargin As Integer = 200

    <Comment("in degrees")> _
    Public SlewSlowdownMargin As Integer = 10

    <Comment("0 = off 1 = on")> _
    Public PreemptInSlowZone As Integer = 0

    <Comment("Cuts held when limit hit, in secs")> _
    Public PreHoldOffCutsTime As Double = 2.5

    <Comment("0 = off 1 = 1=slow onto and off limits")> _
    Public BothSlowBothWaysOnLimit As Integer = 0

    <Comment("in secs")> _
    Public SlewBrakeHoldOffTime As Double = 1.0

    ''' <summary>
    ''' Apart from Bp = 0, each listed value is its own power of two. A sum such as Alp1 + Jib = 5
    ''' therefore holds two distinct bits and can be split back into its parts.
    ''' </summary>
    <Comment("Bp = 0, Alp1 = 1 ,Qh = 2, Jib = 4, Alp2 = 8, AltDipperAlp1 = 16, AltDipperQh = 32, AltDipperAlp2 = 64")> _
    Public HookConfigOption As SharedSystemTypes.EnumHookConfigOption = SharedSystemTypes.EnumHookConfigOption.Bp

    '--------------- GAUGE --------------------

    <SectionHeader("In Gauge")> _
    Public GaugeWidth As Double = 6000.0


    ''' <summary>
    ''' The gauge height of 3750.0 and width of 6000.0 are plain Doubles. They carry no Comment
    ''' attribute, so no units are attached to them.
    ''' </summary>
    Public GaugeHeight As Double = 3750.0


    '--------------- SPEED --------------------
    <Comment("in mph")> _
    <SectionHeader("Speed")> _
    Public MaxSpeedLimitInGauge As Double = 20.0


    ''' <summary>
    ''' The out-of-gauge limit of 10.0 defaults to half the in-gauge limit of 20.0. The stop
    ''' threshold is 0.5.
    ''' </summary>
    Public MaxSpeedLimitOutOfGauge As Double = 10.0


    Public StopSpeedThreshold As Double = 0.5

    ''' <summary>
    ''' The speed values above are plain Doubles. Nothing in this class converts them when
    ''' SpeedUnits changes from Mph to Kmhr.
    ''' </summary>
    <Comment("Mph = 0 , Kmhr = 1")> _
    Public SpeedUnits As SharedSystemTypes.ESpeed = SharedSystemTypes.ESpeed.Mph


    '--------------- STABILISERS --------------------
    <Comment("in degrees")> _
    <SectionHeader("Stabilisers")> _
    Public StabiliserFootRightEntryAngle As Integer = 0

    ''' <summary>
    ''' The right foot entry angle defaults to 0 degrees and the exit angle to 90. Both are
    ''' Integers, so only whole degrees can be held.
    ''' </summary>
    <Comment("in degrees")> _
    Public StabiliserFootRightExitAngle As Integer = 90

    <Comment("FourCorners = 0, TwoCorners = 1")> _
    Public StabiliserType As SharedSystemTypes.EnumStabiliserType = SharedSystemTypes.EnumStabiliserType.FourCorners

    '--------------- TRACK TWIST --------------------
    <Comment("0=off, 1=on")> _
    <SectionHeader("Track Twist")> _
    Public TrackTwistProtectionEnabled As Integer = 0

    <Comment("0=off, -1=swapped")> _
    Public TrackTwistSensorsSwapped As Boolean = False

    ''' <summary>
    ''' Integer millimetres, with a default of 4060.
    ''' </summary>
    <Comment("in mm")> _
    Public TrackTwistWheelbase As Integer = 4060

    ''' <summary>
    ''' Holds four decimal places, so the default of 0.5099 is kept exactly as written rather than
    ''' rounded to 0.51.
    ''' </summary>
    <Comment("in degrees")> _
    Public MaxTwistAllowedBeforeCut As Double = 0.5099

    ''' <summary>
    ''' The front and rear limits are separate. They default to 6.3 and 2.0 degrees, so the front
    ''' tolerates the larger difference.
    ''' </summary>
    <Comment("in degrees")> _
    Public MaxFrontCantDifferenceBeforeError As Double = 6.3

    <Comment("in degrees")> _
    Public MaxRearCantDifferenceBeforeError As Double = 2.0


    <Comment("in secs")> _
    Public MinPeriodFastOutputCut As Integer = 5

    <Comment("0=off, 1=on")> _
    Public LoadOnHookProtectionEnabled As Integer = 0

    <Comment("in Kgs")> _
    Public MaxLoadCutsTrackTwistFastOutput As Double = 90.0

    <Comment("0=off, 1=on")> _
    Public MaxCantProtectionEnabled As Integer = 0

    ''' <summary>
    ''' The cant limit defaults to 6.0 degrees and the grad limit below it to 2.3. Each has its own
    ''' enable Integer, and both enables start at 0.
    ''' </summary>
    <Comment("in degrees")> _
    Public MaxCantCutsTrackTwistFastOutput As Double = 6.0

    <Comment("in degrees")> _
    Public MaxGradProtectionEnabled As Integer = 0

    <Comment("in degrees")> _
    Public MaxGradCutsTrackTwistFastOutput As Double = 2.3


    '--------------- TURRET STOWED LOCKING PIN --------------------
    <Comment("0=off, 1=on")> _
    <SectionHeader("Turret Stowed Locking Pin")> _
    Public TurretStowedLockingPinEnabled As Integer = 0

    ''' <summary>
    ''' The front stowed window runs from 355 degrees counter-clockwise to 5 degrees clockwise,
    ''' crossing 0/360, so it spans 10 degrees. The rear window runs from 175 to 185, also 10
    ''' degrees, and is centred 180 degrees from the front.
    ''' </summary>
    <Comment("in degrees")> _
    Public TurretStowedLimitsFrontCcw As Double = 355.0

    <Comment("in degrees")> _
    Public TurretStowedLimitsFrontCw As Double = 5.0

    <Comment("in degrees")> _
    Public TurretStowedLimitsRearCcw As Double = 175.0

    <Comment("in degrees")> _
    Public TurretStowedLimitsRearCw As Double = 185.0

    ''' <summary>
    ''' No attribute of its own, so it falls under the Turret Stowed Locking Pin header. It defaults
    ''' to 0.1.
    ''' </summary>
    Public TravelSpeedLimit As Double = 0.1

    '--------------- TURRET SLEW POSITION WARNING --------------------
    <Comment("0=off, 1=on")> _
    <SectionHeader("Turret Slew Position Warning")> _
    Public TurretSlewPositionWarningEnabled As Integer = 0

    ''' <summary>
    ''' The warning windows default to the same angles as the stowed-pin windows (355/5 and
    ''' 175/185), but they are separate fields and can be changed on their own.
    ''' </summary>
    <Comment("in degrees")> _
    Public TurretWarningLimitsFrontCcw As Double = 355.0

    <Comment("in degrees")> _
    Public TurretWarningLimitsFrontCw As Double = 5.0

    <Comment("in degrees")> _
    Public TurretWarningLimitsRearCcw As Double = 175.0

    <Comment("in degrees")> _
    Public TurretWarningLimitsRearCw As Double = 185.0

    '--------------- DIGGING  --------------------
    <Comment("0=off, 1=on")> _
    <SectionHeader("Digging")> _
    Public DiggingDisabledWithoutForemansSwitchOn As Integer = 0

    ''' <summary>
    ''' An Integer in mm that defaults to 0.
    ''' </summary>
    <Comment("in mm")> _
    Public DigBandRange As Integer = 0

    '--------------- Cab Protection --------------------
    <Comment("0=off, 1=on")> _
    <SectionHeader("Cab Protection")> _
    Public CabProtectionEnabled As Integer = 0

    ''' <summary>
    ''' Defaults to 1000 mm. It is stored independently of CabProtectionEnabled, which defaults to
    ''' 0.
    ''' </summary>
    <Comment("in mm")> _
    Public CabRadius As Integer = 1000

    '---------------DUTY CHANGE PROTECTION ---------------
    <SectionHeader("Duty Change Protection")> _
    <Comment("0=off, 1=prevents dig or hook change if LoH too high")> _
    Public LohDutyChangeRatedMaxEnabled As Integer

    ''' <summary>
    ''' Defaults to 500.0 kg. Its enable flag above has no initializer, so it starts at 0.
    ''' </summary>
    <Comment("in Kg")> _
    Public DblLohDutyChangeRatedMax As Double = 500.0


    <Comment("-1 = true, 0 = false")> _
    <SectionHeader("PWS Settings")> _
    Public IsProximityWarningFitted As Boolean = False

    ''' <summary>
    ''' Three codes are listed, 0 to 2. The default None corresponds to 0, no slew cuts.
    ''' </summary>
    <Comment("0=no slew cuts, 1=On Unacknowledged Tags In Zone, 2=On All Tags In Zone")> _
    Public SlewCutOnTagsInZone As SharedSystemTypes.ESlewCutOnTagsInZone = SharedSystemTypes.ESlewCutOnTagsInZone.None

    '-----------------PLD Slew Prox Switch Settings-----------

    <SectionHeader("PLD Slew Prox Switch Settings")> _
    <Comment("in seconds")> _
    Public PldSlewProxSwitchPeriodWhenLoadLessThan500Kg As Double = 1.0

    ''' <summary>
    ''' The two periods default to 1.0 s and 3.0 s, split by load on either side of 500 kg, so the
    ''' heavier case waits three times as long.
    ''' </summary>
    <Comment("in seconds")> _
    Public PldSlewProxSwitchPeriodWhenLoadGreaterThan500Kg As Double = 3.0

    <Comment("in deg/sec")> _
    Public PldSlewProxSwitchSlowestSlewRate As Double = 0.1

    ''' <summary>
    ''' The braked fastest rate of 1.0 deg/s defaults ten times the slowest rate of 0.1 deg/s.
    ''' </summary>
    <Comment("in deg/sec")> _
    Public PldSlewProxSwitchBrakedFastestSlewRate As Double = 1.0


    '--------------PLD Slew Reference Points -------------------------

    <Comment("Time to slew to 2nd angle in seconds")> _
    Public SlewValidationSecondAngleTime As Integer = 15


    ''' <summary>
    ''' The header sits on this field, so SlewValidationSecondAngleTime above it falls under the
    ''' previous header. The three reference angles default to 0, 120 and 240 degrees, evenly spaced
    ''' 120 degrees apart, and all three start disabled.
    ''' </summary>
    <SectionHeader("PLD Slew Reference Points")> _
    <Comment("0 = off -1 = on")> _
    Public SlewReference1Enabled As Boolean = False

    <Comment("in degrees")> _
    Public SlewReference1Angle As Double = 0.0

    ''' <summary>
    ''' Every reference has an inner tolerance of 2.0 and an outer tolerance of 3.0. For reference 2
    ''' at 120 degrees, that gives an inner band of 118 to 122 and an outer band of 117 to 123.
    ''' </summary>
    <Comment("in degrees")> _
    Public SlewReference1InnerTolerance As Double = 2.0

    <Comment("in degrees")> _
    Public SlewReference1OuterTolerance As Double = 3.0


    <Comment("0 = off -1 = on")> _
    Public SlewReference2Enabled As Boolean = False

    <Comment("in degrees")> _
    Public SlewReference2Angle As Double = 120.0

    <Comment("in degrees")> _
    Public SlewReference2InnerTolerance As Double = 2.0

    <Comment("in degrees")> _
    Public SlewReference2OuterTolerance As Double = 3.0


    <Comment("0 = off -1 = on")> _
    Public SlewReference3Enabled As Boolean = False

    <Comment("in degrees")> _
    Public SlewReference3Angle As Double = 240.0

    <Comment("in degrees")> _
    Public SlewReference3InnerTolerance As Double = 2.0

    <Comment("in degrees")> _
    Public SlewReference3OuterTolerance As Double = 3.0


    ''' <summary>
    ''' UShort holds 0 to 65535, so a negative count cannot be stored in it. The default is 3.
    ''' </summary>
    Public MaxToleranceRepeats As UShort = 3


    ''' <summary>
    ''' Also a UShort with a default of 3, and independent of MaxToleranceRepeats.
    ''' </summary>
    Public MaxRetriesAllowed As UShort = 3

    '--------------PLD Slew Verification -------------------------
    <Comment("0 = off -1 = on")> _
    <SectionHeader("PLD Slew Verification")> _
    Public AutomaticallyRun As Boolean = True

    ''' <summary>
    ''' Carries the Miscellaneous header, so the PLD Slew Verification group holds only
    ''' AutomaticallyRun. The interval is whole hours and defaults to 10.
    ''' </summary>
    <Comment("Period between verifications in hours")> _
    <SectionHeader("Miscellaneous")> _
    Public SlewVerificationRunInterval As Integer = 10

    ''' <summary>
    ''' An Integer rather than an enum, so any whole number can be stored. The attribute names only
    ''' 0 and 1.
    ''' </summary>
    <Comment("0=2D, 1=Radius")> _
    Public CalculationMethodForTipInterpolation As Integer = 0

    <Comment("0=off, 1=enabled")> _
    Public EnabledDriverIdEntryAtStartup As Integer = 0

    <Comment("0=off, - 1=on")> _
    Public RemoteDeadmanSwitchEnabled As Boolean = False

    <Comment("0=off, 1=on")> _
    Public SoundAlarmOverLoadWhenOverriden As Integer = 0

    <Comment("0 = off -1 = to enable")> _
    Public EnforceLimitsAtStartup As Boolean = False

    <Comment("0 = off 1 = on")> _
    Public DefaultHeightLimitEnabled As Integer = 0

    ''' <summary>
    ''' Defaults to 4000 mm. It is paired by name with DefaultHeightLimitEnabled, which defaults to
    ''' 0.
    ''' </summary>
    <Comment("in mm")> _
    Public DefaultPowerUpHeightLimit As Integer = 4000

    <Comment("0 = off, -1 = on")> _
    Public LoggerTraceEnabled As Boolean = True

    <Comment("0 = off, -1 = on")> _
    Public SlewLimitingEnabled As Boolean = True

    ''' <summary>
    ''' The enum default is English, the attribute's code 0.
    ''' </summary>
    <Comment("English=0,German=1, French=2, Dutch=3, Italian=4, New4=5, New5=6")> _
    <SectionHeader("Localisation")> _
    Public LanguageOption As SharedSystemTypes.ELangOptions = SharedSystemTypes.ELangOptions.English

    ''' <summary>
    ''' A plain Integer rather than an enum, so no named constants constrain it. The attribute lists
    ''' 0, 1, 2 and 4.
    ''' </summary>
    <Comment("UK=0, International=1, New=2, Australian=4")> _
    Public LocalisationOption As Integer = 0


End Class

End Namespace
