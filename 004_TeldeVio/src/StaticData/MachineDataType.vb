Option Explicit On
Option Strict On
Imports Support
Imports Support.DataFiles
Imports Support.SharedSystemTypes

Namespace StaticData

''' <summary>
''' Every setting is a public field with an initializer, so a new instance always holds a complete
''' default set. Each SectionHeader starts a group and gives the units for the fields that follow
''' it.
''' </summary>
Public Class MachineDataType

    Public Make As String = "Kobelco"
    Public Model As String = "SK135"
    ''' <summary>
    ''' This is kept as a string so leading zeros survive. "000" stays three characters and is not
    ''' read as the number 0.
    ''' </summary>
    Public SerialNumber As String = "000"

#Region "Machine Dimensions"
    <SectionHeader("Machine dimensions in mm")>
    Public StubLength As Double = 1960
    Public ForeLength As Double = 3600
    Public DipperLength As Double = 2600
    Public DipperTailLength As Double = 626
    Public AltDipJibTailLength As Double = 626
    Public ForeTailLength As Double = 375
    Public AltDipJibLength As Double = 2600
    Public StubPinXToOrigin As Double = 329 '@20
    Public RoadStubPinYToOrigin As Double = 1764 '@21
    Public RailStubPinYToOrigin As Double = 1834 '@22
    Public StabiliserRoadStubPinYToOrigin As Double = 1834 '@23
    ''' <summary>
    ''' What it says, even if the wheels are raised.
    ''' </summary>
    Public LowRailStubPinToOrigin As Double = 1834 '@24
    Public StubPinZToOrigin As Double = 0
    Public ArmNoseClearance As Double = 0 '@25
    Public AltDipJibArmNoseClearance As Double = 0 '@26
    Public OffsetBoomLength As Double = 1000 '@27
    ''' <summary>
    ''' Positive for upwards
    ''' </summary>
    <Comment("Positive for upwards")> _
    Public AltDipJibOffsetStepY As Double = 0 '@28
    ''' <summary>
    ''' Positive for upwards
    ''' </summary>
    <Comment("Positive for upwards")> _
    Public DipperOffsetStepY As Double = 0 '@29
    Public CabRoofHeight As Double = 0 '@30
    Public MonoBoomBendX As Double = 1000
    Public MonoBoomBendY As Double = 0

#End Region ''Machine Dimensions"

#Region "Rotational Coodinates"

    <SectionHeader("Turret dimensions in mm")>
    Public TurretTailx As Double = 0 '@40
    Public TurretTailz As Double = 0 '@41
    Public TurretHeadx As Double = 0 '@42
    Public TurretHeadz As Double = 0 '@43
    Public TurretTailMax As Double = 0 '@43
    Public TurretTailMaxExtended As Double = 0

#End Region

#Region "Machine CoGs"

    <SectionHeader("CoG positions in mm")>
    Public StubBoomCoGx As Double = 11 '@45
    Public StubBoomCoGy As Double = 12 '@46
    Public ForeBoomCoGx As Double = 13 '@47
    Public ForeBoomCoGy As Double = 14 '@48
    Public DipperBoomCoGx As Double = 15 '@49
    Public DipperBoomCoGy As Double = 16 '@50
    Public AltDipJibCoGx As Double = 15 '@51
    Public AltDipJibCoGy As Double = 16 '@52
    ''' <summary>
    ''' Lift Ram is same all the way through
    ''' </summary>
    Public LiftRamCoG As Double = 0 '@53
    Public DipperRamCoGx As Double = 0.51 '@54
    Public DipperRamCoGy As Double = 20 '@55
    Public AltDipJibRamCoGx As Double = 0 '@56
    Public AltDipJibRamCoGy As Double = 20 '@57
    Public ForeRamCoGx As Double = 0.54 '@58
    Public ForeRamCoGy As Double = 25 '@59
    Public BucketRamCoGx As Double = 0.55 '@60
    Public BucketRamCoGy As Double = 27 '@61
    Public CounterWeightCoGx As Double = 29 '@62
    Public CounterWeightExtendedCoGx As Double = 0
    ''' <summary>
    ''' Excavator body (cab + engine + counterwieght)
    ''' </summary>
    Public ExcavatorCoGx As Double = 30 '@63
    ''' <summary>
    ''' Road base (in front of slew center)
    ''' </summary>
    Public RoadBaseCoGx As Double = 31 '@64
    Public CounterWeightCoGy As Double = 35 '@65
    Public ExcavatorCoGy As Double = 1623 '@66
    Public RoadBaseCoGy As Double = 680 '@67
    Public RailBaseCoGy As Double = 650 '@68
#End Region ''Machine CoGs"

#Region "Masses and Powers"

    <SectionHeader("Machine masses/weights (kg)")>
    Public CounterWeightMass As Double = 210 '@70
    Public ExcavatorBodyMass As Double = 211 '@71
    Public ExcavatorBaseMass As Double = 212 '@72
    Public StubBoomMass As Double = 213 '@73
    Public ForeBoomMass As Double = 214 '@74
    Public DipperBoomMass As Double = 215 '@75
    Public AltDipJibMass As Double = 215 '@76
    ''' <summary>
    ''' Lift Ram is same all the way through
    ''' </summary>
    Public OneLiftRamMass As Double = 272 '@77
    Public DipperBoomRamMass As Double = 220 '@78
    Public AltDipJibRamMass As Double = 220 '@79
    Public ForeBoomRamMass As Double = 226 '@80
    Public BucketRamMass As Double = 227 '@81

