' Drives a model of the machine from supplied conditions and trial boom angles, so that capacity,
' stability and arm heights can be evaluated for a planned configuration. Update copies one
' MachineConditions record into the system state, counterweight, turret, hook, extension and
' arm-geometry objects. The calculation methods then write sensor angles, run the turret and arm
' geometry in a fixed order, and read the results back. Every collaborator comes in through the
' constructor and is shared with the other calculators, so any write here is seen by the capacity,
' lift-ram and back-stability code. Update should run before either solution method, since both
' read the state it writes.
Imports System.Runtime.InteropServices
Imports Interfaces.Protection.CW
Imports Interfaces.Protection.CounterWeight
Imports Interfaces.Protection.Arm
Imports MachineModel.Protection.Arm
Imports Interfaces.Protection.SystemState
Imports Interfaces.Protection.LiftRam
Imports MachineModel.Protection.CoGs
Imports MachineModel.Protection.MaxCapacity
Imports MachineModel.Protection.RigidArm
Imports Interfaces.Protection.Turret
Imports Interfaces.Protection.BoomAngles
Imports MachineModel.Protection.Height
Imports Interfaces.Protection.SensorsAndSafety
Imports Interfaces.Protection.PivotPositions
Imports MachineModel.Protection.BackStability
Imports Interfaces.Protection.BackStability
Imports Interfaces.Protection.StubAngle
Imports Support.Protection.BackStability
Imports StaticDataInterfaces
Imports MachineModel.Protection.Turret
Imports Support.Protection.SystemTypes
Imports Support
Imports Interfaces.Protection.ErrorsAndWarnings
Imports Support.Protection.Arm
Imports Interfaces.Protection.LoadMoment

