' Computes, for the conventional lift ram layouts, the load mass at the hook from ram pressure,
' and the maximum load at the hydraulic limit. Execute runs fixed steps that read and write the
' protected fields of LiftRamBase. First come pressure and ram area, then a reset of outputs, then
' ram geometry at the current stick angle. After that it derives the effective ram factor Ramact
' and the load. The hydraulic limit comes last and reuses the arm moment left by the load step.
Imports Interfaces.Protection.Arm
Imports Support.Sensors.ExtensionsAndPressures
Imports Support.Sensors.BoomAngles
Imports StaticDataInterfaces
Imports Support.Protection.Turret

Namespace MachineModel.Protection.LiftRam
    Public Class LiftRam
        Inherits LiftRamBase

        Public Sub New(arm As IVertical.ITest,
                       turret As ITurret,
                       boomAngles As IBoomAngleCurrent,
                       systemErrors As Support.SystemErrors.ISystemErrors.IRead,
                       pressures As IExtensionsAndPressuresValue,
                       dataAccess As ILiftRamDataAccess)
            MyBase.New(arm, turret, boomAngles, systemErrors, pressures, dataAccess)
        End Sub

        Public Overrides Sub Execute()
            ' Stick angle relative to turret pitch, used by both geometry steps as the angle the
            ' top pins are rotated through.
            Dim boomAngle As Double = BoomAngles.FilteredCalibratedAngle(Support.SharedSystemTypes.EBooms.eStick) - Me.Turret.Pitch

            ' Must run before CalculateRamAct, because it sets _ramAreaFull through SetupRams.
            CalculatePressure()
            ' Clears outputs so a skipped branch below reports 0 rather than the previous run's
            ' value; Ramact and the moments are not cleared here.
            Initialise()

            CalculateSideRamPerpendicularLength(boomAngle)
            CalculateCentreRamPerpendicularLength(boomAngle)
            CalculateRamAct()

            CalculateLoad()

            CalculateMaxHydraulicallyLimitedLoad()

        End Sub

        Private Sub CalculateMaxHydraulicallyLimitedLoad()
            ' Needs _armMoment from CalculateLoad, so it must run after it. With pressure limit
            ' 250, duty 80, Ramact 50, efficiency limit 90 and arm moment 2000: 250*0.8*50*0.9 -
            ' 2000 = 7000.
            Dim loadLimit As Double = DataAccess.HydraulicLiftRamPressureLimit * (DataAccess.DutyPercentInHydraulicLimit / 100) * Ramact *
                                      (DataAccess.HydraulicLiftRamEfficiencyLimit / 100) -
                                      _armMoment

            ' A hook at or behind the stub pin leaves _hydLoadMax at 0 from Initialise; a hook x
            ' of 3.5 with the 7000 above gives 2000.
            If Me.Arm.HookToStubPin.X > 0 Then
                _hydLoadMax = loadLimit / Me.Arm.HookToStubPin.X
            End If
        End Sub

        Private Sub CalculateLoad()
            ' Pressure 200, Ramact 50 and efficiency 90 give a moment of 200*50*90/100 = 9000; an
            ' arm of mass 1000 at x 2 then leaves a load moment of 7000.
            _MomentOfArmload = _pressBar * Ramact * DataAccess.HydraulicLiftRamEfficency / 100
            _armMoment = Me.Arm.ArmCoGToStubPin.Mass * Me.Arm.ArmCoGToStubPin.X
            _LoadMoment = _MomentOfArmload - _armMoment

            ' With a pressure error the load mass is forced to the fixed value 99950. Otherwise a
            ' negative mass is raised to 0, and a hook at or behind the stub pin leaves it at 0.
            If Not (SystemErrors.ErrorPressure) Then
                If Me.Arm.HookToStubPin.X > 0 Then
                    _loadMass = _LoadMoment / Me.Arm.HookToStubPin.X
                    If _loadMass < 0 Then
                        _loadMass = 0
                    End If
                End If
            Else
                _loadMass = 99950
            End If
        End Sub

        Private Sub Initialise()
            _loadMass = 0
            _hydLoadMax = 0
            _lengthSideRam = 0
            _perpLengthSideRamToStubPin = 0
            _lengthCentreRam = 0
            _perpLengthCentreRamToStubPin = 0
        End Sub

        Private Sub CalculateRamAct()
            ' A configuration outside these three cases leaves Ramact at its value from the
            ' previous run.
            Select Case DataAccess.LiftRamConfiguration
                Case Support.SharedSystemTypes.ELiftRamConfiguration.TwoSideRams ' 2 side rams

                    Ramact = CalculateRamAct(_perpLengthSideRamToStubPin * 2)
                Case Support.SharedSystemTypes.ELiftRamConfiguration.OneCentreRam ' 1 centre ram

                    Ramact = CalculateRamAct(_perpLengthCentreRamToStubPin)
                Case Support.SharedSystemTypes.ELiftRamConfiguration.ThreeRams ' 3 rams

                    Ramact = CalculateRamAct(2 * _perpLengthSideRamToStubPin + _perpLengthCentreRamToStubPin)
            End Select
        End Sub

        Private Sub CalculateCentreRamPerpendicularLength(stubIncludedAngle As Double)
            ' The top pin is rotated about the coordinate origin by the stick angle, while the
            ' foot pin stays where the static data puts it.
            Dim liftRamTopPin = Support.VerticalPoint.Convert(DataAccess.CentreLiftRamTopPin).RotateVertically(stubIncludedAngle)
            _lengthCentreRam = LengthRam(liftRamTopPin, Support.VerticalPoint.Convert(DataAccess.CentreLiftRamFootPin))
            _perpLengthCentreRamToStubPin = PerpendicularLength(_lengthCentreRam, liftRamTopPin, Support.VerticalPoint.Convert(DataAccess.CentreLiftRamFootPin))
        End Sub

        Private Sub CalculateSideRamPerpendicularLength(stubIncludedAngle As Double)
            Dim liftRamTopPin = Support.VerticalPoint.Convert(DataAccess.SideLiftRamTopPin).RotateVertically(stubIncludedAngle)
            _lengthSideRam = LengthRam(liftRamTopPin, Support.VerticalPoint.Convert(DataAccess.SideLiftRamFootPin))
            _perpLengthSideRamToStubPin = PerpendicularLength(_lengthSideRam, liftRamTopPin, Support.VerticalPoint.Convert(DataAccess.SideLiftRamFootPin))
        End Sub

        Private Function CalculateRamAct(perpLengthRamToStubPin As Double) As Double
            ' Roll is converted from degrees to radians, so the result shrinks with the cosine of
            ' the roll; the remaining factors are fixed.
            Return _ramAreaFull * perpLengthRamToStubPin * Math.Cos(Me.Turret.Roll * 0.017453292519943295) * 10 * 0.101968
        End Function

        Private Function PerpendicularLength(lengthRam As Double,
                                             liftRamTopPin As Support.VerticalPoint,
                                             liftRamFootPin As Support.VerticalPoint) As Double
            Dim perpLength As Double
            If lengthRam > 0 Then
                ' The cross product of the two pins divided by their distance is the signed
                ' perpendicular distance from the origin to the ram line: top (0,1) and foot (1,0)
                ' give 1/1.414 = 0.707. A zero length returns 0 instead of dividing.
                perpLength = (liftRamTopPin.Y * liftRamFootPin.X - liftRamFootPin.Y * liftRamTopPin.X) / lengthRam
            Else
                perpLength = 0
            End If
            Return perpLength
        End Function

        Private Function LengthRam(liftRamTopPin As Support.VerticalPoint, liftRamFootPin As Support.VerticalPoint) As Double
            ' Straight-line distance between the pins, which is the current ram length.
            Dim ramLength As Double = Math.Sqrt((liftRamTopPin.X - liftRamFootPin.X) ^ 2 +
                                                (liftRamTopPin.Y - liftRamFootPin.Y) ^ 2)
            Return ramLength
        End Function
    End Class
End Namespace
