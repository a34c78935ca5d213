' Settable implementations of the sensor, turret, hook, system error and counterweight interfaces.
' MachineModel writes values into public fields or write-only properties, and the protection
' components read them back through the interfaces. Most read members return the stored value
' directly, while others return constants, such as IsAllocated always returning True and the error
' object reporting nothing. SurrogateTurret reads SurrogateSlewAngle when Execute runs, so the
' slew must be written first. No index is range-checked, so enum values beyond the arrays throw.
Imports TeldeVio.Sensors.BoomAngles
Imports TeldeVio.Sensors.CantGrad
Imports TeldeVio.Sensors.ExtensionsAndPressures
Imports TeldeVio.Sensors.Slew
Imports TeldeVio.Protection.Turret
Imports TeldeVio.Utilities
Imports TeldeVio.Protection.SystemErrors
Imports TeldeVio.Protection.CounterWeight
Imports TeldeVio.Protection.BackStability
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection.SystemState

Namespace TeldeVio.Protection.MachineModel
Public Class SurrogateBoomAngle
    Implements IBoomAngleCurrent
    Implements IBoomAnglePreemptive
    ''' <summary>
    ''' Five slots, indexed 0 to 4 by the EBooms value; a value outside that range throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private ReadOnly _angle(4) As Double

#Region " Implementation of IBoomAngleCurrent "

    Property FilteredCalibratedAngle(ByVal sensor As SharedSystemTypes.EBooms) As Double Implements TeldeVio.Sensors.BoomAngles.IBooms.FilteredCalibratedAngle
        Get
            Return _angle(sensor)
        End Get
        Set(ByVal Value As Double)
            _angle(sensor) = Value
        End Set
    End Property

#End Region
End Class

Public Class SurrogateExtensionsAndPressures
    Implements IExtensionsAndPressuresValue
    ''' <summary>
    ''' Seven slots indexed by the analog channel value. MachineModel writes extensions here, and
    ''' the lift ram reads pressures from the same array.
    ''' </summary>
    Public ReadOnly ExtensionOrPressure(6) As Double

#Region " Implementation of IExtensionsAndPressuresValue "

    Public ReadOnly Property IsAllocated(ByVal sensor As SystemTypes.EAnalogInputChannels) As Boolean Implements IExtensionsAndPressuresValue.IsAllocated
        Get
            ' Every channel reports allocated, so in CalculatePressure the return-pressure branch
            ' depends only on the hydraulic return setting.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The setter discards its value and the getter mirrors the current reading, so the maximum
    ''' always equals the present value.
    ''' </summary>
    Public Property MaxPressureOrLength(ByVal sensor As SystemTypes.EAnalogInputChannels) As Double Implements IExtensionsAndPressuresValue.MaxPressureOrLength
        Get
            Return ExtensionOrPressure(sensor)
        End Get
        Set(ByVal Value As Double)
        End Set
    End Property

    Public Property MinPressureOrLength(ByVal sensor As SystemTypes.EAnalogInputChannels) As Double Implements IExtensionsAndPressuresValue.MinPressureOrLength
        Get
            Return 0
        End Get
        Set(ByVal Value As Double)
        End Set
    End Property

    Public ReadOnly Property RawValue(ByVal sensor As SystemTypes.EAnalogInputChannels) As Double Implements IExtensionsAndPressuresValue.RawValue
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property FilteredAndCalibratedValue(ByVal sensor As SystemTypes.EAnalogInputChannels) As Double Implements IExtensionsAndPressuresValue.FilteredAndCalibratedValue
        Get
            Return ExtensionOrPressure(sensor)
        End Get
    End Property

#End Region
End Class