#End Region ''Machine Masses and Powers"

#Region "Hydraulic Operation"

    ''' <summary>
    ''' lift config 0=old,1=single,2=pair,3=triple,4=scissor
    ''' </summary>
    <SectionHeader("Lift Ram dimensions to stub pin in mm"), Comment("lift config 0=old,1=single,2=pair,3=triple,4=scissor")>
    Public LiftRamConfiguration As ELiftRamConfiguration = ELiftRamConfiguration.SingleSideLift
    Public SideLiftRamTopPinY As Double = 0 'ABC@10
    Public SideLiftRamTopPinX As Double = 1960 'ABC@@1
    Public SideLiftRamFootPinX As Double = 481 'ABC@@2
    Public SideLiftRamFootPinY As Double = 313 'ABC@11
    ''' <summary>
    ''' These are radii, not diameters. The default bore radius of 115 gives a 230 mm bore, and the
    ''' rod radius of 80 gives a 160 mm rod.
    ''' </summary>
    Public LiftRamInternalRadius As Double = 115 'ABC@12
    Public CentreLiftRamTopPinY As Double = 0 'ABC@@8
    Public CentreLiftRamTopPinX As Double = 0 'ABC@@7
    Public CentreLiftRamFootPinX As Double = 0 'ABC@@4
    Public CentreLiftRamFootPinY As Double = 0 'ABC@@6
    Public LiftRamRodRadius As Double = 80 'ABC@13

    ''' <summary>
    ''' Scissor Lift Mechanism: the ram is mounted behind the stub pin. the base link (attaching to the excavator base)
    ''' and the bar moving the stub boom form either a parallel quadrilateral, moving the stub boom,
    ''' or an isosceles trepezoid, 
    ''' which shortwn the effective length of the lift ram between the two, but has higher acceleration,
    ''' </summary>
    <SectionHeader("Scissor Lift Ram dimensions in mm")>
    Public ScissorLiftRamFromStubPinX As Double = -780 'ABC@@5
    Public ScissorLiftRamFromStubPinY As Double = 300 'ABC@@6
    ''' <summary>
    ''' From ram swivel to stub pin, allows for the stub pin to be anywhere
    ''' </summary>
    Public ScissorLiftTopLinkLength As Double = 1760 'ABC@@15
    Public ScissorLiftTopLinkMass As Double = 0 'ABC@@16
    Public ScissorLiftTopLinkX As Double = 730 'ABC@@17
    ''' <summary>
    ''' From excavator base  pin
    ''' </summary>
    Public ScissorLiftTopLinkY As Double = 0 'ABC@@17
    Public ScissorLiftBackLinkLength As Double = 1340 'ABC@@20
    Public ScissorLiftBackLinkMass As Double = 0 'ABC@@21
    ''' <summary>
    ''' From excavator base  pin, this can be a nagative quanity.
    ''' </summary>
    Public ScissorLiftBackLinkFromStubX As Double = -1200 'ABC@@22
    Public ScissorLiftBackLinkFromStubY As Double = 500 'ABC@@23

#Region "Slew Switching"
    ''' <summary>
    ''' These are Integer fields, so only whole degrees can be stored.
    ''' </summary>
    <SectionHeader("Slew switching angles in degrees")>
    Public SwitchingSlewRoadLockedAtMinCapacity As Integer = 33
    Public SwitchingSlewRailLockedAtMinCapacity As Integer = 34
    Public SwitchingSlewRoadUnlockedAtMinCapacity As Integer = 35
    Public SwitchingSlewRailUnlockedAtMinCapacity As Integer = 36
    Public SwitchingSlewRailFrontLockedRearUnlockedAtMinCapacity As Integer = 41
    Public SwitchingSlewRailFrontUnlockedRearLockedAtMaxCapacity As Integer = 43


#End Region

#End Region ''Hydraulic Operation"

#Region "Ram limits and Efficiencies"

    ''' <summary>
    ''' Efficiencies are stored as percentages, so the default 92 stands for a factor of 0.92. The
    ''' pressure limit is in bar.
    ''' </summary>
    <SectionHeader("Lift Ram Limit in bar and Efficiencies %")>
    Public HydraulicLiftRamPressureLimit As Double = 350 'C20.73Bar
    Public HydraulicLiftRamEfficency As Double = 92
    Public HydraulicLiftRamEfficiencyLimit As Double = 92
    ''' <summary>
    ''' 0 not enabled
    ''' </summary>
    Public HydraulicReturnPressureEnabled As Integer = 0

#End Region ''Ram limits and Efficiencies"

#Region "Machine Configurations"

