' Holds the turret outline as five corner points in turret coordinates and hands them out rotated
' to a slew angle. The constructor reads the turret dimensions from ITurretDataAccess once and
' stores the corners with fixed signs. Every query then reads the counterweight state from
' ICounterWeightRead. While that state is Extended, the two rear corners and the Cwt corner are
' shifted rearward by the extension before rotation.
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection.Turret
    Public Class TurretCorners

        Private ReadOnly _turretDataAccess As ITurretDataAccess

        Private ReadOnly _counterWeightRead As Protection.CounterWeight.ICounterWeightRead
        ''' <summary>
        ''' Five slots (upper bound 4), indexed by ECorner, filled once in the constructor and never
        ''' changed afterwards.
        ''' </summary>
        Private ReadOnly _corners(4) As Utilities.HorizontalPoint

        ''' <summary>
        ''' This is added to the rear corners, so TurretTailMaxExtended acts as an extra rearward
        ''' offset rather than an absolute position.
        ''' </summary>
        Private ReadOnly _cwtExtension As Utilities.HorizontalPoint

        Public Sub New(ByVal turretDataAccess As ITurretDataAccess,
                       ByVal counterWeightRead As CounterWeight.ICounterWeightRead)

            _turretDataAccess = turretDataAccess
            _counterWeightRead = counterWeightRead

            ' Abs fixes the signs whatever the stored dimensions hold: front corners sit at +X,
            ' left corners at -Z and right corners at +Z. The dimensions are read only here, so
            ' later changes in the data access are not seen.
            _corners(SystemTypes.ECorner.FrontLeft) = New Utilities.HorizontalPoint(-System.Math.Abs(_turretDataAccess.TurretHeadz), System.Math.Abs(_turretDataAccess.TurretHeadx))
            _corners(SystemTypes.ECorner.FrontRight) = New Utilities.HorizontalPoint(System.Math.Abs(_turretDataAccess.TurretHeadz), System.Math.Abs(_turretDataAccess.TurretHeadx))
            _corners(SystemTypes.ECorner.Cwt) = New Utilities.HorizontalPoint(0, -System.Math.Abs(_turretDataAccess.TurretTailMax))
            _corners(SystemTypes.ECorner.RearLeft) = New Utilities.HorizontalPoint(-System.Math.Abs(_turretDataAccess.TurretTailz), -System.Math.Abs(_turretDataAccess.TurretTailx))
            _corners(SystemTypes.ECorner.RearRight) = New Utilities.HorizontalPoint(System.Math.Abs(_turretDataAccess.TurretTailz), -System.Math.Abs(_turretDataAccess.TurretTailx))

            _cwtExtension = New Utilities.HorizontalPoint(0, -System.Math.Abs(turretDataAccess.TurretTailMaxExtended))

        End Sub

        Default Public ReadOnly Property GetCorners(ByVal slewAngle As Double) As Utilities.HorizontalPoint()
            Get
                ' Upper bound FrontLeft (4) gives five slots. Because the loop runs from the first
                ' ECorner value to the last, the result is indexed by ECorner.
                Dim completeCorners(TeldeVio.Protection.SystemTypes.ECorner.FrontLeft) _
                    As TeldeVio.Utilities.HorizontalPoint
                For count As TeldeVio.Protection.SystemTypes.ECorner = _
                    TeldeVio.Protection.SystemTypes.ECorner.FrontRight To _
                    TeldeVio.Protection.SystemTypes.ECorner.FrontLeft
                    completeCorners(count) = Me.GetCorner(count, slewAngle)
                Next
                Return completeCorners
            End Get
        End Property

        Public ReadOnly Property GetRearCorners(ByVal slewAngle As Double) As Utilities.HorizontalPoint()
            Get
                ' Order is RearRight, Cwt, RearLeft at indices 0 to 2, not ECorner values.
                Dim rearCorners(2) As TeldeVio.Utilities.HorizontalPoint

                rearCorners(0) = Me.GetCorner(TeldeVio.Protection.SystemTypes.ECorner.RearRight, slewAngle)
                rearCorners(1) = Me.GetCorner(TeldeVio.Protection.SystemTypes.ECorner.Cwt, slewAngle)
                rearCorners(2) = Me.GetCorner(TeldeVio.Protection.SystemTypes.ECorner.RearLeft, slewAngle)
                Return rearCorners
            End Get
        End Property
        Private Function GetCorner(ByVal corner As TeldeVio.Protection.SystemTypes.ECorner, _
                                   ByVal slewAngle As Double) As Utilities.HorizontalPoint
            ' The counterweight state is read on every call, so the extension follows it live. For
            ' example, TurretTailMax 3 and TurretTailMaxExtended 0.5 put the Cwt corner at X =
            ' -3.5 while Extended, before rotation.
            If _counterWeightRead.CwtState = Support.SharedSystemTypes.ECwtState.Extended And _
               (corner = TeldeVio.Protection.SystemTypes.ECorner.Cwt Or corner = TeldeVio.Protection.SystemTypes.ECorner.RearLeft Or corner = TeldeVio.Protection.SystemTypes.ECorner.RearRight) Then
                Return (_corners(corner) + (_cwtExtension)).RotateHorizontally(slewAngle)
            Else
                Return (_corners(corner)).RotateHorizontally(slewAngle)
            End If

        End Function
    End Class
End Namespace