Public Class SurrogateHook
    Implements IHookPoint
    ''' <summary>
    ''' Public so MachineModel.Update can set it; HookPoint simply reports it.
    ''' </summary>
    Public HookOn As SharedSystemTypes.EnumHookOn   'hook is for hook point type as shown in enums
#Region " Implementation of IHookPoint "
    Public ReadOnly Property HookPoint() As SharedSystemTypes.EnumHookOn Implements IHookPoint.HookPoint
        Get
            Return HookOn
        End Get
    End Property
#End Region
End Class

Public Class SurrogateSystemErrors
    Implements ISystemErrors.IRead

    ''' <summary>
    ''' Always reports no error and empty messages, so components reading it never see an error
    ''' state.
    ''' </summary>
    Public ReadOnly Property ErrorPressure() As Boolean Implements ISystemErrors.IRead.ErrorPressure
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ErrorsAndWarnings() As String Implements ISystemErrors.IRead.ErrorsAndWarnings
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property IsErrorDetected() As Boolean Implements ISystemErrors.IRead.IsErrorDetected
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property TopErrorOrWarning() As String Implements ISystemErrors.IRead.TopErrorOrWarning
        Get
            Return ""
        End Get
    End Property
End Class

Public Class SurrogateTurret
    Implements ITurret
    Implements ICantGradAnglesValue

    Private ReadOnly _slewAngle As SurrogateSlewAngle
    Private _cantAngle As Double = 0
    Private _gradAngle As Double = 0
    Private _pitch As Double = 0
    Private _roll As Double = 0


    Public Sub New(ByVal slewAngle As SurrogateSlewAngle)
        _slewAngle = slewAngle
    End Sub

#Region " Implementation of ITurret "

    ''' <summary>
    ''' Not part of ITurret, so only code holding the concrete type, such as MachineModel, can set
    ''' cant.
    ''' </summary>
    Public WriteOnly Property WriteCantAngle() As Double
        Set(ByVal Value As Double)
            _cantAngle = Value
        End Set
    End Property

    Public ReadOnly Property CantAngle() As Double Implements ITurret.CantAngle
        Get
            Return _cantAngle
        End Get
    End Property

    Public Sub Execute() Implements ITurret.Execute
        Dim cos, sin As Double
        ' Slew is read from the shared slew object at call time, so it must be written before
        ' Execute. The angle in degrees is converted with Degtorad before the cached cosine and
        ' sine are taken.
        Dim slewAngle As Double = _slewAngle.FilteredCalibratedAngle
        cos = TrigCache.Cosine(slewAngle * SharedSystemTypes.Degtorad)
        sin = TrigCache.Sine(slewAngle * SharedSystemTypes.Degtorad)
        ' _pitch and _roll are assigned nowhere else in this class. They are passed to Math.Imul
        ' together with the slew cosine, the negated sine and the grad and cant angles.
        Math.Imul(_pitch, _roll, cos, -sin, _gradAngle, _cantAngle)
    End Sub

    Public ReadOnly Property GetCorners(ByVal slewAngle As Double) As HorizontalPoint()
        Get
            ' Both corner properties return empty arrays; MachineModel takes its corners from
            ' TurretCorners instead.
            Return New HorizontalPoint() {}
        End Get
    End Property

    Public ReadOnly Property GetRearCorners(ByVal slewAngle As Double) As HorizontalPoint() Implements ITurret.GetRearCorners
        Get
            Return New HorizontalPoint() {}
        End Get
    End Property

    Public WriteOnly Property WriteGradAngle() As Double
        Set(ByVal Value As Double)
            _gradAngle = Value
        End Set
    End Property

    Public ReadOnly Property GradAngle() As Double Implements ITurret.GradAngle
        Get
            Return _gradAngle
        End Get
    End Property

    Public ReadOnly Property Pitch() As Double Implements ITurret.Pitch
        Get
            Return _pitch
        End Get
    End Property

    Public ReadOnly Property Roll() As Double Implements ITurret.Roll
        Get
            Return _roll
        End Get
    End Property

    Public Property Sensor() As SharedSystemTypes.TurretSensorMount Implements ITurret.Sensor
        Get
            ' Always reports Turret; the setter discards its value.
            Return SharedSystemTypes.TurretSensorMount.Turret
        End Get
        Set(ByVal Value As SharedSystemTypes.TurretSensorMount)
        End Set
    End Property

#End Region

#Region " Implementation of ICantGradAnglesValue "

    Public ReadOnly Property FilteredCalibratedAngle(ByVal cantGradSensor As SystemTypes.ECantGradType) As Double Implements ICantGradAnglesValue.FilteredCalibratedAngle
        Get
            ' Any type other than Cant returns grad. The overload with a side parameter ignores
            ' side and does the same.
            If cantGradSensor = SystemTypes.ECantGradType.Cant Then
                Return _cantAngle
            Else
                Return _gradAngle
            End If

        End Get
    End Property

    Public ReadOnly Property FilteredCalibratedAngle(ByVal cantGradSensor As SystemTypes.ECantGradType, ByVal side As SystemTypes.ESensorType) As Double Implements ICantGradAnglesValue.FilteredCalibratedAngle
        Get
            If cantGradSensor = SystemTypes.ECantGradType.Cant Then
                Return _cantAngle
            Else
                Return _gradAngle
            End If
        End Get
    End Property

#End Region
End Class

Public Class SurrogateSlewAngle
    Implements ISlewAngles
    'Done like this to allow change to property from ISlewAngles
    Public _FilteredCalibratedAngle As Double = 0

#Region " Implementation of ISlewAngles "

    ''' <summary>
    ''' Exposes the public field that MachineModel.SetSlewSensor writes; it defaults to 0.
    ''' </summary>
    Public ReadOnly Property FilteredCalibratedAngle() As Double Implements ISlewAngles.FilteredCalibratedAngle
        Get
            Return _FilteredCalibratedAngle
        End Get
    End Property

#End Region

End Class


Public Class SurrogateCounterWeight
    Implements ICounterWeightRead

    Private ReadOnly _dataAccess As ICounterWeightDataAccess

    ''' <summary>
    ''' Starts Retracted and is set by MachineModel.GetCwtCondition. AltData and CoGx are derived
    ''' from it on each read.
    ''' </summary>
    Public Cwt As SharedSystemTypes.ECwtState = SharedSystemTypes.ECwtState.Retracted

    Public Sub New(ByVal dataAccess As ICounterWeightDataAccess)
        _dataAccess = dataAccess
    End Sub

#Region " Implementation of ICounterWeightRead "

    Public ReadOnly Property AltData() As SharedSystemTypes.ECwt Implements ICounterWeightRead.AltData
        Get
            If Cwt = SharedSystemTypes.ECwtState.Extended Then
                Return SharedSystemTypes.ECwt.WithCwt
            End If
            Return SharedSystemTypes.ECwt.NoCwt
        End Get
    End Property

    Public ReadOnly Property CoGx() As Double Implements ICounterWeightRead.CoGx
        Get
            ' Switches between the extended and standard planner CoG values according to Cwt.
            If Cwt = SharedSystemTypes.ECwtState.Extended Then
                Return _dataAccess.CounterWeightExtendedCoGx
            Else
                Return _dataAccess.CounterWeightCoGx
            End If
        End Get
    End Property

    Public ReadOnly Property CwtState() As SharedSystemTypes.ECwtState Implements ICounterWeightRead.CwtState
        Get
            Return Cwt
        End Get
    End Property

    Public ReadOnly Property HasError() As Boolean Implements ICounterWeightRead.HasError
        Get
            Return False
        End Get
    End Property

#End Region
End Class
End Namespace
