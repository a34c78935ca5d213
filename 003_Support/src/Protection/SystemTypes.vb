Namespace Protection
Public Module SystemTypes

    Public Structure CoGStruct
        Public X, Y As Double
        ''' <summary>
        ''' The mass can only be set through the constructor; a CoGStruct created with New
        ''' CoGStruct() has a mass of zero.
        ''' </summary>
        Private ReadOnly _mass As Double

        ''' <summary>
        ''' Visual Basic names are case-insensitive, so the parameters x and y hide the fields X and
        ''' Y, and the Me. prefix is what makes these lines write to the fields instead of the
        ''' parameters.
        ''' </summary>
        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal mass As Double)
            Me.X = x
            Me.Y = y
            _mass = mass
        End Sub
    End Structure

    Public Structure ValidationPairs
        Public Lower, Upper As Double
    End Structure

    Public Structure ValidationSectors
        Public CounterClockWise, ClockWise As ValidationPairs
    End Structure

    ''' <summary>
    ''' The constructor takes the counter-clockwise limit first, so DirectionLimits(10, 20) gives
    ''' CounterClockWise = 10 and ClockWise = 20.
    ''' </summary>
    Public Structure DirectionLimits
        Public CounterClockWise, ClockWise As Double
        Public Sub New(ccw As Double, cw As Double)
            CounterClockWise = ccw
            ClockWise = cw
        End Sub
    End Structure

    Public Enum ECantGradType
        Cant
        Grad
    End Enum

    Public Enum ESoftOverride
        None
        ServiceSoftOverride
        TemporaryOverride
    End Enum

    Public Const RamRoadPressureOffsetDefault As Integer = 18
    Public Const RamRoadPressureGainDefault As Double = 0.395
    Public Enum ECorner
        FrontRight
        RearRight
        Cwt
        RearLeft
        FrontLeft
    End Enum

    ''' <summary>
    ''' ReadOnly only stops the array field from being given a new array; the elements inside the
    ''' array can still be changed.
    ''' </summary>
    Public ReadOnly CwtStateArray() As [Enum] = EnumToArray(New ECwtState)

    Public ReadOnly CornerArray() As [Enum] = EnumToArray(New ECorner)

    Public Const DongleObservePeriod As Integer = 10000 ''10 seconds
    Public Const SuperOverloadDuty As Integer = 105
    ''' <summary>
    ''' Miles per hour times this factor gives km/h: 10 mph × 1.60934 = 16.0934 km/h. To go the
    ''' other way, divide by it.
    ''' </summary>
    Public Const KmhrMphConversion As Double = 1.60934

    Public Const RamPressureOffsetDefault As Integer = 187
    Public Const RamPressureGainDefault As Double = 0.565


    Public Const KgtoNewton As Double = 9.807
    ''' <summary>
    ''' This is the reciprocal of KgtoNewton, rounded: 100 kg × 9.807 = 980.7 N, and 980.7 ×
    ''' 0.101968 ≈ 99.99998 kg. A round trip through both constants therefore loses a very small
    ''' amount.
    ''' </summary>
    Public Const NewtontoKg As Double = 0.101968


    Public Enum EVirtualWalls
        WallOne
        WallTwo
        WallThree
        WallFour
    End Enum


    Public ReadOnly VirtualWallsArray() As [Enum] = EnumToArray(New EVirtualWalls)

    Public ReadOnly EnumHookOnArray() As [Enum] = EnumToArray(New EnumHookOn)

    ''' <summary>
    ''' The members are given the explicit values 5 to 8, so values 0 to 4 have no name in this
    ''' enum.
    ''' </summary>
    Public Enum ESpecialBooms
        QH = 5
        MEWPVerticalLinkage = 6
        MEWPBasket = 7
        MEWPManHeight = 8
    End Enum

    Public ReadOnly BoomsArray() As [Enum] = EnumToArray(New EBooms)

    Public Enum EModule
        ModuleOne
        ModuleTwo
        ModuleFive
        ModuleNine
        ModuleEleven
        EHController
        AlarmUnitOne
        BeaconUnitOne
    End Enum

    Public Const Doupdateperiod As Integer = 165
    Public ReadOnly CantGradTypeArray() As [Enum] = EnumToArray(New ECantGradType)

    Public ReadOnly TrackTwistTypeArray() As [Enum] = EnumToArray(New ETrackTwistType)

    Public ReadOnly SensorTypeArray() As [Enum] = EnumToArray(New ESensorType)

    Public ReadOnly ModuleArray() As [Enum] = EnumToArray(New EModule)

    Public Enum EArmEnvelope
        Left
        Straight
        Right
    End Enum

    Public ReadOnly ArmEnvelopeArray() As [Enum] = EnumToArray(New EArmEnvelope)

    Public ReadOnly AnalogInputChannelsArray() As [Enum] = EnumToArray(New EAnalogInputChannels)

End Module
End Namespace
