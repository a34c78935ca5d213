' Holds the types shared across the program: enums that key sensor channels, booms, sides and
' machine options, and allocation records that map logical inputs, outputs and analogue channels
' onto physical ones. It also holds the angle conversion constants and the VerticalPoint vector
' type with rotation and projection helpers. Because SharedSystemTypes is a Module, its members
' can be used without qualification wherever it is in scope. VerticalPoint converts to and from
' the module's VerticalCoordinate, so either form can be passed on. The configuration and settings
' interfaces and the version constant sit alongside.
Option Strict On

Public Module SharedSystemTypes

  ''' <summary>
  ''' Initialised once, when the module is first used, by passing a default EnumAxleLockState
  ''' instance (AllUnlocked) to EnumOperations.EnumToArray. ReadOnly stops the array reference being
  ''' replaced, but its elements can still be assigned.
  ''' </summary>
  Public ReadOnly EnumAxleLockStateArray As [Enum]() = EnumOperations.EnumToArray(New EnumAxleLockState())
  
  ''' <summary>
  ''' Members run 0 to 6 with no gaps, so an array sized LoadCell + 1 has seven slots indexed
  ''' directly by the enum.
  ''' </summary>
  Public Enum EAnalogInputChannels ' enum can also be used to set array size
    BucketPressure = 0
    Dipper
    Jib
    CounterWeight
    FullSidePressure
    ReturnPressure
    LoadCell
  End Enum

  ''' <summary>
  ''' Starts at 1, so One=1 through Eleven=11. Zero is not a named member, yet an unset field of
  ''' this type, such as a new AnalogueChannelAllocation's PhysicalChannel, holds 0.
  ''' </summary>
  Public Enum AnaloguePhysicalChannel
    One = 1
    Two
    Three
    Four
    Five
    Six
    Seven
    Eight
    Nine
    Ten
    Eleven
  End Enum

  Public Enum EBooms
    Stub
    Fore
    Dipper
    AltDipJib
    Offset
    QHitchHeight
  End Enum

  ''' <summary>
  ''' Stub=1 and Fore=2 here, against Stub=0 and Fore=1 in EBooms, so converting between the two
  ''' through the integer value shifts by one boom.
  ''' </summary>
  Public Enum EBoomDeployment
    Stub = 1
    Fore
  End Enum

  Public Enum ETrackTwistType
    Front
    Back
  End Enum

  Public Enum ESpeed
    Mph
    Kmhr
  End Enum

  Public Enum EExtensionOpt
    None
    Dipper
    Jib
  End Enum

  Public Enum ELiftRamConfiguration
    NotConfigured
    SingleCentre
    SidePair
    SidePairAndCentre
    Scissor
  End Enum

  ''' <summary>
  ''' Main=0 and Safety=1; this is the side argument taken throughout the sensor interfaces.
  ''' </summary>
  Public Enum ESensorType
    Main
    Safety
  End Enum

  Public Enum EStabiliserOption
    None
    Plc
    Uc
    ExtendingTracks
  End Enum

  Public Enum EOffsetBoom
    None
    ZBoom
    Offset
    Welder
    Swing
  End Enum

  Public Enum EFileTypes
    EMachineDataPlanner
    ERCISettings
    User
    Calibrations
    ETippingCalibrationRadial
    ETippingCalibrationLuffLuff
    ETippingCalibrationCWInRadial
    ETippingCalibrationCWInLuffLuff
    OutputMap
    InputMap
    ERciBackStabilities
  End Enum

  ''' <summary>
  ''' These constants are aliases, so OneWheelFileType and ETippingCalibrationRadial compare equal
  ''' and select the same file type.
  ''' </summary>
  Public Const OneWheelFileType As EFileTypes = EFileTypes.ETippingCalibrationRadial
  Public Const TwoWheelFileType As EFileTypes = EFileTypes.ETippingCalibrationLuffLuff
  Public Const OneWheelFileTypeCwt As EFileTypes = EFileTypes.ETippingCalibrationCWInRadial
  Public Const TwoWheelFileTypeCwt As EFileTypes = EFileTypes.ETippingCalibrationCWInLuffLuff

  Public Enum EWallState
    Uninitialised
    FirstPointSet
    Initialised
    Active
  End Enum

  ''' <summary>
  ''' Values skip 2: None=0, AltDipper=1, Jib=3, so an integer 2 names no member.
  ''' </summary>
  Public Enum ESpecialSensorOpt
    None ' the jib is shrouded
    AltDipper = 1
    Jib = 3
  End Enum

  Public Enum EnumStabiliserType
    FourCorners
    TwoCorners
  End Enum

  ''' <summary>
  ''' Each member's value is its gauge in millimetres, e.g. StandardGauge is 1435.
  ''' </summary>
  Public Enum EnumGauges
    MetreGauge = 1000
    ThreeFoot6InchGauge = 1067
    StandardGauge = 1435
    RussianGauge = 1520
    FinishGauge = 1524
    IrishGauge = 1600
    IberianGauge = 1668
    IndianGauge = 1676
  End Enum

  Public Enum ECwt
    NoCwt
    WithCwt
  End Enum

  Public Enum ECwtState
    Retracted
    Extended
  End Enum

  ''' <summary>
  ''' PLC=1 and RCI=3; 0 and 2 name no member, and an unset field holds 0.
  ''' </summary>
  Public Enum ERoadRailOptions
    PLC = 1
    RCI = 3
  End Enum

  Public Enum EFaultCondition
    None
    SystemError
    Mismatch
  End Enum

  Public Enum EnumNationalRules
    None
    Australian
  End Enum

  Public Enum EnumLimitOptions
    HeightOnly
    HeightSlewWall
  End Enum

  Public Enum EnumOpConfig
    Standard = 1
    HiLoGearCut9 = 9
  End Enum

  Public Enum EnumPldSlewSensorOptions
    EncoderWithTooth
    ToothWithSwitches
    EncoderWithSwitches
  End Enum

  Public Enum EnumHookOn
    BP = 0
    ALP1
    QH
    JIBLP
    ALP2
  End Enum

  ''' <summary>
  ''' Every option except Bp has its own bit, so options combine with Or: Alp1 Or Jib = 5. Bp is 0,
  ''' so HasFlag(Bp) is True for every value. The numbers also differ from EnumHookOn, where JIBLP
  ''' is 3 but Jib here is 4.
  ''' </summary>
  <Flags()> Public Enum EnumHookConfigOption
    Bp = 0
    Alp1 = 1
    Qh = 2
    Jib = 4
    Alp2 = 8
    AltDipperAlp1 = 16
    AltDipperQh = 32
    AltDipperAlp2 = 64
  End Enum

  Public Enum EnumLockState
    Locked
    UnlockedDisabled
    Unlocked
    UnlockedAlarm
  End Enum

  Public Enum EnumAxleLockState
    AllUnlocked
    AllLocked
    FrontLockedRearUnlocked
    FrontUnlockedRearLocked
  End Enum

  Public Enum Sector
    Front
    Rear
  End Enum

  ''' <summary>
  ''' A new SwlForSlewStruct has RadiiForSlew set to Nothing until a list is assigned. SortedList
  ''' keeps its Double keys in ascending order and throws on Add of a duplicate key.
  ''' </summary>
  Public Structure SwlForSlewStruct
    Public RadiiForSlew As SortedList(Of Double, Integer)

  End Structure

  Public Enum ESlewModuleMode
    Standard
    Extended
  End Enum
  Public Enum TurretSensorMount
    UC
    Turret
    None
  End Enum

  Public Enum ESlewSensorType
    None
    Encoder
    Teeth
  End Enum
  Public Enum ESlewCutOnTagsInZone
    None    ' No Slew cut in tags in zone section
    OnUnacknowledgedTagsInZone  ' slew cut for tags in zone until the tags are ack'ed on controls (depends on SSH state)
    OnAllTagsInZone ' slew cut on for tag in zones irrespective of if they are ack'ed irrespective of if ssh is on, but not during HL9

  End Enum
  Public Enum ESlewModuleEdgeMode
    TwoEdge
    FourEdge
  End Enum
  ''' <summary>
  ''' Only 0 and 2 are named, so an integer 1 names no member.
  ''' </summary>
  Public Enum ECounterWeightOptions
    None = 0
    Switched = 2
  End Enum
  Public Enum ELoggerState
    Ok
    NearlyFull
    Full
    NoCard
  End Enum
  Public Enum EDepthIndicator
    Above
    InBand
    Below
    NotInDig
  End Enum

  Public Enum ELangOptions
    English
    German
    French
    Dutch
    Italian
    New4
    New5
  End Enum

  Public Enum EPreStopOptions
    None
    SlewLimitOnly
    HeightWallAndSlewLimits
  End Enum

  Public Structure InputAllocation
    Public LogicalInput As InputTypes.ELogicalInput
    Public LogicalInputName As String
    Public PhysicalInput As InputTypes.EPhysicalInput
    Public PhysicalInputName As String
    Public Inverted As Boolean
    Public InvertAllowed As Boolean
  End Structure

  Public Structure OutputAllocation
    Public LogicalOutput As OutputTypes.ELogicalOutput
    Public LogicalOutputName As String
    Public PhysicalOutput As OutputTypes.EPhysicalOutput
    Public PhysicalOutputName As String
    Public Inverted As Boolean
    Public InvertAllowed As Boolean
  End Structure

  ''' <summary>
  ''' PhysicalChannel defaults to 0, which no AnaloguePhysicalChannel member names, until it is set.
  ''' </summary>
  Public Structure AnalogueChannelAllocation
    Public LogicalChannel As SharedSystemTypes.EAnalogInputChannels
    Public Side As SharedSystemTypes.ESensorType
    Public PhysicalChannel As SharedSystemTypes.AnaloguePhysicalChannel
    Public SubChannel As Byte
  End Structure

  Public Const NoTipDimensions As Integer = 3

  Public Const LowRatedCapacity As Integer = 700 'kg

  ''' <summary>
  ''' X and Y are ReadOnly and set only by the constructor, so a coordinate cannot change after
  ''' creation; the default value is (0,0).
  ''' </summary>
  Public Structure VerticalCoordinate
    Public Sub New(valx As Double, valy As Double)
      Me.X = valx
      Me.Y = valy
    End Sub
    Public ReadOnly X As Double
    Public ReadOnly Y As Double
  End Structure

  ''' <summary>
  ''' Multiply degrees by this to get radians, e.g. 90 * Degtorad = π/2 ≈ 1.5708; Radtodeg reverses
  ''' it.
  ''' </summary>
  Public Const Degtorad As Double = System.Math.PI / 180
  Public Const Radtodeg As Double = 180 / System.Math.PI

