' Models the machine from written values instead of live readings. It writes values into surrogate
' sensor, turret, hook, counterweight and system state objects, then runs the calculation chain
' that reads them back. Update copies a MachineConditions snapshot into those objects and must run
' before the solution methods, because they read flags it sets, such as jib attachment and lock
' state. CalculateMaxCapSolutionForBoomAngles drives the vertical excavator, lift ram, CoG
' calculator, max capacity and backward stability in that order.
' CalculateArmHeightSolutionForBoomAngles updates the turret before the arm geometry. The factory
' hands these same surrogate instances to the other components, so every write here is seen by
' them.
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Sensors.ExtensionsAndPressures
Imports TeldeVio.Sensors.BoomAngles
Imports TeldeVio.Protection.Turret
Imports TeldeVio.Utilities
Imports TeldeVio.Protection.Height
Imports IPlot = TeldeVio.Protection.Arm.IVertical.IPlot
Imports TeldeVio.Protection.SystemState
Imports TeldeVio.Protection.CoGs
Imports TeldeVio.Protection.MaxCapacity
Imports TeldeVio.Protection.LiftPlan
Imports TeldeVio.Protection.LiftRam

Namespace TeldeVio.Protection.MachineModel
Partial Public Class MachineModel
    ''' <summary>
    ''' Concrete surrogate types are held so this class can reach write members, such as
    ''' WriteCantAngle and the public slew field, that the read interfaces lack.
    ''' </summary>
    Private ReadOnly _boomAngle As SurrogateBoomAngle
    Private ReadOnly _extensionsAndPressures As SurrogateExtensionsAndPressures
    Private ReadOnly _slewAngle As SurrogateSlewAngle
    Private ReadOnly _turret As SurrogateTurret
    Private ReadOnly _hookPoint As SurrogateHook
    Private ReadOnly _heights As Heights
    Private ReadOnly _counterWeight As SurrogateCounterWeight
    Private ReadOnly _systemState As SurrogateSystemState
    Private ReadOnly _machineLoadCoGCalculator As MachineLoadCoGCalculator
    Private ReadOnly _maxCapacity As IMaxCapacity
    Private ReadOnly _backwardsStability As SurrogateBackwardsStability
    Private ReadOnly _liftRam As ILiftRam
    Private ReadOnly _plannerDataAccess As IPlannerDataAccess
    Private ReadOnly _turretCorners As TurretCorners
    Private ReadOnly _armUtilities As ArmUtilities
    Private ReadOnly _verticalExcavator As VerticalExcavator
    ''' <summary>
    ''' Public result of the last CalculateMaxCapSolutionForBoomAngles call; it holds its default
    ''' until that method runs.
    ''' </summary>
    Public MaxCapacityResult As IMaxCapacity.CapacityResult
    ''' <summary>
    ''' Turret extents filled by ComputeExtremitiesTurret; both are 0 until it runs.
    ''' </summary>
    Private _leftest As Double
    Private _rightest As Double

    Public Sub New(ByVal boomAngle As SurrogateBoomAngle,
                   ByVal extensionsAndPressures As SurrogateExtensionsAndPressures,
                   ByVal turret As SurrogateTurret,
                   ByVal hookPoint As SurrogateHook,
                   ByVal systemState As SurrogateSystemState,
                   ByVal heights As Heights,
                   ByVal slewAngle As SurrogateSlewAngle,
                   ByVal counterWeight As SurrogateCounterWeight,
                   ByVal verticalExcavator As VerticalExcavator,
                   ByVal backwardsStability As SurrogateBackwardsStability,
                   ByVal machineLoadCoGCalculator As MachineLoadCoGCalculator,
                   ByVal maxCapacity As IMaxCapacity,
                   ByVal liftRam As ILiftRam,
                   ByVal plannerDataAccess As IPlannerDataAccess)

        _boomAngle = boomAngle
        _extensionsAndPressures = extensionsAndPressures
        _turret = turret
        _hookPoint = hookPoint
        _systemState = systemState
        _heights = heights
        _slewAngle = slewAngle
        _counterWeight = counterWeight
        _verticalExcavator = verticalExcavator
        _machineLoadCoGCalculator = machineLoadCoGCalculator
        _maxCapacity = maxCapacity
        _backwardsStability = backwardsStability
        _liftRam = liftRam
        _plannerDataAccess = plannerDataAccess
        ' Built here rather than injected, from planner data and the same counterweight instance
        ' that Update writes.
        _turretCorners = New TurretCorners(_plannerDataAccess, _counterWeight)
        ' The surrogate setter discards this value and its getter always reports Turret.
        _turret.Sensor = SharedSystemTypes.TurretSensorMount.Turret
        _armUtilities = New ArmUtilities(verticalExcavator, extensionsAndPressures, plannerDataAccess)
    End Sub

    Public ReadOnly Property ArmUtilities() As ArmUtilities
        Get
            Return _armUtilities
        End Get
    End Property

    Public ReadOnly Property Heights() As Heights
        Get
            Return _heights
        End Get
    End Property

    Public Function GetSystemState() As TeldeVio.Protection.SystemState.ISystemState.IRead
        Return _systemState
    End Function

    Public Function GetHook() As IHookPoint
        Return _hookPoint
    End Function

    'machine model conditions passed in
    Public Sub Update(ByVal conditions As MachineConditions)
        ' Road, counterweight and stabiliser flags are written before cant and grad, which are
        ' chosen from the system state's road flag.
        GetRoadRailLulCondition(conditions)
        GetCwtCondition(conditions)
        GetStabiliserCondition(conditions)
        GetCantGradCondition(conditions)

        _systemState.LockState = conditions.AxleLockState
        GetAltDipperCondition(conditions)
        _systemState.InTandLift = conditions.IsTandem
        ' Clears the AltDipJib angle so no angle from an earlier solve carries into the new
        ' configuration until SetBoomAngles writes it again.
        _boomAngle.FilteredCalibratedAngle(SharedSystemTypes.EBooms.AltDipJib) = 0
        GetExtensionConditon(conditions.ExtChecked, conditions.ExtnPos)
        _hookPoint.HookOn = conditions.HookPoint
        ' With a jib, _verticalExcavator.AltDipperFitted is left untouched and keeps whatever the
        ' last no-jib update set.
        If conditions.HasJib Then
            SetJibCondition()
        Else
            SetNoJibCondition(conditions)
        End If
        ' The hook config option comes from planner data on every update, not from the conditions.
        _verticalExcavator.HookConfigOption = _plannerDataAccess.HookConfigOption
    End Sub

    Public Function GetVerticalArmPlot() As IPlot
        Return _verticalExcavator
    End Function

    Private Sub SetNoJibCondition(ByVal conditions As MachineConditions)
        _verticalExcavator.AltDipperFitted = Not (conditions.HasStandardDipper)
        _verticalExcavator.JibAttached = False
        _systemState.IsJibAttached = False
    End Sub

    Private Sub SetJibCondition()
        _verticalExcavator.JibAttached = True
        _systemState.IsJibAttached = True
    End Sub

    Private Sub GetExtensionConditon(ByVal extChecked As Boolean, ByVal extnPos As Double)
        'Set external Extensions to zero
        _extensionsAndPressures.ExtensionOrPressure(SystemTypes.EAnalogInputChannels.Dipper) = 0
        _extensionsAndPressures.ExtensionOrPressure(SystemTypes.EAnalogInputChannels.Jib) = 0
        If extChecked Then
            If _plannerDataAccess.ExtensionOpt = SharedSystemTypes.EExtensionOpt.Jib Then
                _extensionsAndPressures.ExtensionOrPressure(SystemTypes.EAnalogInputChannels.Jib) = extnPos
            ElseIf _plannerDataAccess.ExtensionOpt = SharedSystemTypes.EExtensionOpt.Dipper Then
                _extensionsAndPressures.ExtensionOrPressure(SystemTypes.EAnalogInputChannels.Dipper) = extnPos
            End If
        End If
    End Sub

    Private Sub GetAltDipperCondition(ByVal conditions As MachineConditions)
        If conditions.HasStandardDipper Then
            _systemState.AltDipFitted = False
        Else
            _systemState.AltDipFitted = True
        End If
    End Sub

    Private Sub GetCantGradCondition(ByVal conditions As MachineConditions)
        ' Road mode replaces the requested cant and grad with 0.
        If _systemState.IsRoad Then
            'In Road mode so set Cant & Grad to Zero
            _turret.WriteCantAngle = 0
            _turret.WriteGradAngle = 0
        Else
            _turret.WriteCantAngle = conditions.CantDegrees
            _turret.WriteGradAngle = conditions.GradDegrees
        End If
    End Sub

    Private Sub GetStabiliserCondition(ByVal conditions As MachineConditions)
        _systemState.StabDuty = conditions.IsStabiliser
        ' Cleared first so an earlier stabiliser duty never leaves the leg flag set.
        _systemState.IsOneStabiliserLegDown = False
        If conditions.IsStabiliser Then
            'Set stabiliser Down
            _systemState.IsOneStabiliserLegDown = True
        End If
    End Sub

    Private Sub GetRoadRailLulCondition(ByVal conditions As MachineConditions)
        _systemState.IsRoadMode = conditions.IsRoad
        _systemState.IsLul = conditions.IsLul
    End Sub

    Private Sub GetCwtCondition(ByVal conditions As MachineConditions)
        ' The counterweight surrogate and the system state are set together, so AltData and CoGx
        ' from SurrogateCounterWeight agree with _systemState.Alt.
        If conditions.IsCwtOut Then
            _counterWeight.Cwt = SharedSystemTypes.ECwtState.Extended
            _systemState.Alt = SharedSystemTypes.ECwt.WithCwt
        Else
            _counterWeight.Cwt = SharedSystemTypes.ECwtState.Retracted
            _systemState.Alt = SharedSystemTypes.ECwt.NoCwt
        End If
        _systemState.IsLoRail = conditions.IsLoRail
    End Sub

    Private Function CalcCapacity(ByVal maxCapacity As IMaxCapacity) As IMaxCapacity.CapacityResult
        ' Uses the hook's horizontal distance from the slew centre as left by the last
        ' _verticalExcavator.Execute, so it must follow that call.
        Return maxCapacity.Calculate(True, _systemState.AxleLockState, _verticalExcavator.HookToSlewCentre.X, False)
    End Function

    Public Function CalculateMaxCapSolutionForBoomAngles(ByVal boomAngles() As Double) As TeldeVio.Protection.BackStability.IBackwardsStability.BackStabilityResult
        ' Order matters. The angles feed the arm geometry, the lift ram reads the arm, the CoG
        ' calculation uses the arm and heights, capacity uses the CoGs, and stability is evaluated
        ' last. The turret is not executed here, so pitch and roll are those left by the last
        ' turret Execute.
        SetBoomAngles(boomAngles)
        _verticalExcavator.Execute()
        ' Execute is on the IExecute sub-interface, hence the cast. DirectCast throws
        ' InvalidCastException if the injected lift ram does not implement it.
        DirectCast(_liftRam, ILiftRam.IExecute).Execute()
        _machineLoadCoGCalculator.Calculate(_verticalExcavator, _heights, 0)
        MaxCapacityResult = CalcCapacity(_maxCapacity)
        Return _backwardsStability.IsBackwardslyUnstable(_systemState.LockState)
    End Function

    Public Sub CalculateArmHeightSolutionForBoomAngles(ByVal boomAngles() As Double, Optional ByVal slew As Double = 0D, Optional ByVal cant As Double = 0D, Optional ByVal grad As Double = 0D)
        ' Cant, grad and slew are written before _turret.Execute because Execute reads them. The
        ' arm geometry runs afterwards so it sees the updated turret.
        SetCantSensor(cant)
        SetGradSensor(grad)
        SetSlewSensor(slew)
        _turret.Execute()

        SetBoomAngles(boomAngles)
        _verticalExcavator.Execute()

    End Sub

    ''' <summary>
    ''' Expects at least three angles: stub, fore, then dipper or alt dipper depending on the fitted
    ''' flag. A fourth angle goes to AltDipJib only when a jib is attached. With both alt dipper and
    ''' jib, the fourth angle overwrites the third in that slot. Fewer than three angles throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub SetBoomAngles(ByVal boomAngles() As Double)
        SetBoomAngle(SharedSystemTypes.EBooms.Stub, boomAngles(0))
        SetBoomAngle(SharedSystemTypes.EBooms.Fore, boomAngles(1))
        If _systemState.AltDipperFitted Then
            SetBoomAngle(SharedSystemTypes.EBooms.AltDipJib, boomAngles(2))
        Else
            SetBoomAngle(SharedSystemTypes.EBooms.Dipper, boomAngles(2))
        End If

        ' And evaluates both sides, but index 3 is read only inside the If, after Length has been
        ' checked.
        If (boomAngles.Length >= 4) And _systemState.IsJibAttached Then
            SetBoomAngle(SharedSystemTypes.EBooms.AltDipJib, boomAngles(3))
        End If
    End Sub

    Public Function GetStubPin(ByVal pitch As Double) As VerticalPoint
        ' Builds the stub pin from its planner X and the height model, then rotates it by the
        ' given pitch.
        Return New VerticalPoint(_plannerDataAccess.StubPinXToOrigin, _heights.GetStubPinHeight()).RotateVertically(pitch)
    End Function

    Public Function HighestTarget() As Double
        Return _verticalExcavator.Highest
    End Function

    Public Function EndArmToSlewCentreCurrent() As Double
        Return _verticalExcavator.EndArmToSlewCentreCurrent
    End Function

    Public Function DipperHeight() As Double
        Return _verticalExcavator.ActualEndPoint(SharedSystemTypes.EBooms.Dipper).Y
    End Function

    Public Function HookToSlewCentre() As VerticalPoint
        Return _verticalExcavator.HookToSlewCentre
    End Function

    Public Function HookPoint() As SharedSystemTypes.EnumHookOn
        Return _hookPoint.HookPoint
    End Function

    Public Function AltDipperFitted() As Boolean
        Return _systemState.AltDipperFitted
    End Function

    Public Function HasForeboom() As Boolean
        Return _verticalExcavator.HasForeBoom
    End Function

    Public Function JibAttached() As Boolean
        Return _systemState.JibAttached
    End Function

    Public Function GetCounterWeightReadCoGx() As Double
        Return _counterWeight.CoGx
    End Function

    Public Function GetDipperExtension() As Integer
        ' CInt rounds to the nearest integer with ties to even, so 12.5 becomes 12 and 13.5
        ' becomes 14.
        Return CInt(_extensionsAndPressures.ExtensionOrPressure(SystemTypes.EAnalogInputChannels.Dipper))
    End Function

    Public Function GetJibExtension() As Integer
        Return CInt(_extensionsAndPressures.ExtensionOrPressure(SystemTypes.EAnalogInputChannels.Jib))
    End Function

    Public Function GetExtensionLength() As Integer
        ' Update writes extnPos to one channel at most, so this returns that value. A negative
        ' extnPos yields 0 here because the other channel is 0.
        Return System.Math.Max(GetDipperExtension(), GetJibExtension())
    End Function

    Private Sub SetBoomAngle(ByVal boomSensor As SharedSystemTypes.EBooms, ByVal angleDegrees As Double)
        _boomAngle.FilteredCalibratedAngle(boomSensor) = angleDegrees
    End Sub

    Public Function GetBoomAngle(ByVal boomSensor As SharedSystemTypes.EBooms) As Double
        Return _boomAngle.FilteredCalibratedAngle(boomSensor)
    End Function

    Public Sub SetCantSensor(ByVal angleDegrees As Double)
        _turret.WriteCantAngle = angleDegrees
    End Sub

    Public Function GetCantSensor() As Double
        Return _turret.CantAngle
    End Function

    Public Sub SetGradSensor(ByVal angleDegrees As Double)
        _turret.WriteGradAngle = angleDegrees
    End Sub

    Public Function GetGradSensor() As Double
        Return _turret.GradAngle
    End Function

    Public Sub SetSlewSensor(ByVal angleDegrees As Double)
        _slewAngle._FilteredCalibratedAngle = angleDegrees
    End Sub

    Public Function GetSlewSensor() As Double
        Return _slewAngle._FilteredCalibratedAngle
    End Function

    Public Function GetTurretPitch() As Double
        Return _turret.Pitch
    End Function

    Public Function GetTurret() As ITurret
        Return _turret
    End Function

    Public Sub TurretExecute()
        _turret.Execute()
    End Sub

    Public ReadOnly Property Leftest As Double
        Get
            Return _leftest
        End Get
    End Property

    Public ReadOnly Property Rightest As Double
        Get
            Return _rightest
        End Get
    End Property

    Public Sub ComputeExtremitiesTurret()
        ' Both extents are reset so a slew position with no corner on one side reports 0 for that
        ' side.
        _rightest = 0
        _leftest = 0
        GetLeftestTurret()
        GeRightestTurret()
    End Sub

    Private Sub GetLeftestTurret()
        For Each corner As HorizontalPoint In GetTurretCorners()
            ' _leftest becomes the largest magnitude among negative Z values and _rightest the
            ' largest positive Z. Example: Z values of -1.2, -0.8 and 0.9 give Leftest 1.2 and
            ' Rightest 0.9.
            If corner.Z < 0 And System.Math.Abs(corner.Z) > _leftest Then
                _leftest = System.Math.Abs(corner.Z)
            End If
        Next
    End Sub

    Private Sub GeRightestTurret()
        For Each corner As HorizontalPoint In GetTurretCorners()
            If corner.Z > 0 And corner.Z > _rightest Then
                _rightest = corner.Z
            End If
        Next
    End Sub

    Private Function GetTurretCorners() As IEnumerable(Of HorizontalPoint)
        ' Corners are regenerated for the current slew angle on each call, so the two scans see
        ' the same set only while the slew is unchanged.
        Return _turretCorners(_slewAngle.FilteredCalibratedAngle)
    End Function

End Class
End Namespace