#Region "Capacity Reducers"
    ''' <summary>
    ''' Distances in this group are in metres, unlike the millimetre lengths elsewhere. An end point
    ''' of 8 is 8000 mm on the same scale as StubLength.
    ''' </summary>
    <SectionHeader("Capacity Reducer, distances in metres")>
    Public RailReducerEndPoint As Double = 8 'AB@100
    Public RailReducerPercentage As Double = 0 'AB@101
    Public UnlockedRailReducerEndPoint As Double = 8 'AB@102
    Public UnlockedRailReducerPercentage As Double = 0 'AB@103
    Public RoadReducerEndPoint As Double = 8 'AB@104
    Public RoadReducerPercentage As Double = 0 'AB@105
    Public UnlockedRoadReducerEndPoint As Double = 8 'AB@106
    Public UnlockedRoadReducerPercentage As Double = 0 'AB@107
#End Region ''Capacity Reducers"

    ''' <summary>
    ''' All limits default to 0, so each minimum equals its maximum until real values are loaded for
    ''' a machine.
    ''' </summary>
    <SectionHeader("Boom angle limits in degrees")>
    Public StubBoomMinAngleRelativeToBase As Double = 0
    Public StubBoomMaxAngleRelativeToBase As Double = 0
    Public ForeBoomMinAngleRelativeToStub As Double = 0
    Public ForeBoomMaxAngleRelativeToStub As Double = 0
    Public DipperBoomMinAngleRelativeToStubFore As Double = 0
    Public DipperBoomMaxAngleRelativeToStubFore As Double = 0
    Public AltDipJibMinAngleRelativeToStubFore As Double = 0
    Public AltDipJibMaxAngleRelativeToStubFore As Double = 0

#End Region ''Machine Configurations"

#Region "Hook Point Lengths"

    <SectionHeader("Hook point Lengths in mm")>
    Public LiftPointDipperAlpX As Double = 1400 'ABC@@24
    Public LiftPointDipperAlpY As Double = -100 'ABC@@25
    ''' <summary>
    ''' for Lift Point 2 on Boom not Dipper (mono boom downwards tip)
    ''' </summary>
    Public LiftPointDipperAlp2X As Double = 1400 'ABC@@26
    ''' <summary>
    ''' for Lift Point 2 on Boom not Dipper (mono boom downwards tip)
    ''' </summary>
    Public LiftPointDipperAlp2Y As Double = -100 'ABC@@27
    Public LiftPointAltDipperAlpX As Double = 1400 'ABC@@28
    Public LiftPointAltDipperAlpY As Double = -100 'ABC@@29
    Public LiftPointAltDipperAlp2X As Double = 1400 'ABC@@30
    Public LiftPointAltDipperAlp2Y As Double = -100 'ABC@@31

#End Region  ''Hook Point Lengths"

#Region "Quick Hitch"

    <SectionHeader("Quick Hitch dimensions in mm")>
    Public QuickHitchLength As Double = 2600
    Public QuickHitchMass As Double = 215
    Public QuickHitchCoGx As Double = 1500
    Public QuickHitchCoGy As Double = -16

#End Region  ''Quick Hitch"

#Region "Tracks"

    ''' <summary>
    ''' TracksOutHalfWheelbase is half the span, so the default 1850 gives 3700 mm across. The front
    ''' and behind distances are each measured from the slew centre, not from each other.
    ''' </summary>
    <SectionHeader("Tracks Dimensions in mm")>
    Public TracksOutHalfWheelbase As Double = 1850 'ABC@90
    Public TracksFrontFromSlewCentre As Double = 1000 'ABC@91
    Public TracksBehindFromSlewCentre As Double = 1000 'ABC@92

#End Region ''Tracks""


#Region "Capacity Calculation"

    <SectionHeader("Bucket pressure limit in bar")>
    Public BucketPressureLimit As Double = 380 ' C20.71

#End Region ''Capacity Calculation"

#Region "Air Lift"
    <SectionHeader("Z-Boom distances in mm")>
    Public ZBoomOffsetLeft As Double = 0 ' C21.11
    Public ZBoomOffsetRight As Double = 0 'C21.12
    Public ZBoomLengthCentralSpan As Double = 0 'C21.13
    Public ZBoomLengthFirstSection As Double = 0 'C21.14

    <Comment("Special Boom deployment: Stub = 1, Fore = 2")>
    Public SpecialBoomDeployment As EBoomDeployment = EBoomDeployment.Telescopicone

#Region "MEWP - Man Elevation Work Platform"

    <SectionHeader("MEWP distances in mm")>
    Public VerticalMEWPLinkageLength As Double = 500 'ABC@93
    Public HorizontalMEWPBasketLength As Double = 800 'ABC@94
    Public HorizontalMEWPBasketWidth As Double = 600 'ABC@95
    Public HorizontalMEWPBasketRadius As Double = 1000 'ABC@96
    Public VerticalWorkerHeight As Double = 1800 'ABC@97

#End Region  'MEWP

#End Region ''Air Lift"

End Class

End Namespace
