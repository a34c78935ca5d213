' Answers IBackStabilityExecute queries by choosing a back-stability data set for the alternate
' flag and axle lock state, then passing it to one AngleBackStability built from the sensor
' inputs. The data set is looked up again on each read, so every query uses the current
' configuration.
Imports MachineModel.Interfaces.Protection
Imports MachineModel.Interfaces.Protection.Arm
Imports MachineModel.Interfaces.Protection.LiftRam
Imports StaticDataInterfaces
Imports Support
Imports Support.Sensors.CantGrad
Imports Support.Protection
Imports Support.Sensors.BoomAngles
Imports Support.Protection.SystemTypes
Imports Support.SharedSystemTypes
Imports Support.Sensors.Slew
Imports Support.Sensors

Namespace MachineModel.Protection.BackStability
    Public Class BackStabilities
        Implements IBackStabilityExecute

        Private ReadOnly _dataAccess As IBackStabilityDataAccess
        Private ReadOnly _angleBackStability As AngleBackStability

        Public Sub New(dataAccess As IBackStabilityDataAccess, verticalArm As IVertical.ITest,
                       boomAngles As IBoomAngleCurrent, liftRam As ILiftRam, slewAngles As Slew.ISlewAngles,
                       cantGradAngles As ICantGradAnglesValue)
            _dataAccess = dataAccess
            ' One evaluator is created here and shared by every lock state, because the data set
            ' is passed in on each call.
            _angleBackStability = New AngleBackStability(verticalArm, boomAngles, liftRam, slewAngles, cantGradAngles)
        End Sub

#Region "IBackStabilityExecute Interface"
        ''' <summary>
        ''' Not bound to the interface; it only returns the chosen data set's ForeMLimit.
        ''' </summary>
        Public ReadOnly Property ForeMLimit(isAlt As Boolean, lockState As EnumAxleLockState) As Integer
            Get
                Return _dataAccess.BackStabilities(isAlt, lockState).ForeMLimit
            End Get
        End Property
        Public ReadOnly Property StabilityState(isAlt As Boolean, lockState As EnumAxleLockState) As EStablityState Implements IBackStabilityExecute.StabilityState
            Get
                ' Stable comes back at once when that set's SlewPlus equals SlewMinus.
                Return _angleBackStability.StabilityState(_dataAccess.BackStabilities(isAlt, lockState))
            End Get
        End Property
        Public ReadOnly Property MaxStubAngle(isAlt As Boolean, lockState As EnumAxleLockState, hookHeight As Double) _
            As Double? Implements IBackStabilityExecute.MaxStubAngle
            Get
                ' Nothing means the slew or hook height is outside the set's zone, so no stub
                ' limit applies.
                Return _angleBackStability.MaxStubAngle(hookHeight, _dataAccess.BackStabilities(isAlt, lockState))
            End Get
        End Property
#End Region

    End Class
End Namespace
