' Holds one machine's configuration as a flat set of public, mutable fields with built-in
' defaults, so a newly constructed instance already describes a complete machine. SectionHeader
' attributes group the fields, and Comment attributes record units and the integer codes of the
' enum and flag values; as attributes, neither changes a field's value. Units differ by group:
' millimetres for geometry, kilograms for masses and caps, bar for pressure, percent for
' efficiencies and duties, metres for the capacity reducer, and degrees for angles. The class has
' no methods, so nothing here checks ranges or keeps related fields consistent with each other.
Imports TeldeVio.SharedSystemTypes
Imports SollaLin

Namespace TeldeVio.DataFiles

    Public Class PlannerData
        Public Make As String = "Kobelco"
        Public Model As String = "SK135"
        ''' <summary>
        ''' The serial number is a String rather than a number, so leading zeros such as "000"
        ''' survive unchanged.
        ''' </summary>
        Public SerialNumber As String = "000"

        <SectionHeader("Machine dimensions in mm")>
        Public StubLength As Double = 1960
        Public ForeLength As Double = 3600
        Public DipperLength As Double = 2600
        Public DipperTailLength As Double = 626
        Public AltDipJibTailLength As Double = 626
        Public ForeTailLength As Double = 375
        Public AltDipJibLength As Double = 2600

        Public StubPinXToOrigin As Double = 329
        ''' <summary>
        ''' Road and rail each have their own stub pin height above the origin. With the defaults,
        ''' switching from road (1764) to rail (1834) raises the pin by 70 mm, so a mode-specific
        ''' value must be read from the matching field.
        ''' </summary>
        Public RoadStubPinYToOrigin As Double = 1764
        Public RailStubPinYToOrigin As Double = 1834
        Public StabiliserRoadStubPinYToOrigin As Double = 1834
        Public LowRailStubPinToOrigin As Double = 1834
        Public StubPinZToOrigin As Double = 0
        Public ArmNoseClearance As Double = 0

        Public OffsetBoomLength As Double = 1000

        <Comment("Positive for downwards")>
        Public AltDipJibOffsetStepY As Double = 0

        <Comment("Positive for upwards")>
        Public DipperOffsetStepY As Double = 0
        Public MonoBoomBendX As Double = 1000
        Public MonoBoomBendY As Double = 0

        <SectionHeader("Turret dimensions in mm")>
        Public TurretTailx As Double = 0
        Public TurretTailz As Double = 0
        Public TurretHeadx As Double = 0
        Public TurretHeadz As Double = 0

        Public TurretTailMax As Double = 0
        Public TurretTailMaxExtended As Double = 0

        <SectionHeader("CoG positions in mm")>
        Public AltDipJibCoGx As Double = 15
        Public AltDipJibCoGy As Double = 16
        Public AltDipJibRamCoGx As Double = 0
        Public AltDipJibRamCoGy As Double = 20
        Public CounterWeightCoGx As Double = 29
        Public CounterWeightExtendedCoGx As Double = 0
        Public RoadBaseCoGx As Double = 31
        Public CounterWeightCoGy As Double = 35
        Public RoadBaseCoGy As Double = 680
        Public RailBaseCoGy As Double = 650

        <SectionHeader("Machine masses/weights (kg)")>
        Public CounterWeightMass As Double = 210
        Public ExcavatorBaseMass As Double = 212
        Public AltDipJibMass As Double = 215
        Public AltDipJibRamMass As Double = 220

        ''' <summary>
        ''' Two attributes are stacked here, so the new section begins at this field. The Comment
        ''' lists the five integer codes of the lift ram configuration, while the default is the
        ''' separate NotConfigured member.
        ''' </summary>
        <Comment("lift config 0=old,1=single,2=pair,3=triple,4=scissor")>
        <SectionHeader("Lift Ram dimensions to stub pin in mm")>
        Public LiftRamConfiguration As ELiftRamConfiguration = ELiftRamConfiguration.NotConfigured
        Public SideLiftRamTopPinY As Double = 0
        Public SideLiftRamTopPinX As Double = 1960
        Public SideLiftRamFootPinX As Double = 481
        Public SideLiftRamFootPinY As Double = 313
        ''' <summary>
        ''' Internal (bore) radius and rod radius are both millimetres, and with the defaults the
        ''' rod (80) is smaller than the bore (115). Keep the bore larger when editing.
        ''' </summary>
        Public LiftRamInternalRadius As Double = 115
        Public CentreLiftRamTopPinY As Double = 0
        Public CentreLiftRamTopPinX As Double = 0
        Public CentreLiftRamFootPinX As Double = 0
        Public CentreLiftRamFootPinY As Double = 0
        Public LiftRamRodRadius As Double = 80

        <SectionHeader("Scissor Lift Ram dimensions in mm")>
        Public ScissorLiftRamFromStubPinX As Double = -780
        Public ScissorLiftRamFromStubPinY As Double = 300
        Public ScissorLiftTopLinkLength As Double = 1760
        Public ScissorLiftTopLinkX As Double = 730
        Public ScissorLiftTopLinkY As Double = 0
        Public ScissorLiftBackLinkLength As Double = 1340
        Public ScissorLiftBackLinkFromStubX As Double = -1200
        Public ScissorLiftBackLinkFromStubY As Double = 500

        <SectionHeader("Consolidated Masses and CoGs in mm")>
        Public ConsolidatedExcavatorBodyMass As Double = 211
        Public ConsolidatedExcavatorCoGx As Double = 30
        Public ConsolidatedExcavatorCoGy As Double = 1623
        Public ConsolidatedStubBoomMass As Double = 213
        Public ConsolidatedStubBoomCoGx As Double = 11
        Public ConsolidatedStubBoomCoGy As Double = 12
        Public ConsolidatedForeBoomMass As Double = 214
        Public ConsolidatedForeCoGx As Double = 13
        Public ConsolidatedForeCoGy As Double = 14
        Public ConsolidatedDipperBoomMass As Double = 215
        Public ConsolidatedAltDipJibMass As Double = 215
        Public ConsolidatedDipperBoomCoGx As Double = 15
        Public ConsolidatedDipperBoomCoGy As Double = 16
        Public ConsolidatedAltDipperJibCoGx As Double = 15
        Public ConsolidatedAltDipperJibCoGy As Double = 16

        <SectionHeader("Lift Ram Limit in bar and Efficiencies %")>
        Public HydraulicLiftRamPressureLimit As Double = 350
        Public HydraulicLiftRamEfficency As Double = 92
        Public HydraulicLiftRamEfficiencyLimit As Double = 92
        Public HydraulicReturnPressureEnabled As Integer = 0

        <SectionHeader("Capacity Reducer, distances in metres")>
        Public RailReducerEndPoint As Double = 8
        Public RailReducerPercentage As Double = 0
        Public UnlockedRailReducerEndPoint As Double = 8
        Public UnlockedRailReducerPercentage As Double = 0
        Public RoadReducerEndPoint As Double = 8
        Public RoadReducerPercentage As Double = 0
        Public UnlockedRoadReducerEndPoint As Double = 8
        Public UnlockedRoadReducerPercentage As Double = 0

        <SectionHeader("Boom angle limits in degrees")>
        Public StubBoomMinAngleRelativeToBase As Double = 0
        Public StubBoomMaxAngleRelativeToBase As Double = 0
        Public ForeBoomMinAngleRelativeToStub As Double = 0
        Public ForeBoomMaxAngleRelativeToStub As Double = 0
        Public DipperBoomMinAngleRelativeToStubFore As Double = 0
        Public DipperBoomMaxAngleRelativeToStubFore As Double = 0
        Public AltDipJibMinAngleRelativeToStubFore As Double = 0
        Public AltDipJibMaxAngleRelativeToStubFore As Double = 0

        <SectionHeader("Hook point Lengths in mm")>
        Public LiftPointDipperAlpX As Double = 1400
        Public LiftPointDipperAlpY As Double = -100
        Public LiftPointDipperAlp2X As Double = 1400
        Public LiftPointDipperAlp2Y As Double = -100
        Public LiftPointAltDipperAlpX As Double = 1400
        Public LiftPointAltDipperAlpY As Double = -100
        Public LiftPointAltDipperAlp2X As Double = 1400
        Public LiftPointAltDipperAlp2Y As Double = -100

        <SectionHeader("Quick Hitch dimensions in mm")>
        Public QuickHitchLength As Double = 2600
        Public QuickHitchMass As Double = 215
        Public QuickHitchCoGx As Double = 1500
        Public QuickHitchCoGy As Double = -16

        <SectionHeader("Z-Boom distances in mm")>
        Public ZBoomOffsetLeft As Double = 0
        Public ZBoomOffsetRight As Double = 0
        Public ZBoomLengthCentralSpan As Double = 0
        Public ZBoomLengthFirstSection As Double = 0

        <Comment("Special Boom deployment: Stub = 1, Fore = 2")>
        Public SpecialBoomDeployment As EBoomDeployment = EBoomDeployment.Fore

        <Comment("HeightOnly = 0, Height/Slew/Wall = 1")>
        Public LimitOptions As EnumLimitOptions = EnumLimitOptions.HeightSlewWall

        <Comment("None = 0, Switched = 2")>
        Public CounterWeightOptions As ECounterWeightOptions = ECounterWeightOptions.None

        <Comment("None = 0, AltDipper = 1 Jib = 3 (sensor #4/#8)")>
        Public SpecialSensorOpt As ESpecialSensorOpt = ESpecialSensorOpt.None

        <Comment("None = 0, Dipper = 1, Jib = 2")>
        Public ExtensionOpt As EExtensionOpt = EExtensionOpt.None

        <Comment("None = 0, Plc = 1, Uc = 2, ExtendingTracks = 3")>
        Public StabiliserOption As EStabiliserOption = EStabiliserOption.None

        <Comment("Rail Gauge in mm, StandardGauge = 1435")>
        Public RailGauge As EnumGauges = EnumGauges.StandardGauge

        <Comment("-1 = true, 0 = false")>
        Public AlwaysLockedOnRoad As Boolean = False

        <Comment("None = 0, ZBoom = 1, Offset = 2, Welder = 3, Swing = 4")>
        Public OffsetBoom As EOffsetBoom = EOffsetBoom.None

        <Comment("-1 = true, 0 = false")>
        Public TwinUnlockRailAxlesEnabled As Boolean = False

        <Comment("-1 = true, 0 = false")>
        Public LowRailInputOption As Boolean = False

        <SectionHeader("Duties %")>
        Public DutyPercentRailUnlockedAxle As Integer = 66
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

        <Comment("When boom is offset, in Kgs")>
        Public MaximumAllowableLoadForInputActive As Double = 6000

        <Comment("0 = off 1 = on")>
        Public RatedMaximumCapacityEnabled As Integer = 0

        <Comment("In Kgs")>
        Public RatedMaximumCapacity As Double = 6000

        <Comment("0 = off 1 = on")>
        Public Enable500KgsMinCapacityReduction As Integer = 1

        <Comment("0 = off 1 = on")>
        Public DualHydraulicLimitEnabled As Integer = 1

        <Comment("0 = off 1 = on")>
        Public DualRailUnlockLockReducerEnabled As Integer = 0

        <Comment("0 = off 1 = on")>
        Public DualRoadUnlockLockReducerEnabled As Integer = 0

        <SectionHeader("SWL Caps")>
        <Comment("0 = off 1 = on")>
        Public ApplyFixedJibMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public FixedJibMaxCapacity As Double = -1

        <Comment("0 = off 1 = on")>
        Public ApplyExtendedDipperMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public ExtendedDipperMaxCapacity As Double = 6000

        <Comment("0 = off 1 = on")>
        Public ApplyRetractedDipperMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public RetractedDipperMaxCapacity As Double = -1

        <Comment("0 = off 1 = on")>
        Public ApplyExtendedJibMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public ExtendedJibMaxCapacity As Double = 6000

        <Comment("0 = off 1 = on")>
        Public ApplyRetractedJibMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public DblRetractedJibMax As Double = -1

        <Comment("0 = off 1 = on")>
        Public ApplyAlp1RatedMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public Alp1RatedMaxCapacity As Double = -1

        <Comment("0 = off 1 = on")>
        Public ApplyAlp2RatedMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public Alp2RatedMaxCapacity As Double = -1

        <Comment("0 = off 1 = on")>
        Public ApplyAltDipperAlp2RatedMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public AltDipperAlp2RatedMaxCapacity As Double = -1

        <Comment("0 = off 1 = on")>
        Public ApplyAltDipperAlp1RatedMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public AltDipperAlp1RatedMaxCapacity As Double = -1

        <Comment("0 = off 1 = on")>
        Public ApplyQhRatedMaxCapacity As Integer = 1

        <Comment("in Kgs")>
        Public QhRatedMaxCapacity As Double = -1

        <Comment("Bp = 0, Alp1 = 1 ,Qh = 2, Jib = 4, Alp2 = 8, AltDipperAlp1 = 16, AltDipperQh = 32, AltDipperAlp2 = 64")>
        Public HookConfigOption As EnumHookConfigOption = EnumHookConfigOption.Bp

        <Comment("-1 = true, 0 = false")>
        Public AutoAxleLockUnlockWithSlewOption As Boolean = False

        <Comment("in degrees")>
        Public AutoLockSlewAngle As Integer = 40

    End Class
End Namespace
