Option Explicit On
Option Strict On

Imports TeldeVio.Utilities
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection

Namespace TeldeVio.Protection.CoGs

''' <summary>
''' Combines the crane and load CoGs on the ground plane, taking slew, pitch, cant and gradient into
''' account.
''' </summary>
Public Class MachineLoadCoGCalculator
   Implements IMachineLoadCoGCalculator.IRead, IMachineLoadCoGCalculator.IExecute, IMachineLoadCoGCalculator.IInject

    Private ReadOnly _dataAccess As ICoGsDataAccess
    Private ReadOnly _slew As Sensors.Slew.ISlewAngles
    Private ReadOnly _turret As Turret.ITurret
    Private ReadOnly _cwt As CounterWeight.ICounterWeightRead

    Private _craneCog As CoG
    Private _craneCoGr As Double
    Private _loadCog As CoG
    Private _loadCoGr As Double
    Private _craneLoadCoG As CoG
    Private _craneLoadCoGr As Double

    Private _armCog As CoG
    Private _armTurretCwtCoG As CoG

    Public Sub New(ByVal dataAccess As ICoGsDataAccess, ByVal slew As Sensors.Slew.ISlewAngles, ByVal turret As Turret.ITurret, ByVal cwt As CounterWeight.ICounterWeightRead)
        _dataAccess = dataAccess
        _slew = slew
        _turret = turret
        _cwt = cwt
    End Sub

    ''' <summary>
    ''' Values injected through IInject are overwritten by the next Calculate, except the radii
    ''' noted there.
    ''' </summary>
    Public Property CraneCog As CoG Implements IMachineLoadCoGCalculator.IInject.CraneCog, IMachineLoadCoGCalculator.IRead.CraneCog
        Get
            Return _craneCog
        End Get
        Set(value As CoG)
            _craneCog = value
        End Set
    End Property

    Public Property CraneCoGr As Double Implements IMachineLoadCoGCalculator.IInject.CraneCoGr, IMachineLoadCoGCalculator.IRead.CraneCoGr
        Get
            Return _craneCoGr
        End Get
        Set(value As Double)
            _craneCoGr = value
        End Set
    End Property

    Public Property LoadCog As CoG Implements IMachineLoadCoGCalculator.IInject.LoadCog, IMachineLoadCoGCalculator.IRead.LoadCog
        Get
            Return _loadCog
        End Get
        Set(value As CoG)
            _loadCog = value
        End Set
    End Property

    Public Property LoadCoGr As Double Implements IMachineLoadCoGCalculator.IInject.LoadCoGr, IMachineLoadCoGCalculator.IRead.LoadCoGr
        Get
            Return _loadCoGr
        End Get
        Set(value As Double)
            _loadCoGr = value
        End Set
    End Property

    Public Property CraneLoadCoG As CoG Implements IMachineLoadCoGCalculator.IInject.CraneLoadCoG
        Get
            Return _craneLoadCoG
        End Get
        Set(value As CoG)
            _craneLoadCoG = value
        End Set
    End Property

    Public Property CraneLoadCoGr As Double Implements IMachineLoadCoGCalculator.IInject.CraneLoadCoGr
        Get
            Return _craneLoadCoGr
        End Get
        Set(value As Double)
            _craneLoadCoGr = value
        End Set
    End Property

    Public ReadOnly Property ArmCog As CoG Implements IMachineLoadCoGCalculator.IRead.ArmCog
        Get
            Return _armCog
        End Get
    End Property

    Public ReadOnly Property ArmTurretCwtCoG As CoG Implements IMachineLoadCoGCalculator.IRead.ArmTurretCwtCoG
        Get
            Return _armTurretCwtCoG
        End Get
    End Property
     
    Public Sub Calculate(ByVal verticalArm As IVertical.ITest, ByVal heights As Height.IHeights, ByVal loadMass As Double) Implements IMachineLoadCoGCalculator.IExecute.Calculate
        Dim stubPinHeight As Double
        ' Offset from the road stub pin height; it is 0 on road, so turret and counterweight CoG
        ' heights are stored for road. E.g. rail pin 2300, road 1800 → raised 500.
        stubPinHeight = heights.GetStubPinHeight - _dataAccess.RoadStubPinYToOrigin

        _armCog = verticalArm.ArmCoGToCentre
        _armTurretCwtCoG = GetArmTurretCwtCoGProjectedToGroundPlane(_armCog, stubPinHeight)

        ' The base CoG is projected without slew, since only the arm, turret and counterweight
        ' turn.
        _craneCog = GetCraneCogProjectedToGroundPlane(heights.GetBaseCoGy, _armTurretCwtCoG)
        _loadCog = GetLoadCoGProjectedToGroundPlane(loadMass, verticalArm.HookToSlewCentre)
        _craneLoadCoG = _craneCog + _loadCog
        _loadCoGr = _loadCog.Radius
        ' With a zero load radius (no load, or hook over the centre) CraneCoGr and CraneLoadCoGr
        ' keep their previous values.
        If _loadCoGr > 0.0 Then
            _craneCoGr = (_craneCog * _loadCog / _loadCoGr)
            ' Mass-weighted radius. E.g. load 2000 at 5000, crane 20000 at −500: (10,000,000 −
            ' 10,000,000) / 22000 = 0. Crane mass plus load mass must not be 0.
            _craneLoadCoGr = (_loadCoGr * loadMass + _craneCog.Mass * _craneCoGr) / (_craneCog.Mass + loadMass)
        End If
    End Sub


    Private Function GetArmTurretCwtCoGProjectedToGroundPlane(ByVal arm As CoG, ByVal stubPinHeight As Double) As CoG
        ' Pitch is negated to bring turret-frame CoGs into the base frame before slewing and
        ' projecting.
        Return (arm.RotateVertically(-_turret.Pitch) + GetTurretCoG(stubPinHeight) + GetCwtCog(stubPinHeight)).RotateHorizontally(_slew.FilteredCalibratedAngle).ProjectToGroundPlane(_turret.CantAngle, _turret.GradAngle)
    End Function

    Private Function GetLoadCoGProjectedToGroundPlane(ByVal loadMass As Double, ByVal hookToSlewCentre As VerticalPoint) As CoG
        Return New CoG(loadMass, hookToSlewCentre.X, hookToSlewCentre.Y, 0).RotateVertically(-_turret.Pitch).RotateHorizontally(_slew.FilteredCalibratedAngle).ProjectToGroundPlane(_turret.CantAngle, _turret.GradAngle)

    End Function

    Private Function GetCraneCogProjectedToGroundPlane(ByVal baseCogY As Double, ByVal armTurretCwt As CoG) As CoG
        Return GetCraneCoG(baseCogY).ProjectToGroundPlane(_turret.CantAngle, _turret.GradAngle) + armTurretCwt

    End Function

    Private Function GetCraneCoG(ByVal baseCogY As Double) As CoG
        Return New CoG(_dataAccess.ExcavatorBaseMass, _dataAccess.RoadBaseCoGx, baseCogY, 0)

    End Function

    Private Function GetCwtCog(ByVal stubPinHeight As Double) As CoG

        ' X comes from the counterweight reading, while mass and height come from configuration.
        Return New CoG(_dataAccess.CounterWeightMass, _cwt.CoGx, _dataAccess.CounterWeightCoGy + stubPinHeight, 0)
     
    End Function

    Private Function GetTurretCoG(ByVal stubPinHeight As Double) As CoG
        Return New CoG(_dataAccess.ConsolidatedExcavatorBodyMass, _dataAccess.ConsolidatedExcavatorCoGx, _dataAccess.ConsolidatedExcavatorCoGy + stubPinHeight, 0)
 
    End Function

End Class

End Namespace