End Module

''' <summary>
''' Vertical Point - imitating Windows point but doubles
''' </summary>
Public Structure VerticalPoint

  ''' <summary>
  ''' Fields are ReadOnly, so every operation below returns a new point instead of changing this
  ''' one.
  ''' </summary>
  Public ReadOnly X As Double
  Public ReadOnly Y As Double

  Public Sub New(valx As Double, valy As Double)
    Me.X = valx
    Me.Y = valy
  End Sub

  ''' <summary>
  ''' The two Convert overloads copy X and Y across unchanged, so converting there and back gives
  ''' the same values.
  ''' </summary>
  Public Shared Function Convert(vertCoordinate As SharedSystemTypes.VerticalCoordinate) As VerticalPoint
    Return New VerticalPoint(vertCoordinate.X, vertCoordinate.Y)
  End Function

  Public Shared Function Convert(vertPoint As VerticalPoint) As SharedSystemTypes.VerticalCoordinate
    Return New SharedSystemTypes.VerticalCoordinate(vertPoint.X, vertPoint.Y)
  End Function

  ''' <summary>
  ''' Rotates counter-clockwise about the origin by the given degrees, converting through Degtorad.
  ''' For example, (1,0) rotated by 90 gives approximately (0,1); cos 90° evaluates to about 6e-17,
  ''' not exactly 0.
  ''' </summary>
  Public Function RotateVertically(angleInDegrees As Double) As VerticalPoint
    Dim c As Double = System.Math.Cos(angleInDegrees * SharedSystemTypes.Degtorad)
    Dim s As Double = System.Math.Sin(angleInDegrees * SharedSystemTypes.Degtorad)
    Return New VerticalPoint(Me.X * c - Me.Y * s, Me.X * s + Me.Y * c)
  End Function

  ''' <summary>
  ''' Component-wise sum, e.g. (1,2) + (3,4) = (4,6).
  ''' </summary>
  Public Shared Operator +(pt1 As VerticalPoint, pt2 As VerticalPoint) As VerticalPoint
    Return New VerticalPoint(pt1.X + pt2.X, pt1.Y + pt2.Y)
  End Operator

  ''' <summary>
  ''' Divides the difference by its length: (0,0) to (3,4) has length 5, giving (0.6,0.8). When
  ''' start equals end the length is 0, and 0/0 gives NaN in both components.
  ''' </summary>
  Public Shared Function GetUnitVect(startVerticalPoint As VerticalPoint, endVerticalPoint As VerticalPoint) As VerticalPoint
    Dim xDel As Double = endVerticalPoint.X - startVerticalPoint.X
    Dim yDel As Double = endVerticalPoint.Y - startVerticalPoint.Y
    Dim lngth As Double = System.Math.Sqrt((System.Math.Pow(xDel, 2) + System.Math.Pow(yDel, 2)))
    Return New VerticalPoint(xDel / lngth, yDel / lngth)
  End Function

  ''' <summary>
  ''' Projects the point onto the infinite line through start and end, giving the foot of the
  ''' perpendicular. With start (0,0), end (10,0) and point (3,4), the unit vector is (1,0) and the
  ''' dot product is 3, giving (3,0). The result is not clamped to the segment: point (-2,5) gives
  ''' (-2,0).
  ''' </summary>
  Public Shared Function GetIntersect(startVerticalPoint As VerticalPoint,
                                      endVerticalPoint As VerticalPoint,
                                      point As VerticalPoint) As VerticalPoint
    Dim unit As VerticalPoint = GetUnitVect(startVerticalPoint, endVerticalPoint)
    Dim currentDotProd As Double = unit.X * (point.X - startVerticalPoint.X) +
                                   unit.Y * (point.Y - startVerticalPoint.Y)
    Return New VerticalPoint(unit.X * currentDotProd + startVerticalPoint.X,
                             unit.Y * currentDotProd + startVerticalPoint.Y)
  End Function

End Structure

''' <summary>
''' Generic interface widely used to hold system's configuration id information (config, customer)
''' - Machine (full)
''' - Settings files
''' - Software
''' </summary>
Public Interface IConfigurationId
  Property Configuration As FactoryConfigurations.EConfigurations
  Property ConfigurationId As String
  ReadOnly Property IsMEWP As Boolean
  ReadOnly Property IsCivils As Boolean
  ReadOnly Property HasLiftRam As Boolean

  ReadOnly Property IsSsh As Boolean
  ReadOnly Property IsExcavator As Boolean
  ReadOnly Property IsPld As Boolean
  ReadOnly Property TandemFeatureEnabled As Boolean
End Interface

''' <summary>
''' Carries only the ConfigurationId string, without the Configuration enum or the flags of
''' IConfigurationId.
''' </summary>
Public Interface IConfigurationIdSettingDataAccess
  ''' <summary>
  ''' Configuration effect on setting data: .Unique
  ''' </summary>
  Property ConfigurationId As String
End Interface

''' <summary>
''' Generic interface for Settings object for software components (.Core, Monitor, Desktop)
''' </summary>
''' <remarks>
''' Implemented with Settings object per software: 
''' </remarks>
Public Interface ISettings
  ''' <summary>
  ''' A read-only view: both members can be read but not set through this interface.
  ''' </summary>
  ReadOnly Property ConfigurationGuid As String
  ReadOnly Property IsDesktop As Boolean
End Interface

''' <summary>
''' Software version 
''' </summary>
Public Module Version
  Public Const Swversion As String = "11.5.00"
End Module
