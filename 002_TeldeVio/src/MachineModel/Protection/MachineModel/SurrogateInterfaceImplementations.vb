Imports MachineModel.Protection.Turret
Imports Support
Imports Interfaces.Protection.Turret
Imports Support.Protection.Arm
Imports Interfaces.Protection.CW
Imports Interfaces.Protection.CounterWeight
Imports Interfaces.Protection.SystemState
Imports Interfaces.Protection.LiftRam
Imports Support.SystemErrors
Imports StaticDataInterfaces
Imports Interfaces.Protection.LoadMoment
Imports MachineModel.Protection.Counterweight

Namespace MachineModel.Protection.MachineModel

    ''' <summary>
    ''' MachineModel.Update writes HookOn, which is read back through HookPoint.
    ''' </summary>
    Public Class SurrogateHook
        Implements Support.Protection.Arm.IHookPoint
        ''' <summary>
        ''' With no initializer, this field starts at the enum's zero value until something assigns
        ''' it, and HookPoint returns that value.
        ''' </summary>
        Public HookOn As SharedSystemTypes.EnumHookOn
        Public ReadOnly Property HookPoint As Support.SharedSystemTypes.EnumHookOn Implements Support.Protection.Arm.IHookPoint.HookPoint
            Get
                Return HookOn
            End Get
        End Property
    End Class


    ''' <summary>
    ''' This is a fixed error source that always reports no errors and empty text.
    ''' </summary>
    Public Class SurrogateSystemErrors
        Implements ISystemErrors.IRead
        Public ReadOnly Property ErrorPressure As Boolean Implements ISystemErrors.IRead.ErrorPressure
            Get
                Return False
            End Get
        End Property
        ''' <summary>
        ''' An empty string is returned rather than Nothing, so callers can test its length or
        ''' concatenate it without a null check.
        ''' </summary>
        Public ReadOnly Property ErrorsAndWarnings As String Implements ISystemErrors.IRead.ErrorsAndWarnings
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' The error source never signals anything, so code that branches on IsErrorDetected always
        ''' takes its no-error path.
        ''' </summary>
        Public ReadOnly Property IsErrorDetected As Boolean Implements ISystemErrors.IRead.IsErrorDetected
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property TopErrorOrWarning As String Implements ISystemErrors.IRead.TopErrorOrWarning
            Get
                Return ""
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Cant and grad are written directly. Pitch and roll change only in Execute, so they reflect
    ''' the inputs at the last Execute, not later writes.
    ''' </summary>
    Public Class SurrogateTurret
        Implements Support.Protection.Turret.ITurret
        Implements Support.Sensors.CantGrad.ICantGradAnglesValue
        ''' <summary>
        ''' This is the same SurrogateSlewAngle instance handed in by the constructor, so a value
        ''' written to its field becomes visible here at the next Execute without any further
        ''' wiring.
        ''' </summary>
        Private ReadOnly _slewAngle As SurrogateSlewAngle
        Private _cantAngle, _gradAngle, _pitch, _roll As Double
        ''' <summary>
        ''' All four angles start at zero, so Pitch and Roll read 0 until Execute runs for the first
        ''' time.
        ''' </summary>
        Sub New(slewAngle As SurrogateSlewAngle)
            _cantAngle = 0.0
            _gradAngle = 0.0
            _pitch = 0.0
            _roll = 0.0
            _slewAngle = slewAngle
        End Sub
        ''' <summary>
        ''' Writing goes through a separate write-only property, so the ICantGradAnglesValue side
        ''' stays read-only for its consumers.
        ''' </summary>
        Public WriteOnly Property WriteCantAngle As Double
            Set(value As Double)
                _cantAngle = value
            End Set
        End Property
        Public ReadOnly Property CantAngle As Double Implements Support.Sensors.CantGrad.ICantGradAnglesValue.CantAngle
            Get
                Return _cantAngle
            End Get
        End Property
        ''' <summary>
        ''' The slew is converted from degrees to radians. For example, a slew of 90 gives cos 0 and
        ''' sin 1.
        ''' </summary>
        Public Sub Execute() Implements Support.Protection.Turret.ITurret.Execute
            ' The angle is read once, so the cosine and sine below are both computed from the same
            ' slew value even if the field changes in between.
            Dim slewAngle As Double = _slewAngle.FilteredCalibratedAngle
            ' The factor PI/180 is about 0.017453. At a slew of 90 the cosine comes out near
            ' 6.1E-17 rather than exactly 0, so downstream values may carry tiny residues.
            Dim cosSA As Double = System.Math.Cos(slewAngle * (System.Math.PI / 180.0))
            Dim sinSA As Double = System.Math.Sin(slewAngle * (System.Math.PI / 180.0))
            ' The sine is negated before it is passed on, while cant and grad are read as they
            ' stand at this moment. Pitch and roll are assigned only through this call, so this is
            ' the one place their values change after construction.
            Support.Math.Imul(_pitch, _roll, cosSA, -sinSA, _gradAngle, _cantAngle)
        End Sub
        ''' <summary>
        ''' Each call builds a new empty list, so a caller that adds to the result does not affect
        ''' what later calls return.
        ''' </summary>
        Public Function GetErrors() As List(Of ErrorReport) Implements Support.Protection.Turret.ITurret.GetErrors
            Return New List(Of ErrorReport)
        End Function
        ''' <summary>
        ''' The turret itself supplies no corners. MachineModel takes its extremities from
        ''' TurretCorners instead.
        ''' </summary>
        Public ReadOnly Property GetCorners(slewAngle As Double) As HorizontalPoint() Implements Support.Protection.Turret.ITurret.GetCorners
            Get
                ' An empty array is returned rather than Nothing, so callers that loop over the
                ' corners simply do no iterations.
                Return {}
            End Get
        End Property
        Public ReadOnly Property GetRearCorners(slewAngle As Double) As HorizontalPoint() Implements Support.Protection.Turret.ITurret.GetRearCorners
            Get
                Return {}
            End Get
        End Property
        ''' <summary>
        ''' This is the counterpart of WriteCantAngle. A new value reaches Pitch and Roll only after
        ''' the next Execute.
        ''' </summary>
        Public WriteOnly Property WriteGradAngle As Double
            Set(value As Double)
                _gradAngle = value
            End Set
        End Property
        Public ReadOnly Property GradAngle As Double Implements Support.Sensors.CantGrad.ICantGradAnglesValue.GradAngle
            Get
                Return _gradAngle
            End Get
        End Property
        ''' <summary>
        ''' This holds the value computed by the most recent Execute and stays 0 before the first
        ''' one.
        ''' </summary>
        Public ReadOnly Property Pitch As Double Implements Support.Protection.Turret.ITurret.Pitch
            Get
                Return _pitch
            End Get
        End Property
        Public ReadOnly Property Roll As Double Implements Support.Protection.Turret.ITurret.Roll
            Get
                Return _roll
            End Get
        End Property
        ''' <summary>
        ''' The getter always returns 0 and the setter discards the value.
        ''' </summary>
        Public Property Sensor As SharedSystemTypes.TurretSensorMount Implements Support.Protection.Turret.ITurret.Sensor
            Get
                ' The literal 0 converts to the TurretSensorMount enum's zero value.
                Return 0
            End Get
            Set(value As SharedSystemTypes.TurretSensorMount)

            End Set
        End Property
        ''' <summary>
        ''' Any sensor type other than CantSensor returns the grad angle.
        ''' </summary>
        Public ReadOnly Property FilteredCalibratedAngle(cantGradSensor As Support.Protection.SystemTypes.ECantGradType) As Double Implements Support.Sensors.CantGrad.ICantGradAnglesValue.FilteredCalibratedAngle
            Get
                ' For example, with cant 2.5 and grad -1.0, passing CantSensor gives 2.5, and
                ' every other ECantGradType value gives -1.0.
                If cantGradSensor = Support.Protection.SystemTypes.ECantGradType.CantSensor Then
                    Return _cantAngle
                End If
                Return _gradAngle
            End Get
        End Property
        ''' <summary>
        ''' The side argument is ignored, so both sides read the same angles.
        ''' </summary>
        Public ReadOnly Property FilteredCalibratedAngle(cantGradSensor As Support.Protection.SystemTypes.ECantGradType, side As SharedSystemTypes.ESensorType) As Double Implements Support.Sensors.CantGrad.ICantGradAnglesValue.FilteredCalibratedAngle
            Get
                ' This overload uses the same selection as the one-argument overload, so both
                ' return identical numbers for the same sensor type.
                If cantGradSensor = Support.Protection.SystemTypes.ECantGradType.CantSensor Then
                    Return _cantAngle
                End If
                Return _gradAngle
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One public field is both written by MachineModel and returned as the filtered angle.
    ''' </summary>
    Public Class SurrogateSlewAngle
        Implements Support.Sensors.Slew.ISlewAngles
        ''' <summary>
        ''' The field is public so that a writer can set it directly, while readers through
        ''' ISlewAngles get only the read-only property. It starts at 0, which makes the turret's
        ''' first Execute use cos 1 and sin 0.
        ''' </summary>
        Public _FilteredCalibratedAngle As Double = 0
        Public ReadOnly Property FilteredCalibratedAngle As Double Implements Support.Sensors.Slew.ISlewAngles.FilteredCalibratedAngle
            Get
                Return _FilteredCalibratedAngle
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The counterweight starts retracted (CwtIn) until MachineModel.Update sets it.
    ''' </summary>
    Public Class SurrogateCounterWeight
        Implements Global.MachineModel.Protection.CounterWeight.ICounterWeightRead
        ''' <summary>
        ''' The planner data is queried on every CoGx read rather than copied here, so changes in
        ''' the underlying data show up without rebuilding this object.
        ''' </summary>
        Private ReadOnly _dataAccess As ICounterWeightDataAccess
        ''' <summary>
        ''' Only CwtOut is treated specially by the getters below; every other state behaves like
        ''' the standard counterweight.
        ''' </summary>
        Public Cwt As SharedSystemTypes.ECwtState = SharedSystemTypes.ECwtState.CwtIn
        Sub New(dataAccess As ICounterWeightDataAccess)
            _dataAccess = dataAccess
        End Sub
        ''' <summary>
        ''' For example, CwtOut maps to Ext, while CwtIn or any other state maps to Std.
        ''' </summary>
        Public ReadOnly Property AltData As Support.SharedSystemTypes.ECwt Implements Global.MachineModel.Protection.CounterWeight.ICounterWeightRead.AltData
            Get
                If Cwt = SharedSystemTypes.ECwtState.CwtOut Then
                    Return SharedSystemTypes.ECwt.Ext
                End If
                Return SharedSystemTypes.ECwt.Std
            End Get
        End Property
        Public Function GetErrors() As List(Of ErrorReport) Implements Global.MachineModel.Protection.CounterWeight.ICounterWeightRead.GetErrors
            Throw New NotImplementedException()
        End Function
        Public Function GetWarnings() As List(Of ErrorReport) Implements Global.MachineModel.Protection.CounterWeight.ICounterWeightRead.GetWarnings
            Throw New NotImplementedException()
        End Function
        ''' <summary>
        ''' The CoG comes from the extended or standard planner value, following Cwt.
        ''' </summary>
        Public ReadOnly Property CoGx As Double Implements Global.MachineModel.Protection.CounterWeight.ICounterWeightRead.CoGx
            Get
                ' A Cwt of CwtOut reads CounterWeightExtendedCoGx; every other state reads
                ' CounterWeightCoGx.
                If Cwt = SharedSystemTypes.ECwtState.CwtOut Then
                    Return _dataAccess.CounterWeightExtendedCoGx
                Else
                    Return _dataAccess.CounterWeightCoGx
                End If
            End Get
        End Property
        Public ReadOnly Property CwtState As Support.SharedSystemTypes.ECwtState Implements Global.MachineModel.Protection.CounterWeight.ICounterWeightRead.CwtState
            Get
                Return Cwt
            End Get
        End Property
        ''' <summary>
        ''' This is a constant, so consumers never see an error from this counterweight source.
        ''' </summary>
        Public ReadOnly Property HasError As Boolean Implements Global.MachineModel.Protection.CounterWeight.ICounterWeightRead.HasError
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>
    ''' MachineModel.Update writes these public fields, and consumers see them only through the
    ''' read-only interface.
    ''' </summary>
    Public Class SurrogateSystemState
        Implements ISystemState.IRead
        ''' <summary>
        ''' This stays Nothing until the LiftRam setter runs, and HydLoadMax depends on it.
        ''' </summary>
        Private _liftRam As ILiftRam
        ''' <summary>
        ''' Alt is kept separately from SurrogateCounterWeight.Cwt, so the two AltData values agree
        ''' only if whoever writes them keeps them in step.
        ''' </summary>
        Public Alt As Support.SharedSystemTypes.ECwt = SharedSystemTypes.ECwt.Std
        Public AltDipFitted As Boolean = False
        Public LockState As SharedSystemTypes.EnumAxleLockState = SharedSystemTypes.EnumAxleLockState.Unlocked
        Public InTandLift As Boolean = False
        Public IsLul As Boolean = False
        Public IsLoRail As Boolean = False
        ''' <summary>
        ''' Unlike the other flags, this one is private and is written only through
        ''' WriteCop0008Tandem.
        ''' </summary>
        Private _isCop0008TandemPaired As Boolean = False
        Public IsRoadMode As Boolean = False
        Public IsJibAttached As Boolean = False
        Public IsOneStabiliserLegDown As Boolean = False
        Public StabDuty As Boolean = False
        ''' <summary>
        ''' This must be set before HydLoadMax is read. MachineModelFactory sets it straight after
        ''' building the lift ram.
        ''' </summary>
        Public WriteOnly Property LiftRam As ILiftRam
            Set(value As ILiftRam)
                _liftRam = value
            End Set
        End Property
        Public ReadOnly Property AltData As Support.SharedSystemTypes.ECwt Implements ISystemState.IRead.AltData
            Get
                Return Alt
            End Get
        End Property
        Public ReadOnly Property AltDipperFitted As Boolean Implements ISystemState.IRead.AltDipperFitted
            Get
                Return AltDipFitted
            End Get
        End Property
        Public ReadOnly Property AxleLockState As SharedSystemTypes.EnumAxleLockState Implements ISystemState.IRead.AxleLockState
            Get
                Return LockState
            End Get
        End Property
        ''' <summary>
        ''' The value is fetched from the lift ram on each read rather than cached, so it always
        ''' reflects that object's current HydLoadMax.
        ''' </summary>
        Public ReadOnly Property HydLoadMax As Double Implements ISystemState.IRead.HydLoadMax
            Get
                Return _liftRam.HydLoadMax
            End Get
        End Property
        Public ReadOnly Property InTandemLift As Boolean Implements ISystemState.IRead.InTandemLift
            Get
                Return InTandLift
            End Get
        End Property
        ''' <summary>
        ''' Dig mode, error detection and override are constants here, so no field write can switch
        ''' them on.
        ''' </summary>
        Public ReadOnly Property IsDigMode As Boolean Implements ISystemState.IRead.IsDigMode
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property IsErrorDetected As Boolean Implements ISystemState.IRead.IsErrorDetected
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property IsLondonUnderground As Boolean Implements ISystemState.IRead.IsLondonUnderground
            Get
                Return IsLul
            End Get
        End Property
        Public ReadOnly Property IsLowRail As Boolean Implements ISystemState.IRead.IsLowRail
            Get
                Return IsLoRail
            End Get
        End Property
        ''' <summary>
        ''' This setter is the only way to change IsCop0008Tandem, and it has no effect on
        ''' IsTandemPaired or InTandemLift.
        ''' </summary>
        Public WriteOnly Property WriteCop0008Tandem As Boolean
            Set(value As Boolean)
                _isCop0008TandemPaired = value
            End Set
        End Property
        Public ReadOnly Property IsCop0008Tandem As Boolean Implements ISystemState.IRead.IsCop0008Tandem
            Get
                Return _isCop0008TandemPaired
            End Get
        End Property
        ''' <summary>
        ''' This is constant False, like IsDigMode.
        ''' </summary>
        Public ReadOnly Property IsOverride As Boolean Implements ISystemState.IRead.IsOverride
            Get
                Return False
            End Get
        End Property
        Public Function GetWarnings() As List(Of ErrorReport) Implements ISystemState.IRead.GetWarnings
            Throw New NotImplementedException()
        End Function
        Public ReadOnly Property IsRoad As Boolean Implements ISystemState.IRead.IsRoad
            Get
                Return IsRoadMode
            End Get
        End Property
        ''' <summary>
        ''' This is always False, independent of InTandLift and the Cop0008 flag.
        ''' </summary>
        Public ReadOnly Property IsTandemPaired As Boolean Implements ISystemState.IRead.IsTandemPaired
            Get
                Return False
            End Get
        End Property
        ''' <summary>
        ''' The interface name and the backing field name differ; writers set the field, and readers
        ''' see it under the interface name.
        ''' </summary>
        Public ReadOnly Property JibAttached As Boolean Implements ISystemState.IRead.JibAttached
            Get
                Return IsJibAttached
            End Get
        End Property
        Public ReadOnly Property OneStabiliserLegDown As Boolean Implements ISystemState.IRead.OneStabiliserLegDown
            Get
                Return IsOneStabiliserLegDown
            End Get
        End Property
        ''' <summary>
        ''' This returns StabDuty exactly as it was last written, and it starts False.
        ''' </summary>
        Public ReadOnly Property StabiliserDuty As Boolean Implements ISystemState.IRead.StabiliserDuty
            Get
                Return StabDuty
            End Get
        End Property
        ''' <summary>
        ''' The Z boom position always reports Recalc.
        ''' </summary>
        Public ReadOnly Property ZBoomPosition As Interfaces.Protection.Arm.IZBoomMode.EzBoomPosition Implements ISystemState.IRead.ZBoomPosition
            Get
                Return Interfaces.Protection.Arm.IZBoomMode.EzBoomPosition.Recalc
            End Get
        End Property
    End Class

End Namespace
