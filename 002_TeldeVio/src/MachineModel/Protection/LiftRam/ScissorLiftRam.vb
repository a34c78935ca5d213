' Lift ram model for a scissor linkage. It solves the linkage position at the current stick angle
' to get the side ram length, a perpendicular moment arm and a ram multiplier. From these it
' derives Ramact, the load mass and the hydraulic maximum load. CalculatePressure runs first so
' ram area and pressure are current. Intermediate values live in Static locals, which in VB keep
' their values for each instance between calls.
Imports Interfaces.Protection.Arm
Imports Support.Protection.Turret
Imports StaticDataInterfaces
Imports Interfaces.Protection.LiftRam
Imports Support.Sensors.ExtensionsAndPressures
Imports Support.Sensors.BoomAngles
Imports Support.SystemErrors
Imports Support.Math
Imports Math = System.Math

Namespace MachineModel.Protection.LiftRam
    Public Class ScissorLiftRam
        Inherits LiftRamBase

        Public Sub New(ByVal arm As IVertical.ITest, ByVal turret As ITurret, ByVal boomAngles As IBoomAnglesValue, ByVal systemErrors As ISystemErrors.IRead, ByVal pressures As IExtensionsAndPressuresValue, ByVal dataAccess As ILiftRamDataAccess)
            MyBase.New(arm, turret, boomAngles, systemErrors, pressures, dataAccess)
        End Sub

        Public Overrides Sub Execute()

            Static dblA, dblB, dblC, dblD, dblE, dblF, dblG, dblH, dblI, dblJ As Double
            Static dblK, dblL, dblM, dblN, dblP, dblQ, dblR, dblS, dblT, dblU As Double
            Static dblV, dblW, dblX, dblY, dblZ, dblAA, dblAB, dblAC, dblAD, dblAE, dblAF As Double

            Dim dblBoomAngle, dblCosRoll, dblCosBoomAngle, dblSinBoomAngle As Double

            ' Roll, and the stick angle minus pitch, are converted from degrees to radians before
            ' taking cosines and sines.
            dblCosRoll = Math.Cos(Turret.Roll * 0.017453292519943295)

            dblBoomAngle = (BoomAngles.FilteredCalibratedAngle(Support.SharedSystemTypes.EBooms.eStick) - Turret.Pitch) * 0.017453292519943295

            dblCosBoomAngle = Math.Cos(dblBoomAngle)
            dblSinBoomAngle = Math.Sin(dblBoomAngle)

            CalculatePressure()

            _perpLengthSideRamToStubPin = 0

            dblA = DataAccess.ScissorLiftRamFromStubPinX : dblB = DataAccess.ScissorLiftRamFromStubPinY
            dblC = DataAccess.ScissorLiftTopLinkX : dblD = DataAccess.ScissorLiftTopLinkY
            ' Standard 2D rotation of the top link point (C,D) by the boom angle, giving (E,F).
            dblE = dblCosBoomAngle * dblC - dblSinBoomAngle * dblD
            dblF = dblCosBoomAngle * dblD + dblSinBoomAngle * dblC

            dblG = DataAccess.ScissorLiftBackLinkFromStubX : dblH = DataAccess.ScissorLiftBackLinkFromStubY

            dblI = dblE - dblG
            dblJ = dblF - dblH
            ' (I,J) runs from the back link pivot to the rotated top link point, and N is its
            ' length.
            dblM = dblI * dblI + dblJ * dblJ
            dblN = Math.Sqrt(dblM)
            TrapOflo(dblN)

            dblP = (DataAccess.ScissorLiftBackLinkLength * DataAccess.ScissorLiftBackLinkLength)

            If dblN <> 0 Then
                ' Two-circle intersection: Q is the distance along that line from the back pivot,
                ' and R is the offset across it. With N 5, top link 4 and back link 3, Q = (25 -
                ' 16 + 9)/10 = 1.8 and R = sqrt(9 - 3.24) = 2.4. When the back link squared is
                ' below Q squared, Math.Sqrt returns NaN.
                dblQ = (dblM - DataAccess.ScissorLiftTopLinkLength * DataAccess.ScissorLiftTopLinkLength + dblP) / 2 / dblN
            Else
                dblQ = 0
            End If
            TrapOflo(dblQ)
            dblR = Math.Sqrt(dblP - dblQ * dblQ)
            TrapOflo(dblR)

            dblS = dblI / dblN
            TrapOflo(dblS)
            dblT = dblJ / dblN
            TrapOflo(dblT)

            Imul(dblU, dblV, dblQ, dblR, dblS, dblT)

            ' The result of Imul is offset by the back link pivot (G,H) to bring it into the same
            ' coordinates as the other points.
            dblU = dblU + dblG : dblV = dblV + dblH

            dblW = DataAccess.ScissorLiftBackLinkLength
            dblX = DataAccess.ScissorLiftTopLinkLength
            If dblW <> 0 Then
                ' Direction of the back link, as a fraction of its length; a zero length falls
                ' back to (1,0).
                dblAD = (dblU - dblG) / dblW
                TrapOflo(dblAD)
                dblAE = (dblV - dblH) / dblW
                TrapOflo(dblAE)
            Else
                dblAD = 1
                dblAE = 0
            End If

            dblI = dblU - dblA
            dblJ = dblV - dblB
            Try
                ' Side ram length from the foot point (A,B) to (U,V), with (Z,AA) as its
                ' direction.
                dblY = Math.Sqrt(dblI * dblI + dblJ * dblJ)
                dblZ = dblI / dblY
                dblAA = dblJ / dblY
            Catch
                dblY = 0 : dblZ = 1 : dblAA = 0
            End Try

            TrapOflo(dblY)
            TrapOflo(dblZ)
            TrapOflo(dblAA)
            Me._lengthSideRam = dblY

            dblI = dblU - dblE
            dblJ = dblV - dblF
            If dblX <> 0 Then
                ' Direction of the top link from (E,F) to (U,V); a zero top link length falls back
                ' to (1,0).
                dblAB = dblI / dblX
                dblAC = dblJ / dblX
            Else
                dblAB = 1
                dblAC = 0
            End If
            TrapOflo(dblAC)
            ' dblBoomAngle is reused for the 2D cross product of the top link and back link
            ' directions. The multiplier is the ram direction's cross product with the back link
            ' divided by that value, and a zero divisor gives 1.
            dblBoomAngle = dblAB * dblAE - dblAC * dblAD

            If dblBoomAngle <> 0 Then
                Me._scissorRamMultiplier = (dblZ * dblAE - dblAA * dblAD) / dblBoomAngle
            Else
                Me._scissorRamMultiplier = 1
            End If
            TrapOflo(Me._scissorRamMultiplier)

            Try
                ' Cross product of the two top link endpoints over the link length, negated: the
                ' signed perpendicular distance from the origin to the top link line.
                dblAF = -(dblF * dblU - dblV * dblE) / dblX
            Catch
                dblAF = 0
            End Try
            TrapOflo(dblAF)
            Me._perpLengthSideRamToStubPin = dblAF

            ' Ramact is 0 unless the cosine of roll is positive; otherwise it is area times moment
            ' arm, divided by 0.9807 and by the roll cosine, then scaled by the multiplier.
            If dblCosRoll > 0 Then
                Try
                    Ramact = _ramAreaFull * dblAF / 0.9807 / dblCosRoll
                    Ramact *= Me._scissorRamMultiplier
                Catch
                    Ramact = 0
                End Try
            Else
                Ramact = 0
            End If
            TrapOflo(Ramact)

            Me._MomentOfArmload = _pressBar * Ramact * DataAccess.HydraulicLiftRamEfficency / 100

            Me._armMoment = Arm.ArmCoGToStubPin.Mass * Arm.ArmCoGToStubPin.X
            Me._LoadMoment = Me._MomentOfArmload - Me._armMoment

            ' Same moment formulas as LiftRam, but here a negative load moment gives a negative
            ' mass.
            If Not (SystemErrors.ErrorPressure) Then
                _loadMass = Me._LoadMoment / Arm.HookToStubPin.X
                TrapOflo(_loadMass)
            Else
                _loadMass = 99950
            End If

            ' Same hydraulic limit as LiftRam, including the duty percentage, divided directly by
            ' the hook x.
            dblK = DataAccess.HydraulicLiftRamPressureLimit * (
                    DataAccess.DutyPercentInHydraulicLimit / 100) * Ramact * (
                    DataAccess.HydraulicLiftRamEfficiencyLimit / 100)
            dblL = (dblK - Me._armMoment)
            _hydLoadMax = dblL / Arm.HookToStubPin.X
            TrapOflo(_hydLoadMax)
        End Sub
    End Class
End Namespace