Namespace MachineModel.Protection.MachineModel

    Partial Public Class MachineModel
        Private ReadOnly _extensionsAndPressures As SurrogateExtensionsAndPressures
        Private ReadOnly _slewAngle As SurrogateSlewAngle
        Private ReadOnly _turret As SurrogateTurret
        Private ReadOnly _hookPoint As SurrogateHook
        Private ReadOnly _heights As Protection.Height.Heights
        Private ReadOnly _counterWeight As SurrogateCounterWeight
        Private ReadOnly _systemState As SurrogateSystemState
        Private ReadOnly _machineLoadCoGCalculator As MachineLoadCoGCalculator
        Private ReadOnly _maxCapacity As IMaxCapacity
        Private ReadOnly _backwardsStability As SurrogateBackwardsStability
        Private ReadOnly _liftRam As ILiftRam
        Private ReadOnly _plannerDataAccess As IPlannerDataAccess
        Private ReadOnly _turretCorners As TurretCorners
        Private ReadOnly _armUtilities As ArmUtilities
        Public MaxCapacityResult As Protection.MaxCapacity.IMaxCapacity.CapacityResult
        ''' <summary>
        ''' Stores the shared collaborators and builds the two helpers this model owns. The turret
        ''' corner table is built from planner data and the counterweight. The arm utilities are
        ''' built over the same excavator and extension objects that Update writes.
        ''' </summary>
        Sub New(boomAngle As SurrogateBoomAngle, extensionsAndPressures As SurrogateExtensionsAndPressures, turret As SurrogateTurret, hookPoint As SurrogateHook, systemState As SurrogateSystemState, heights As Heights, slewAngle As SurrogateSlewAngle, counterWeight As SurrogateCounterWeight, verticalExcavator As VerticalExcavator, backwardsStability As SurrogateBackwardsStability, machineLoadCoGCalculator As MachineLoadCoGCalculator, maxCapacity As IMaxCapacity, liftRam As ILiftRam, plannerDataAccess As IPlannerDataAccess)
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
            _turretCorners = New TurretCorners(_plannerDataAccess, _counterWeight)
            _turret.Sensor = 0
            _armUtilities = New ArmUtilities(verticalExcavator, _extensionsAndPressures, _plannerDataAccess)
        End Sub
        Public ReadOnly Property ArmUtilities As ArmUtilities
            Get
                Return _armUtilities
            End Get
        End Property
        Public ReadOnly Property Heights As Heights
            Get
                Return _heights
            End Get
        End Property
        Public Function GetSystemState() As ISystemState.IRead
            Return _systemState
        End Function
        Public Function GetHook() As Support.Protection.Arm.IHookPoint
            Return _hookPoint
        End Function
        ''' <summary>
        ''' The steps run in this order because later ones read what earlier ones wrote. Road mode
        ''' is written before the cant and grade step reads the system state's road flag. The
        ''' knuckle angle and both extensions are reset to zero on every call, so values from a
        ''' previous configuration cannot carry over.
        ''' </summary>
        Public Sub Update(conditions As MachineConditions)

            GetRoadRailLulCondition(conditions)
            GetCwtCondition(conditions)
            GetStabiliserCondition(conditions)
            GetCantGradCondition(conditions)
            _systemState.LockState = conditions.AxleLockState
            GetAltDipperCondition(conditions)
            _systemState.InTandLift = conditions.IsTandem
            _systemState.WriteCop0008Tandem = conditions.IsCop0008TandemPaired
            ' Zeroed on every update. SetBoomAngles writes it again only when an alternate dipper
            ' or a jib is fitted, so with neither it stays 0.
            _boomAngle.FilteredCalibratedAngle(EBooms.Knuckle) = 0
            GetExtensionConditon(conditions.ExtChecked, conditions.ExtnPos)
            _hookPoint.HookOn = conditions.HookPoint
            ' Only the no-jib path writes the excavator's alternate dipper flag, so with a jib
            ' that flag keeps the value from the previous Update.
            If conditions.HasJib Then
                SetJibCondition()
            Else
                SetNoJibCondition(conditions)
            End If
            _verticalExcavator.HookConfigOption = _plannerDataAccess.HookConfigOption
        End Sub
        Public Function GetVerticalArmPlot() As Interfaces.Protection.Arm.IVertical.IPlot
            Return _verticalExcavator
        End Function
        Private Sub SetNoJibCondition(conditions As MachineConditions)
            _verticalExcavator.AltDipperFitted = Not conditions.HasStandardDipper
            _verticalExcavator.JibAttached = False
            _systemState.IsJibAttached = False
        End Sub
        Private Sub SetJibCondition()
            _verticalExcavator.JibAttached = True
            _systemState.IsJibAttached = True
        End Sub
        ''' <summary>
        ''' Clears both extension slots, then fills at most one of them from extnPos. Slot 2 is used
        ''' for the jib option and slot 1 for the arm option; neither is filled for any other option
        ''' or when extChecked is False. Example: extChecked True, option JIB and extnPos 1500 give
        ''' slot 1 = 0 and slot 2 = 1500, and GetExtensionLength then returns 1500.
        ''' </summary>
        Private Sub GetExtensionConditon(extChecked As Boolean, extnPos As Double)
            _extensionsAndPressures.ExtensionOrPressure(1) = 0 'Dipper
            _extensionsAndPressures.ExtensionOrPressure(2) = 0 'Jib
            If extChecked Then
                If _plannerDataAccess.ExtensionOpt = EExtensionOpt.JIB Then
                    _extensionsAndPressures.ExtensionOrPressure(2) = extnPos 'Jib
                ElseIf _plannerDataAccess.ExtensionOpt = EExtensionOpt.ARM Then
                    _extensionsAndPressures.ExtensionOrPressure(1) = extnPos
                End If
            End If
        End Sub
        Private Sub GetAltDipperCondition(conditions As MachineConditions)
            If conditions.HasStandardDipper Then
                _systemState.AltDipFitted = False
            Else
                _systemState.AltDipFitted = True
            End If
        End Sub
        ''' <summary>
        ''' On road the turret is levelled by writing 0 for both cant and grade, and the supplied
        ''' degrees are ignored. Otherwise the supplied angles are written as the sensor values.
        ''' </summary>
        Private Sub GetCantGradCondition(conditions As MachineConditions)
            If _systemState.IsRoad Then
                _turret.WriteCantAngle = 0.0
                _turret.WriteGradAngle = 0.0
            Else
                _turret.WriteCantAngle = conditions.CantDegrees
                _turret.WriteGradAngle = conditions.GradDegrees
            End If
        End Sub
        ''' <summary>
        ''' The one-leg-down flag is cleared and then set only on stabiliser duty, so after the call
        ''' it always equals conditions.IsStabiliser.
        ''' </summary>
        Private Sub GetStabiliserCondition(conditions As MachineConditions)
            _systemState.StabDuty = conditions.IsStabiliser
            _systemState.IsOneStabiliserLegDown = False
            If conditions.IsStabiliser Then _systemState.IsOneStabiliserLegDown = True
        End Sub
        Private Sub GetRoadRailLulCondition(conditions As MachineConditions)
            _systemState.IsRoadMode = conditions.IsRoad
            _systemState.IsLul = conditions.IsLul
        End Sub
        ''' <summary>
        ''' Counterweight out maps to CwtOut with the extended selection, and anything else maps to
        ''' CwtIn with the standard one. The low-rail flag is copied in either case.
        ''' </summary>
        Private Sub GetCwtCondition(conditions As MachineConditions)
            If conditions.IsCwtOut Then
                _counterWeight.Cwt = ECwtState.CwtOut
                _systemState.Alt = ECwt.Ext
            Else
                _counterWeight.Cwt = ECwtState.CwtIn
                _systemState.Alt = ECwt.Std
            End If
            _systemState.IsLoRail = conditions.IsLoRail
        End Sub

        ''' <summary>
        ''' Capacity is evaluated at the hook's horizontal distance from the slew centre, so the
        ''' excavator geometry must have been executed before this is called.
        ''' </summary>
        Private Function CalcCapacity(maxCapacity As IMaxCapacity) As IMaxCapacity.CapacityResult
            Return maxCapacity.Calculate(True, _systemState.AxleLockState, _verticalExcavator.HookToSlewCentre.X, False)
        End Function

        ''' <summary>
        ''' The order is required: the boom angles feed the arm geometry, its result feeds the lift
        ''' ram and the load centre of gravity, and the capacity uses the hook position just
        ''' computed. The capacity result is kept in MaxCapacityResult as a side effect, while the
        ''' return value is the backwards stability check for the current lock state. The turret is
        ''' not executed here, so the cant, grade and slew from the last Update or sensor setter
        ''' apply.
        ''' </summary>
        Public Function CalculateMaxCapSolutionForBoomAngles(boomAngles() As Double) As Support.Protection.BackStability.IBackwardsStability.BackStabilityResult
            SetBoomAngles(boomAngles)
            _verticalExcavator.Execute()
            CType(_liftRam, ILiftRam.IExecute).Execute()
            _machineLoadCoGCalculator.Calculate(_verticalExcavator, _heights, 0.0)
            MaxCapacityResult = CalcCapacity(_maxCapacity)
            Return _backwardsStability.IsBackwardslyUnstable(_systemState.LockState)
        End Function
        ''' <summary>
        ''' The sensors are written and the turret is executed before the arm geometry runs, so the
        ''' arm is solved on the tilt and slew given here. Omitted arguments default to level ground
        ''' at slew 0.
        ''' </summary>
        Public Sub CalculateArmHeightSolutionForBoomAngles(boomAngles() As Double, Optional slew As Double = 0.0, Optional cant As Double = 0.0, Optional grad As Double = 0.0)
            SetCantSensor(cant)
            SetGradSensor(grad)
            SetSlewSensor(slew)
            _turret.Execute()
            SetBoomAngles(boomAngles)
            _verticalExcavator.Execute()
        End Sub
        ''' <summary>
        ''' Expects at least three angles, in the order heel, fore, third and an optional fourth;
        ''' fewer than three raises an index error. The third goes to the knuckle when an alternate
        ''' dipper is fitted, otherwise to the dipper. Because And does not short-circuit, both
        ''' conditions are always evaluated. Example: {30, 45, 60, 10} with a jib and no alternate
        ''' dipper sets dipper 60 and knuckle 10. With both an alternate dipper and a jib, the
        ''' fourth angle overwrites the third on the knuckle.
        ''' </summary>
        Private Sub SetBoomAngles(boomAngles() As Double)
            SetBoomAngle(EBooms.Heel, boomAngles(0))
            SetBoomAngle(EBooms.Fore, boomAngles(1))
            If _systemState.AltDipperFitted Then
                SetBoomAngle(EBooms.Knuckle, boomAngles(2))
            Else
                SetBoomAngle(EBooms.Dip, boomAngles(2))
            End If
            If (boomAngles.Length > 3) And (_systemState.IsJibAttached) Then SetBoomAngle(EBooms.Knuckle, boomAngles(3))
        End Sub
        ''' <summary>
        ''' Builds the stub pin from the planner's horizontal offset and the current stub pin
        ''' height, then rotates that point by the given pitch.
        ''' </summary>
        Public Function GetStubPin(pitch As Double) As VerticalPoint
            Return (New VerticalPoint(_plannerDataAccess.StubPinXToOrigin, _heights.GetStubPinHeight())).RotateVertically(pitch)
        End Function
        Public Function HighestTarget() As Double
            Return _verticalExcavator.Highest
        End Function
        Public Function EndArmToSlewCentreCurrent() As Double
            Return _verticalExcavator.EndArmToSlewCentreCurrent
        End Function
        Public Function DipperHeight() As Double
            Return _verticalExcavator.ActualEndPoint(EBooms.Dip).Y

        End Function
        Public Function HookToSlewCentre() As VerticalPoint
            Return _verticalExcavator.HookToSlewCentre
        End Function
        Public Function HookPoint() As EnumHookOn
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
        ''' <summary>
        ''' CInt rounds to the nearest integer and sends halves to the even value, so 2.5 becomes 2
        ''' and 3.5 becomes 4.
        ''' </summary>
        Public Function GetDipperExtension() As Int32
            Return CInt(_extensionsAndPressures.ExtensionOrPressure(1))
        End Function
        Public Function GetJibExtension() As Int32
            Return CInt(_extensionsAndPressures.ExtensionOrPressure(2))
        End Function
        ''' <summary>
        ''' After Update at most one slot is non-zero, so this returns that extension, or 0 when
        ''' none was set.
        ''' </summary>
        Public Function GetExtensionLength() As Int32
            Return System.Math.Max(GetDipperExtension(), GetJibExtension())
        End Function
        Private Sub SetBoomAngle(boomSensor As EBooms, angleDegrees As Double)
            _boomAngle.FilteredCalibratedAngle(boomSensor) = angleDegrees
        End Sub
        Public Function GetBoomAngle(boomSensor As EBooms) As Double
            Return _boomAngle.FilteredCalibratedAngle(boomSensor)
        End Function
        Public Sub SetCantSensor(angleDegrees As Double)
            _turret.WriteCantAngle = angleDegrees
        End Sub
        Public Function GetCantSensor() As Double
            Return _turret.CantAngle
        End Function
        Public Sub SetGradSensor(angleDegrees As Double)
            _turret.WriteGradAngle = angleDegrees
        End Sub
        Public Function GetGradSensor() As Double
            Return _turret.GradAngle
        End Function
        Public Sub SetSlewSensor(angleDegrees As Double)
            ' Writes the backing field directly, and GetSlewSensor reads the same field.
            _slewAngle._FilteredCalibratedAngle = angleDegrees
        End Sub
        Public Function GetSlewSensor() As Double
            Return _slewAngle._FilteredCalibratedAngle
        End Function
        Public Function GetTurretPitch() As Double
            Return _turret.Pitch
        End Function
        Public Function GetTurret() As Support.Protection.Turret.ITurret
            Return _turret
        End Function
        Public Sub TurretExecute()
            _turret.Execute()
        End Sub
        ''' <summary>
        ''' Hold the results of the last ComputeExtremitiesTurret call; they are not refreshed when
        ''' the slew changes.
        ''' </summary>
        Private _rightest As Double
        Private _leftest As Double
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
        ''' <summary>
        ''' Resets both extents to zero, then scans the turret corners for the current slew angle.
        ''' Leftest is the largest magnitude among the negative Z values, and Rightest is the
        ''' largest positive Z. Example: corners at Z = -1.2, 0.8, -0.5 and 1.5 give Leftest 1.2 and
        ''' Rightest 1.5. A side with no corner stays 0.
        ''' </summary>
        Public Sub ComputeExtremitiesTurret()
            _rightest = 0.0
            _leftest = 0.0
            GetLeftestTurret()
            GeRightestTurret()
        End Sub
        Private Sub GetLeftestTurret()
            For Each corner As HorizontalPoint In GetTurretCorners()
                If (corner.Z < 0.0 And System.Math.Abs(corner.Z) > _leftest) Then _leftest = System.Math.Abs(corner.Z)
            Next
        End Sub
        Private Sub GeRightestTurret()
            For Each corner As HorizontalPoint In GetTurretCorners()
                If (corner.Z > 0.0 And corner.Z > _rightest) Then _rightest = corner.Z
            Next
        End Sub
        ''' <summary>
        ''' Indexes the corner table by the filtered slew angle, so the corners follow the last slew
        ''' value written.
        ''' </summary>
        Private Function GetTurretCorners() As IEnumerable(Of HorizontalPoint)
            Return _turretCorners(_slewAngle.FilteredCalibratedAngle)
        End Function

    End Class

End Namespace
