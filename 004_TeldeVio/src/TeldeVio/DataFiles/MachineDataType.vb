Imports TeldeVio.SharedSystemTypes

Namespace TeldeVio.DataFiles
''' <summary>
''' Every field is public and set by its initialiser, and the constructor body is empty, so a new
''' instance always holds exactly these defaults. Fields are grouped under SectionHeader attributes
''' that state the units for each group: mm for dimensions, kg for masses, degrees for angles, bar
''' for pressures and metres for the capacity reducer.
''' </summary>
Public Class MachineDataType

    '******************************************************************************************************************************************
    Public Make As String = "Kobelco"
    Public Model As String = "SK135"
    ''' <summary>
    ''' This is kept as a String, so leading zeros survive, and "000" stays three characters rather
    ''' than becoming 0.
    ''' </summary>
    Public SerialNumber As String = "000"

    '******************************************************************************************************************************************
    '  The following values are used in firmware to establish the excavator working dimensions used
    '  Some values also have plot coordinations for drawing the corresponding part of the machine's arm

    '*******************************************************************************************************************************************
    <SectionHeader("Machine dimensions in mm")>
    Public StubLength As Double = 1960              ' present excavator arm dimension 1200 for a PC20
    Public ForeLength As Double = 3600              ' present excavator arm dimension 1700 for a PC20
    Public DipperLength As Double = 2600            ' present excavator arm dimension  960 for a PC20
    Public DipperTailLength As Double = 626         ' present excavator arm coord 399 for a PC20
    Public AltDipJibTailLength As Double = 626      ' present excavator arm coord 399 for a PC20
    Public ForeTailLength As Double = 375           ' present excavator arm coord 399 for a PC20
    
    '*******************************************************************************************************************************************
    '     Additional length element:   of boom tip plate beyond dipper pivot.  Can add fred tip tooth structures to this value
    '*******************************************************************************************************************************************
    '     Alt Dipper Jib Length:   100mm longer at pivot end than plate/tooth end.  Sits higher!    Add fred tooth structures to this value
    '*******************************************************************************************************************************************
    Public AltDipJibLength As Double = 2600


    Public StubPinXToOrigin As Double = 329                 ' present excavator arm coord -329 for a PC20
    Public RoadStubPinYToOrigin As Double = 1764            ' present excavator arm coord 1764 for a PC20
    ''' <summary>
    ''' With these defaults the stub pin sits 1834 − 1764 = 70 mm higher for rail than for road.
    ''' Both values are read separately, so changing one does not move the other.
    ''' </summary>
    Public RailStubPinYToOrigin As Double = 1834                     ' present excavator arm coord 1949  for a PC20 (=1834 for PC20)
    Public StabiliserRoadStubPinYToOrigin As Double = 1834           ' present excavator arm coord 1734  for a PC20
    Public LowRailStubPinToOrigin As Double = 1834
    Public StubPinZToOrigin As Double = 0                           '   0 for a PC20
    Public ArmNoseClearance As Double = 0                   ' present excavator arm coord 230 for a PC20
    Public OffsetBoomLength As Double = 1000                '  (mm) initial offset distance between stub and foreboom pins, this value is added to physical length
    ''' <summary>
    ''' This sign convention is the opposite of DipperOffsetStepY below. When a value is carried
    ''' between the two fields, its sign must be flipped.
    ''' </summary>
    <Comment("Positive for downwards")>
    Public AltDipJibOffsetStepY As Double = 0                '  (mm) when machine has dipper jib

    ''' <summary>
    ''' This sign convention is the opposite of AltDipJibOffsetStepY above, so the same physical
    ''' step is entered with opposite signs in the two fields.
    ''' </summary>
    <Comment("Positive for upwards")>
    Public DipperOffsetStepY As Double = 0                   ' (mm)
    Public CabRoofHeight As Double = 0

    Public MonoBoomBendX As Double = 1000

    Public MonoBoomBendY As Double = 0

    '******************************************************************************************************************************************
    '   Turret dimensions
    '******************************************************************************************************************************************
    <SectionHeader("Turret dimensions in mm")>
    Public TurretTailx As Double = 0                ' (mm)   (present x coordinate (from slew pivot centre) for a PC20 = -497 mm)
    Public TurretTailz As Double = 0               ' (mm)   (present z coordinate (up from bottom of turret) for a PC20 = 970 mm)
    Public TurretHeadx As Double = 0                ' (mm)  (present x coordinate (from slew pivot centre)) for a PC20 = 602 mm -> less stub pin x coord)
    Public TurretHeadz As Double = 0               ' (mm)   (present z coordinate (up from bottom of turret) for a PC20 = 773 mm)
    Public TurretTailMax As Double = 0                                  'maximum distance from slew centre to rear of turret, Should be positive
    Public TurretTailMaxExtended As Double = 0

    '******************************************************************************************************************************************
    '   Centres of gravity positions for each major component
    ' units are mmetres, positive x and positive y are rightwards and upwards respectively,
    ' except the Cabin y value is measured upwards from the bucket pivot point
    ' and both seat y values are measured upwards from the bucket pivot point
    '******************************************************************************************************************************************
    <SectionHeader("CoG positions in mm")>
    Public StubBoomCoGx As Double = 11
    ''' <summary>
    ''' These CoG values use the axes given above, with positive x rightwards and positive y
    ''' upwards. A component whose CoG lies behind or below its reference point needs a negative
    ''' value.
    ''' </summary>
    Public StubBoomCoGy As Double = 12
    Public ForeBoomCoGx As Double = 13
    Public ForeBoomCoGy As Double = 14
    Public DipperBoomCoGx As Double = 15
    Public DipperBoomCoGy As Double = 16
    Public AltDipJibCoGx As Double = 15
    Public AltDipJibCoGy As Double = 16

    Public LiftRamCoG As Double = 0     'CoG is in line with ram centre
    Public DipperRamCoGx As Double = 0.51
    Public DipperRamCoGy As Double = 20
    Public AltDipJibRamCoGx As Double = 0
    Public AltDipJibRamCoGy As Double = 20
    Public PowerLinkCoGy As Double = 21
    Public PowerLinkCoGx As Double = 0.52
    Public IdlerLinkCoGx As Double = 0.53
    Public ForeRamCoGx As Double = 0.54
    Public ForeRamCoGy As Double = 25
    Public BucketRamCoGx As Double = 0.55
    Public BucketRamCoGy As Double = 27
    Public IdlerLinkCoGy As Double = 28

    Public CounterWeightCoGx As Double = 29
    Public CounterWeightExtendedCoGx As Double = 0
    Public ExcavatorCoGx As Double = 30
    Public RoadBaseCoGx As Double = 31

    Public CounterWeightCoGy As Double = 35
    Public ExcavatorCoGy As Double = 1623
    Public RoadBaseCoGy As Double = 680
    Public RailBaseCoGy As Double = 650    'could need up to 800

    '******************************************************************************************************************************************
    '   Component Masses (kg)    For ServoHydraulic Configuration must only include masses below the Lift Rams
    '******************************************************************************************************************************************
    <SectionHeader("Machine masses/weights (kg)")>
    Public CounterWeightMass As Double = 210
    Public ExcavatorBodyMass As Double = 211
    Public ExcavatorBaseMass As Double = 212
    Public StubBoomMass As Double = 213
    Public ForeBoomMass As Double = 214
    Public DipperBoomMass As Double = 215
    Public AltDipJibMass As Double = 215
    Public StubBoomPinMass As Double = 217
    Public DipperBoomPinMass As Double = 218
    Public AltDipJibBoomPinMass As Double = 218
    Public OneLiftRamMass As Double = 272         'This variable was modified to represent mass of cylinder(only) for scissor lift ram
    Public DipperBoomRamMass As Double = 220
    Public AltDipJibRamMass As Double = 220
    Public BucketLinkMass As Double = 221
    Public BucketLinkPowerMass As Double = 222
    Public BucketMass As Double = 223
    Public ForeBoomPinMass As Double = 224
    Public BucketPinMass As Double = 225
    Public ForeBoomRamMass As Double = 226
    Public BucketRamMass As Double = 227


    '******************************************************************************************************************************************
    '   Lift Ram dimensions for Hydraulic only 3 configurations
    ' Applying three ConsolidatedXXX, XXXs simplifies CoG and Mass Data
    '******************************************************************************************************************************************
    <SectionHeader("Lift Ram dimensions to stub pin in mm")>
    <Comment("lift config 0=old,1=single,2=pair,3=triple,4=scissor")>
    Public LiftRamConfiguration As ELiftRamConfiguration = ELiftRamConfiguration.NotConfigured

    Public SideLiftRamTopPinY As Double = 0		'This variable in the original code was ValueTuple as 0,1623
    ''' <summary>
    ''' The old code held two values here, each a ValueTuple. Only one Double is kept now, so each
    ''' side and centre lift-ram field holds a single figure.
    ''' </summary>
    Public SideLiftRamTopPinX As Double = 1960		'This variable in the original code was ValueTuple as 1570,1349
    Public SideLiftRamFootPinX As Double = 481		'This variable in the original code was ValueTuple as -229,-346
    Public SideLiftRamFootPinY As Double = 313		'This variable in the original code was ValueTuple as 574, 560
    ''' <summary>
    ''' This is a radius, not a diameter. A value of 115 gives a bore area of π × 115² ≈ 41,500 mm²,
    ''' and 80 for the rod leaves an annulus of π × (115² − 80²) ≈ 21,400 mm².
    ''' </summary>
    Public LiftRamInternalRadius As Double = 115	'This variable in the original code was ValueTuple as 67,75

    Public CentreLiftRamTopPinY As Double = 0			'This variable in the original code was ValueTuple as 0,1623
    Public CentreLiftRamTopPinX As Double = 0			'This variable in the original code was ValueTuple as 1570,1349
    Public CentreLiftRamFootPinX As Double = 0			'This variable in the original code was ValueTuple as -229,-346
    Public CentreLiftRamFootPinY As Double = 0			'This variable in the original code was ValueTuple as 574, 560
    Public LiftRamRodRadius As Double = 80				'This variable in the original code was ValueTuple as 80,80


    '*******************************************************************************************************************************************
    '     Scissor Lift Ram dimensions (mm)
    ' For Scissor Lift there  is a toplink and a backlink
    ' backlink is connected to boom and excavator body towards boom nose
    ' toplink: will be the upper link, connected to stub boom body
    '*******************************************************************************************************************************************
    <SectionHeader("Scissor Lift Ram dimensions in mm")>
    Public ScissorLiftRamFromStubPinX As Double = -780             'Distances from pivot point (stubpin) to the bottom left point of the cylinder
    ''' <summary>
    ''' These offsets are measured from the stub pin using the axes stated for the CoG positions.
    ''' The default x of −780 places this point 780 mm in the negative x direction from the pin.
    ''' </summary>
    Public ScissorLiftRamFromStubPinY As Double = 300              'Distances from pivot point (stubpin) to the bottom left point of the cylinder

    Public ScissorLiftTopLinkLength As Double = 1760       'Toplink Length
    Public ScissorLiftTopLinkMass As Double = 0
    Public ScissorLiftTopLinkX As Double = 730             'Distance between pivot point (Stub pin) and the cylinder rod end(Piston)
    Public ScissorLiftTopLinkY As Double = 0                       'Distance between pivot point (Stub pin) and the cylinder rod end(Piston)

    Public ScissorLiftBackLinkLength As Double = 1340      'Backlink Length
    Public ScissorLiftBackLinkMass As Double = 0
    Public ScissorLiftBackLinkFromStubX As Double = -1200    'Distance between pivot point (stub pin) and cylinder casing end
    ''' <summary>
    ''' This point is given relative to the stub pin in the same way as
    ''' ScissorLiftRamFromStubPinX/Y. The link lengths above are separate fields and are not derived
    ''' from these coordinates.
    ''' </summary>
    Public ScissorLiftBackLinkFromStubY As Double = 500     'Distance between pivot point (stub pin) and cylinder casing end

    '*******************************************************************************************************************************************
    ' Masses and CoGs are consolidated, to allow hydraulic lift ram configurations to be acceptable
    '*******************************************************************************************************************************************
    ' Combined mass and CoGs of Excavator, used for kinetic compensation
    '*******************************************************************************************************************************************
    '	- Assumes excavator cage has same centre of gravity as body
    ' Calculated from First Order Moments Analysis

    '*******************************************************************************************************************************************
    ' Combined mass and CoGs of Stub Boom, used for kinetic compensation
    '*******************************************************************************************************************************************
    '*******************************************************************************************************************************************
    ' Combined mass and CoGs of Fore Boom, used for kinetic compensation
    '*******************************************************************************************************************************************
    ' combined dipper boom, pivot pin and ram mass and centre of gravity
    'To achieve scaled combined cog values from the formulae:
    ' Cog=(X*Cogx + r*Cogy)/(M+m)
    '*******************************************************************************************************************************************
    ' combined mass and cog of alternative dipper boom arm
    'To achieve scaled combined cog values from the formulae:
    ' Cog=(X*Cogx + r*Cogy)/(M+m)
    '*******************************************************************************************************************************************

    '*******************************************************************************************************************************************
    <SectionHeader("Consolidated Masses and CoGs in mm")>
    Public ConsolidatedExcavatorBodyMass As Double = 211
    ''' <summary>
    ''' The defaults repeat ExcavatorBodyMass, ExcavatorCoGx and ExcavatorCoGy (211, 30, 1623).
    ''' Nothing in this class keeps the consolidated set in step with the separate set, so editing
    ''' one leaves the other unchanged.
    ''' </summary>
    Public ConsolidatedExcavatorCoGx As Double = 30
    Public ConsolidatedExcavatorCoGy As Double = 1623

    ''' <summary>
    ''' The defaults copy StubBoomMass, StubBoomCoGx and StubBoomCoGy (213, 11, 12), and each set is
    ''' edited independently.
    ''' </summary>
    Public ConsolidatedStubBoomMass As Double = 213
    Public ConsolidatedStubBoomCoGx As Double = 11
    Public ConsolidatedStubBoomCoGy As Double = 12

    ''' <summary>
    ''' The defaults copy ForeBoomMass, ForeBoomCoGx and ForeBoomCoGy (214, 13, 14). Note that the
    ''' CoG fields here are named ConsolidatedFore, not ConsolidatedForeBoom.
    ''' </summary>
    Public ConsolidatedForeBoomMass As Double = 214
    Public ConsolidatedForeCoGx As Double = 13
    Public ConsolidatedForeCoGy As Double = 14

    '*******************************************************************************************************************************************
    ' as there are two possible dipper boom configurations they each have there own mass and cog
    '*******************************************************************************************************************************************
    Public ConsolidatedDipperBoomMass As Double = 215
    Public ConsolidatedAltDipJibMass As Double = 215

    ''' <summary>
    ''' Combining by first moments works like this: 215 kg at x 15 plus 10 kg at x 0 gives 225 kg at
    ''' (215 × 15 + 10 × 0) / 225 ≈ 14.3. Apply the same sum to y separately.
    ''' </summary>
    Public ConsolidatedDipperBoomCoGx As Double = 15
    Public ConsolidatedDipperBoomCoGy As Double = 16
    ''' <summary>
    ''' These are named ConsolidatedAltDipper, while the mass and pin fields use
    ''' ConsolidatedAltDipJib. Use the names exactly as they stand.
    ''' </summary>
    Public ConsolidatedAltDipperJibCoGx As Double = 15
    Public ConsolidatedAltDipperJibCoGy As Double = 16

    Public ConsolidatedDipperRamPinMass As Double = 10
    Public ConsolidatedAltDipJibPinMass As Double = 10

    Public ConsolidatedIdlerPinMass As Double = 21

    Public ConsolidatedBodyCompensatingMass As Double = 0

    Public ConsolidatedArmCompensatingMass As Double = 0

    '******************************************************************************************************************************************
    ' Angles
    ' Present derivation shows fixed switching slew angle ( simplification approximation as routinely used)
    ' with variation of slew angle with crane capacity reduction
    '******************************************************************************************************************************************
    <SectionHeader("Slew switching angles in degrees")>
    Public SwitchingSlewRoadLockedAtMinCapacity As Integer = 33
    ''' <summary>
    ''' All slew switching angles are Integer fields, so only whole degrees can be held. For
    ''' example, 33.5 cannot be stored.
    ''' </summary>
    Public SwitchingSlewRailLockedAtMinCapacity As Integer = 34
    Public SwitchingSlewRoadUnlockedAtMinCapacity As Integer = 35
    Public SwitchingSlewRailUnlockedAtMinCapacity As Integer = 36

    Public SwitchingSlewRoadUnlockedAtRear As Integer = 37
    Public SwitchingSlewRailUnlockedAtRear As Integer = 38

    Public SwitchingSlewRailFrontLockedRearUnlockedAtMinCapacity As Integer = 41
    Public SwitchingSlewRailFrontLockedRearUnlockedAtMaxCapacity As Integer = 42
    Public SwitchingSlewRailFrontUnlockedRearLockedAtMaxCapacity As Integer = 43
    Public SwitchingSlewRailFrontUnlockedRearLockedAtMinCapacity As Integer = 44

    '******************************************************************************************************************************************
    '   Power of the hydraulic rams and their efficiencies
    '******************************************************************************************************************************************

    <SectionHeader("Lift Ram Limit in bar and Efficiencies %")>
    Public HydraulicLiftRamPressureLimit As Double = 350
    ''' <summary>
    ''' As a percentage, 92 becomes a factor of 0.92 once divided by 100. The limit of 350 bar
    ''' equals 35 N/mm², so pressure times area in mm² gives newtons.
    ''' </summary>
    Public HydraulicLiftRamEfficency As Double = 92                                           'This value is in percentage (to be divided by 100 to have the decimals)
    ''' <summary>
    ''' This is a separate field from HydraulicLiftRamEfficency, which is spelled differently.
    ''' Changing one percentage does not change the other.
    ''' </summary>
    Public HydraulicLiftRamEfficiencyLimit As Double = 92
    ''' <summary>
    ''' This is an Integer rather than a Boolean, and it defaults to 0.
    ''' </summary>
    Public HydraulicReturnPressureEnabled As Integer = 0

    '*******************************************************************************************************************************************
    ' Capacity Reducer'   set to 10 and 0 to remove the effect
    '*******************************************************************************************************************************************
    <SectionHeader("Capacity Reducer, distances in metres")>
    Public RailReducerEndPoint As Double = 8
    ''' <summary>
    ''' Every reducer end point in this group is in metres, unlike the millimetre dimensions
    ''' elsewhere, so the default 8 here corresponds to 8000 mm. Each percentage defaults to 0.
    ''' </summary>
    Public RailReducerPercentage As Double = 0
    ''' <summary>
    ''' The unlocked rail, road and unlocked road pairs are independent copies, so changing one pair
    ''' does not change the others.
    ''' </summary>
    Public UnlockedRailReducerEndPoint As Double = 8
    Public UnlockedRailReducerPercentage As Double = 0
    Public RoadReducerEndPoint As Double = 8
    Public RoadReducerPercentage As Double = 0
    Public UnlockedRoadReducerEndPoint As Double = 8
    Public UnlockedRoadReducerPercentage As Double = 0

    '*******************************************************************************************************************************************
    '   Boom following Angle parameters, boom angles clamped to prevent dynamic instability
    '*******************************************************************************************************************************************
    <SectionHeader("Boom angle limits in degrees")>
    Public StubBoomMinAngleRelativeToBase As Double = 0
    Public StubBoomMaxAngleRelativeToBase As Double = 0
    Public ForeBoomMinAngleRelativeToStub As Double = 0
    Public ForeBoomMaxAngleRelativeToStub As Double = 0
    Public DipperBoomMinAngleRelativeToStubFore As Double = 0
    Public DipperBoomMaxAngleRelativeToStubFore As Double = 0
    Public AltDipJibMinAngleRelativeToStubFore As Double = 0
    Public AltDipJibMaxAngleRelativeToStubFore As Double = 0

    '************************************************************************************************
    ' hook point lengths, relative to dipper boom pivot point
    '************************************************************************************************
    <SectionHeader("Hook point Lengths in mm")>
    Public LiftPointDipperAlpX As Double = 1400             'Connected to Alternative dipper boom which is 100 mm longer than the standard dipper boom.
    Public LiftPointDipperAlpY As Double = -100
    Public LiftPointDipperAlp2X As Double = 1400      '     upper, top, attachment to gate, normalised to standard dipper boom
    ''' <summary>
    ''' These two comments describe the Alp2 point, but both fields share the default of 1400, −100
    ''' with the Alp point above.
    ''' </summary>
    Public LiftPointDipperAlp2Y As Double = -100     '     lower , front, attachment to boom, normalised to standard dipper boom

    ''' <summary>
    ''' The alternative dipper lift points have their own fields. With these defaults they equal the
    ''' standard dipper points, 1400 and −100.
    ''' </summary>
    Public LiftPointAltDipperAlpX As Double = 1400
    Public LiftPointAltDipperAlpY As Double = -100
    Public LiftPointAltDipperAlp2X As Double = 1400
    Public LiftPointAltDipperAlp2Y As Double = -100

    '*******************************************************************************************************************************************
    ' Quick Hitch dimensions
    ' values are the distance from the hook point to rear of the dipper arm
    '*******************************************************************************************************************************************
    <SectionHeader("Quick Hitch dimensions in mm")>
    Public QuickHitchLength As Double = 2600        'Distance  already used for F2 length of boom pivot point to bucket secondary pivot point.
    ''' <summary>
    ''' Here 215 kg happens to match the DipperBoomMass default, but the two are separate fields.
    ''' </summary>
    Public QuickHitchMass As Double = 215
    Public QuickHitchCoGx As Double = 1500
    Public QuickHitchCoGy As Double = -16

    '*******************************************************************************************************************************************
    ' Tracks parameters
    '*******************************************************************************************************************************************
    <SectionHeader("Tracks Dimensions in mm")>
    Public TracksOutHalfWheelbase As Double = 1850
    Public TracksFrontFromSlewCentre As Double = 1000
    ''' <summary>
    ''' With front and behind both at 1000, the tracks span 2000 mm along the machine, centred on
    ''' the slew centre.
    ''' </summary>
    Public TracksBehindFromSlewCentre As Double = 1000

    '*******************************************************************************************************************************************
    ' Speed Parameters
    ' set per speed code
    '*******************************************************************************************************************************************
    <SectionHeader("Speed parameters, dimensions in mm")>
    Public RailWheelCircumference As Double = 5961      'rail wheel turns per revolution
    ''' <summary>
    ''' If each rail wheel turn drives 2 turns of a 200-tooth sensor wheel, one rail turn gives 400
    ''' teeth. At a circumference of 5961 mm that is about 14.9 mm of travel per tooth.
    ''' </summary>
    Public RailWheelGearingToothedTurnsPerRailTurn As Double = 2    'gearing turns per turn
    ''' <summary>
    ''' This is an Integer, so the tooth count must be a whole number. A value of 0 would leave no
    ''' teeth to divide the circumference over.
    ''' </summary>
    Public RailWheelSpeedWheelToothCount As Integer = 200      'sensor wheel

    '*******************************************************************************************************************************************
    ' pressure parameters
    ' set per bucket size
    '*******************************************************************************************************************************************
    <SectionHeader("Bucket pressure limit in bar")>
    Public BucketPressureLimit As Double = 380

    '*******************************************************************************************************************************************
    ' Z-boom parameters
    '*******************************************************************************************************************************************
    <SectionHeader("Z-Boom distances in mm")>
    Public ZBoomOffsetLeft As Double = 0
    Public ZBoomOffsetRight As Double = 0
    ''' <summary>
    ''' All Z-boom distances default to 0. The left and right offsets are separate fields, not one
    ''' value mirrored.
    ''' </summary>
    Public ZBoomLengthCentralSpan As Double = 0
    Public ZBoomLengthFirstSection As Double = 0
    <Comment("Special Boom deployment: Stub = 1, Fore = 2")>
    Public SpecialBoomDeployment As EBoomDeployment = EBoomDeployment.Fore

    '*******************************************************************************************************************************************
    ' MEWP parameters  
    ' basket can be oriented in vertical or horizontal orientations
    '*******************************************************************************************************************************************

    <SectionHeader("MEWP distances in mm")>
    Public VerticalMEWPLinkageLength As Double = 500
    Public HorizontalMEWPBasketLength As Double = 800
    Public HorizontalMEWPBasketWidth As Double = 600
    ''' <summary>
    ''' This radius default of 1000 is independent of the basket length of 800 and width of 600. It
    ''' is not computed from them.
    ''' </summary>
    Public HorizontalMEWPBasketRadius As Double = 1000
    Public VerticalWorkerHeight As Double = 1800

    ''' <summary>
    ''' These values should come from actual machine - should similtaneously be reloaded in software  when changed!
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub
End Class
End Namespace
