' Builds ground-plane centres of gravity for the crane body, for the load, and for the two
' together. It draws on static masses and offsets, live slew, turret and counterweight readings,
' and the arm and heights passed to Calculate. Calculate is the only method that updates the
' results. It gets the stub pin height relative to the road stub pin, then combines arm, turret
' and counterweight into one CoG that turns with the slew. It adds the base CoG, which is not
' slewed, and builds the load CoG from the hook position. Results stay in private fields until the
' next Calculate; IInject can overwrite some of them in between.
Imports StaticDataInterfaces
Imports Support

Namespace MachineModel.Protection.CoGs
    Public Class MachineLoadCoGCalculator
        Implements IMachineLoadCoGCalculator.IRead
        Implements IMachineLoadCoGCalculator.IExecute
        Implements IMachineLoadCoGCalculator.IInject

        Private ReadOnly _dataAccess As ICoGsDataAccess
        Private ReadOnly _slew As Support.Sensors.Slew.ISlewAngles

        Private ReadOnly _turret As Support.Protection.Turret.ITurret
        Private ReadOnly _cwt As Protection.CounterWeight.ICounterWeightRead

        Public ReadOnly Property CraneCog As CoG
            Get
                Return _craneCog
            End Get
        End Property
        ''' <summary>
        ''' Reachable only through IInject because it is Private, and Calculate replaces the value
        ''' on its next run.
        ''' </summary>
        Private WriteOnly Property CraneCogInject As CoG Implements IMachineLoadCoGCalculator.IInject.CraneCog
            Set(value As CoG)
                _craneCog = value
            End Set
        End Property

        Public ReadOnly Property CraneCoGr As Double
            Get
                Return _craneCoGr
            End Get
        End Property
        ''' <summary>
        ''' Unlike the other injected values, this one survives the next Calculate when the load
        ''' radius is 0 or less, because Calculate writes it only inside that check.
        ''' </summary>
        Private WriteOnly Property CraneCoGrInject As Double Implements IMachineLoadCoGCalculator.IInject.CraneCoGr
            Set(value As Double)
                _craneCoGr = value
            End Set
        End Property

        Public ReadOnly Property LoadCog As CoG
            Get
                Return _loadCog
            End Get
        End Property
        Private WriteOnly Property LoadCogInject As CoG Implements IMachineLoadCoGCalculator.IInject.LoadCog
            Set(value As CoG)
                _loadCog = value
            End Set
        End Property

        Public ReadOnly Property LoadCoGr As Double
            Get
                Return _loadCoGr
            End Get
        End Property
        Private WriteOnly Property LoadCoGrInject As Double Implements IMachineLoadCoGCalculator.IInject.LoadCoGr
            Set(value As Double)
                _loadCoGr = value
            End Set
        End Property

        Public ReadOnly Property CraneLoadCoG As CoG Implements IMachineLoadCoGCalculator.IRead.CraneLoadCoG
            Get
                Return _craneLoadCoG
            End Get
        End Property

        Public ReadOnly Property CraneLoadCoGr As Double Implements IMachineLoadCoGCalculator.IRead.CraneLoadCoGr
            Get
                Return _craneLoadCoGr
            End Get
        End Property

        ''' <summary>
        ''' Intermediate results of the last Calculate, kept as fields and not exposed by any
        ''' property.
        ''' </summary>
        Private _armCog As New CoG(0, 0, 0, 0)
        Private _armTurretCwtCoG As New CoG(0, 0, 0, 0)

        Public Sub New(dataAccess As ICoGsDataAccess,
                       slew As Support.Sensors.Slew.ISlewAngles,
                       turret As Support.Protection.Turret.ITurret,
                       cwt As Protection.CounterWeight.ICounterWeightRead)
            _dataAccess = dataAccess
            _slew = slew
            _turret = turret
            _cwt = cwt
        End Sub

        Public Sub Calculate(verticalArm As Interfaces.Protection.Arm.IVertical.ITest,
                             heights As Height.IHeights,
                             loadMass As Double) Implements IMachineLoadCoGCalculator.IExecute.Calculate
            ' Stub pin height for the current travel mode, made relative to the road stub pin, so
            ' it is 0 in road mode with no stabiliser leg down; turret and counterweight heights
            ' are raised by it.
            Dim stubPinHeight = heights.GetStubPinHeight() - _dataAccess.RoadStubPinYToOrigin

            _armCog = verticalArm.ArmCoGToCentre
            _armTurretCwtCoG = GetArmTurretCwtCoGProjectedToGroundPlane(_armCog, stubPinHeight)
            _craneCog = GetCraneCogProjectedToGroundPlane(heights.GetBaseCoGy(), _armTurretCwtCoG)
            _loadCog = GetLoadCoGProjectedToGroundPlane(loadMass, verticalArm.HookToSlewCentre)
            ' The combined CoG is taken after both parts are on the ground plane, so it reflects
            ' the same pitch, slew, cant and grade as its parts.
            _craneLoadCoG = _craneCog + _loadCog

            _loadCoGr = _loadCog.Radius
            ' With a load radius of 0 or less the division is skipped, and the crane radius and
            ' combined radius keep their previous values. Otherwise the combined radius is the
            ' mass-weighted mean of the load radius and crane radius: load radius 5 with mass 1000
            ' and crane radius 1 with mass 9000 give (5*1000 + 9000*1)/10000 = 1.4.
            If (_loadCoGr > 0) Then
                _craneCoGr = _craneCog * _loadCog / _loadCoGr
                _craneLoadCoGr = (_loadCoGr * loadMass + _craneCog.Mass * _craneCoGr) / (_craneCog.Mass + loadMass)
            End If
        End Sub

        Private Function GetArmTurretCwtCoGProjectedToGroundPlane(arm As CoG,
                                                                  stubPinHeightRelativeToRoadHeight As Double) As CoG
            ' Only the arm is rotated by the negated turret pitch; turret and counterweight CoGs
            ' are added as built, then the sum is turned by the filtered slew angle and projected
            ' with the turret cant and grade angles.
            Dim armTurretCwtCoG = arm.RotateVertically(-_turret.Pitch) + GetTurretCoG(stubPinHeightRelativeToRoadHeight) +
                                  GetCwtCog(stubPinHeightRelativeToRoadHeight)
            armTurretCwtCoG = armTurretCwtCoG.RotateHorizontally(_slew.FilteredCalibratedAngle)
            Return armTurretCwtCoG.ProjectToGroundPlane(_turret.CantAngle, _turret.GradAngle)
        End Function

        ''' <summary>
        ''' Results of the last Calculate; they start as zero-mass CoGs at the origin and zero
        ''' radii, which is what the properties report before the first run.
        ''' </summary>
        Private _craneCog As New CoG(0, 0, 0, 0)
        Private _craneCoGr As Double = 0
        Private _loadCog As New CoG(0, 0, 0, 0)
        Private _loadCoGr As Double = 0
        Private _craneLoadCoG As New CoG(0, 0, 0, 0)
        Private _craneLoadCoGr As Double = 0

        Private Function GetLoadCoGProjectedToGroundPlane(loadMass As Double, hookToSlewCentre As VerticalPoint) As CoG
            ' The load is a point mass at the hook position with 0 as the fourth argument, then
            ' goes through the same pitch, slew and projection steps as the arm.
            Dim loadCog As CoG = New CoG(loadMass, hookToSlewCentre.X, hookToSlewCentre.Y, 0)
            loadCog = loadCog.RotateVertically(-_turret.Pitch)
            loadCog = loadCog.RotateHorizontally(_slew.FilteredCalibratedAngle)
            Return loadCog.ProjectToGroundPlane(_turret.CantAngle, _turret.GradAngle)
        End Function

        Private Function GetCraneCogProjectedToGroundPlane(baseCogY As Double, armTurretCwt As CoG) As CoG
            ' The base CoG is projected with cant and grade but not rotated by the slew angle; the
            ' arm, turret and counterweight part is already projected, so it is added afterwards.
            Return GetCraneCoG(baseCogY).ProjectToGroundPlane(_turret.CantAngle, _turret.GradAngle) + armTurretCwt
        End Function

        Private Function GetCraneCoG(baseCogY As Double) As CoG
            Return New CoG(_dataAccess.ExcavatorBaseMass, _dataAccess.RoadBaseCoGx, baseCogY, 0)
        End Function


        Private Function GetCwtCog(stubPinHeight As Double) As CoG
            ' Counterweight x comes from the live counterweight reader while its mass and y are
            ' static, with y raised by the stub pin height.
            Return New CoG(_dataAccess.CounterWeightMass, _cwt.CoGx, _dataAccess.CounterWeightCoGy + stubPinHeight, 0)
        End Function

        Private Function GetTurretCoG(stubPinHeightRelativeToRoadHeight As Double) As CoG
            Dim turretCoG = New CoG(_dataAccess.ExcavatorBodyMass, _dataAccess.ExcavatorCoGx, _dataAccess.ExcavatorCoGy, 0) + GetLiftRamCoG()
            ' Body and lift rams are combined first, then only the combined y is raised by the
            ' stub pin height; mass and x are kept.
            turretCoG = New CoG(turretCoG.Mass, turretCoG.X, turretCoG.Y + stubPinHeightRelativeToRoadHeight, 0)
            Return turretCoG
        End Function

        Private Function GetLiftRamCoG() As CoG
            Dim liftRamCog = New CoG(0, 0, 0, 0)
            ' Configuration values of 4 or more give a zero-mass CoG. Below that, the mass is one
            ' ram's mass times the configuration value, and the ram CoG distance is added to the
            ' stub pin position using the fixed factors 0.5 on x and 0.866 on y.
            If (_dataAccess.LiftRamConfiguration < 4) Then
                liftRamCog = New CoG(_dataAccess.OneLiftRamMass * _dataAccess.LiftRamConfiguration,
                                     _dataAccess.StubPinXToOrigin + _dataAccess.LiftRamCoG * 0.5,
                                     _dataAccess.RoadStubPinYToOrigin + _dataAccess.LiftRamCoG * 0.866,
                                     0)
            End If
            Return liftRamCog
        End Function
    End Class
End Namespace
