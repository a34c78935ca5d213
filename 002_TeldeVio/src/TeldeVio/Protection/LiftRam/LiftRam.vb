' Estimates hook load from lift-ram pressure and ram geometry. `Execute` runs a fixed sequence:
' read pressure, reset outputs, compute ram geometry at the stub's pitch-relative angle, combine
' it into an effective ram factor, then derive the load and the hydraulically limited maximum
' load. The steps pass results through fields inherited from `LiftRamBase`, so their order
' matters.
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Utilities
Imports ITest = TeldeVio.Protection.Arm.IVertical.ITest
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection

Namespace TeldeVio.Protection.LiftRam

Public Class LiftRam
    Inherits LiftRamBase

    Public Sub New(ByVal arm As ITest, ByVal turret As Turret.ITurret, ByVal boomAngles As Sensors.BoomAngles.IBoomAngleCurrent, ByVal systemErrors As SystemErrors.ISystemErrors.IRead, ByVal pressures As Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue, dataAccess As ILiftRamDataAccess)
        MyBase.New(arm, turret, boomAngles, systemErrors, pressures, dataAccess)
    End Sub

    Public Overrides Sub Execute()
        ' The included angle is the stub angle minus turret pitch; for example, a stub at 40 with
        ' a pitch of 3 gives 37.
        Dim stubIncludedAngle As Double = (BoomAngles(EBooms.Stub) - Turret.Pitch)

        CalculatePressure()
        ' Runs after `CalculatePressure`, so it clears only the derived results. Load and maximum
        ' load stay 0 whenever the hook's X offset is not positive.
        Initialise()
        CalculateSideRamPerpendicularLength(stubIncludedAngle)
        CalculateCentreRamPerpendicularLength(stubIncludedAngle)
        CalculateRamAct()
        CalculateLoad()
        CalculateMaxHydraulicallyLimitedLoad()
    End Sub

    Private Sub CalculateMaxHydraulicallyLimitedLoad()
        Dim armMomentAdjustment As Double

        ' Allowed moment is the pressure limit × duty% × `Ramact` × efficiency%. It depends on
        ' `_armMoment` set by `CalculateLoad`, so this step must run after it.
        Dim totalHydraulicLiftRamMomentLimit As Double = DataAccess.HydraulicLiftRamPressureLimit * (DataAccess.DutyPercentInHydraulicLimit / 100.0) * Ramact * (DataAccess.HydraulicLiftRamEfficiencyLimit / 100.0)
        armMomentAdjustment = totalHydraulicLiftRamMomentLimit - _armMoment


        If Arm.HookToStubPin.X > 0 Then
            _hydLoadMax = armMomentAdjustment / Arm.HookToStubPin.X
        End If
    End Sub

    Private Sub CalculateLoad()
        _MomentOfArmload = _pressBar * Ramact * DataAccess.HydraulicLiftRamEfficency / 100.0
        _armMoment = Arm.ArmCoGToStubPin.Mass * Arm.ArmCoGToStubPin.X
        _LoadMoment = _MomentOfArmload - _armMoment

        If Not SystemErrors.ErrorPressure Then
            If Arm.HookToStubPin.X > 0 Then
                _loadMass = _LoadMoment / Arm.HookToStubPin.X
            End If
        Else
            ' When a pressure error is flagged, the load is forced to a fixed value regardless of
            ' geometry.
            _loadMass = 99950.0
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
        ' Side rams are counted twice as a pair. A configuration value outside these three cases
        ' leaves `Ramact` at its previous value.
        Select Case DataAccess.LiftRamConfiguration
            Case ELiftRamConfiguration.SidePair
                Ramact = CalculateRamAct(_perpLengthSideRamToStubPin * 2)

            Case ELiftRamConfiguration.SingleCentre
                Ramact = CalculateRamAct(_perpLengthCentreRamToStubPin)

            Case ELiftRamConfiguration.SidePairAndCentre
                Ramact = CalculateRamAct(2 * _perpLengthSideRamToStubPin + _perpLengthCentreRamToStubPin)
        End Select
    End Sub

    Private Sub CalculateCentreRamPerpendicularLength(ByVal stubIncludedAngle As Double)
        Dim centreLiftRamTopPin As VerticalPoint = Utilities.VerticalPoint.Convert(DataAccess.CentreLiftRamTopPin)
        ' Only the top pin rotates with the stub; the foot pin stays fixed.
        centreLiftRamTopPin = centreLiftRamTopPin.RotateVertically(stubIncludedAngle)

        _lengthCentreRam = LengthRam(centreLiftRamTopPin, Utilities.VerticalPoint.Convert(DataAccess.CentreLiftRamFootPin))
        _perpLengthCentreRamToStubPin = PerpendicularLength(_lengthCentreRam, centreLiftRamTopPin, Utilities.VerticalPoint.Convert(DataAccess.CentreLiftRamFootPin))
    End Sub

    Private Sub CalculateSideRamPerpendicularLength(ByVal stubIncludedAngle As Double)

        Dim sideLiftRamTopPin As VerticalPoint = Utilities.VerticalPoint.Convert(DataAccess.SideLiftRamTopPin)
        sideLiftRamTopPin = sideLiftRamTopPin.RotateVertically(stubIncludedAngle)

        _lengthSideRam = LengthRam(sideLiftRamTopPin, Utilities.VerticalPoint.Convert(DataAccess.SideLiftRamFootPin))
        _perpLengthSideRamToStubPin = PerpendicularLength(_lengthSideRam, sideLiftRamTopPin, Utilities.VerticalPoint.Convert(DataAccess.SideLiftRamFootPin))
    End Sub

    Private Function CalculateRamAct(ByVal perpLengthRamToStubPin As Double) As Double
        ' Multiplying by the cosine of turret roll shrinks the effective factor as roll grows in
        ' either direction.
        Return _ramAreaFull * perpLengthRamToStubPin * TrigCache.Cosine(Turret.Roll * SharedSystemTypes.Degtorad) * 10.0 * 0.101968
        '** Converts kgf to tonnes per square cms.
    End Function

    Private Function PerpendicularLength(ByVal lengthRam As Double, ByVal liftRamTopPin As VerticalPoint, liftRamFootPin As VerticalPoint) As Double
        If (lengthRam > 0) Then
            ' The 2D cross product of the pin vectors divided by the ram length gives the distance
            ' from the stub pin (the origin) to the ram's line of action. For a top pin at (0,100)
            ' and a foot pin at (100,0): 10000 / 141.4 ≈ 70.7. A zero length returns 0 to avoid
            ' dividing by zero.
            Return (liftRamTopPin.Y * liftRamFootPin.X - liftRamFootPin.Y * liftRamTopPin.X) / lengthRam
        End If
        Return 0
    End Function

    Private Function LengthRam(ByVal liftRamTopPin As VerticalPoint, liftRamFootPin As VerticalPoint) As Double
        ' Straight-line distance between the two pins.
        Return System.Math.Sqrt(System.Math.Pow(liftRamTopPin.X - liftRamFootPin.X, 2) + System.Math.Pow(liftRamTopPin.Y - liftRamFootPin.Y, 2))
    End Function

End Class

End Namespace
