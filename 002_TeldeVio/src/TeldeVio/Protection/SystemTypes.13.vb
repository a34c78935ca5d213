' Shared constants and small value types for the protection code, plus the module constructor that
' fills the enum-member arrays declared across the SystemTypes partial files. Because SystemTypes
' is a module, Sub New runs once before any member is first used. It is also the only place
' outside their declarations where those ReadOnly arrays can be assigned. Each array is built by
' handing a default value of its enum to EnumOperations.EnumToArray.
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection
    Partial Public Module SystemTypes


        Public Const SuperOverloadDuty As Integer = 105
        ''' <summary>
        ''' Kilometres per mile: dividing km/h by it gives mph, e.g. 100 km/h is about 62.1 mph.
        ''' </summary>
        Public Const KmhrMphConversion As Double = 1.60934

        'follgowing are part of shared system types but 
        'the scalings are shared and problematic and not so 
        'there is still work to be done to share
        Public Const RamPressureGainDefault As Double = 0.565#
        Public Const RamPressureOffsetDefault As Integer = 187 'psi

        Public Const RamRoadPressureGainDefault As Double = 0.395#
        Public Const RamRoadPressureOffsetDefault As Integer = 18

        ''' <summary>
        ''' Multiplying kilograms by this gives newtons, e.g. 1000 kg is about 9807 N.
        ''' </summary>
        Public Const KgtoNewton As Double = 9.807
        ''' <summary>
        ''' Reciprocal of KgtoNewton (1 / 9.807 is about 0.101968), so converting one way and back
        ''' returns the starting value to about six digits.
        ''' </summary>
        Public Const NewtontoKg As Double = 0.101968

        Public ReadOnly CwtStateArray() As System.Enum
        Public ReadOnly CornerArray() As System.Enum
        Public ReadOnly EnumHookOnArray() As System.Enum
        Public ReadOnly BoomsArray() As System.Enum
        Public ReadOnly ModuleArray() As System.Enum
        Public ReadOnly EnumAxleLockStateArray() As System.Enum

        ''' <summary>
        ''' Shared constructor of the module, where ReadOnly module fields may be assigned. It fills
        ''' fourteen enum-member arrays, one per enum below.
        ''' </summary>
        Sub New()
            Dim cwtState As New ECwtState
            ' The New value is only the enum's default (0); EnumToArray uses nothing from it but
            ' its type.
            CwtStateArray = TeldeVio.Utilities.EnumOperations.EnumToArray(cwtState)
            Dim fileType As New Support.SharedSystemTypes.EFileTypes
            FilesTypesArray = TeldeVio.Utilities.EnumOperations.EnumToArray(fileType)
            Dim sectorValue As New Sector()
            SectorArray = TeldeVio.Utilities.EnumOperations.EnumToArray(sectorValue)
            Dim corner As New ECorner
            CornerArray = TeldeVio.Utilities.EnumOperations.EnumToArray(corner)
            Dim wall As New EVirtualWalls
            VirtualWallsArray = TeldeVio.Utilities.EnumOperations.EnumToArray(wall)
            Dim hookOn As New Support.SharedSystemTypes.EnumHookOn
            EnumHookOnArray = TeldeVio.Utilities.EnumOperations.EnumToArray(hookOn)
            Dim boom As New Support.SharedSystemTypes.EBooms
            BoomsArray = TeldeVio.Utilities.EnumOperations.EnumToArray(boom)
            Dim canttype As New ECantGradType
            CantGradTypeArray = TeldeVio.Utilities.EnumOperations.EnumToArray(canttype)
            Dim axle As New ETrackTwistType
            TrackTwistTypeArray = TeldeVio.Utilities.EnumOperations.EnumToArray(axle)
            'Populate the static array with enum values
            Dim sensorType As New ESensorType()
            SensorTypeArray = TeldeVio.Utilities.EnumOperations.EnumToArray(sensorType)
            Dim moduleValue As New EModule
            ModuleArray = TeldeVio.Utilities.EnumOperations.EnumToArray(moduleValue)
            Dim axleLockState As New Support.SharedSystemTypes.EnumAxleLockState
            EnumAxleLockStateArray = TeldeVio.Utilities.EnumOperations.EnumToArray(axleLockState)
            Dim armEnvelope As New EArmEnvelope
            ArmEnvelopeArray = TeldeVio.Utilities.EnumOperations.EnumToArray(armEnvelope)
            Dim analogInputChannels As New EAnalogInputChannels
            AnalogInputChannelsArray = TeldeVio.Utilities.EnumOperations.EnumToArray(analogInputChannels)
        End Sub

        ''' <summary>
        ''' Plain limit pair holding one value per rotation direction.
        ''' </summary>
        Public Structure DirectionLimits
            Public CounterClockWise As Double
            Public ClockWise As Double

            Public Sub New(ByVal ccw As Double, ByVal cw As Double)
                CounterClockWise = ccw
                ClockWise = cw
            End Sub
        End Structure


        Public Structure ValidationPairs
            Public Lower As Double
            Public Upper As Double
        End Structure

        ''' <summary>
        ''' A Lower and Upper pair for each rotation direction.
        ''' </summary>
        Public Structure ValidationSectors
            Public CounterClockWise As TeldeVio.Protection.SystemTypes.ValidationPairs
            Public ClockWise As TeldeVio.Protection.SystemTypes.ValidationPairs
        End Structure

        Public Enum EnumLockState
            Locked
            UnlockedDisabled
            Unlocked
            UnlockedAlarm
        End Enum

        ''' <summary>
        ''' Order matters here. TurretCorners sizes its arrays with upper bound 4 and loops from
        ''' FrontRight (0) to FrontLeft (4), using these values as array indices.
        ''' </summary>
        Public Enum ECorner
            FrontRight
            RearRight
            Cwt
            RearLeft
            FrontLeft
        End Enum

        ''' <summary>
        ''' Values follow declaration order, not the names: Module5 is 2, Module9 is 3 and Module11
        ''' is 4.
        ''' </summary>
        Public Enum EModule
            Module1
            Module2
            Module5
            Module9
            Module11
            EHController
            Proportional
        End Enum


        ''' <summary>
        ''' These are jagged arrays, so each inner point list can have its own length.
        ''' </summary>
        Public Structure SlewWallsStructure
            Public ToolActual()() As Utilities.HorizontalPoint
            Public ArmAhead()() As Utilities.HorizontalPoint
            Public Turret() As Utilities.HorizontalPoint
        End Structure

        Public Structure CoGStruct
            Public X As Double
            Public Y As Double
            Private _mass As Double
            Public Sub New(ByVal x As Double, ByVal y As Double, ByVal mass As Double)
                Me.X = x
                Me.Y = y
                Me._mass = mass
            End Sub
        End Structure
    End Module
End Namespace
