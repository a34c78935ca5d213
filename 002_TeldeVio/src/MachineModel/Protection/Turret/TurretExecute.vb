' Turret tilt and outline model. Execute samples the slew and cant/grad sensors, sets cant and
' grad according to where the sensor is mounted, then combines them with the slew angle into pitch
' and roll; the four angle properties only return what the last Execute stored, so they are zero
' until it first runs. GetErrors checks the stored cant and grad against fixed limits chosen by
' road or rail mode, so it should follow Execute. TurretCorners builds the outline once and
' rotates it by a requested slew angle, pushing the rear points out while the counterweight is
' extended.
Imports StaticDataInterfaces
Imports Support.Protection.SystemTypes
Imports Support.Sensors.CantGrad
Imports Support.Sensors.Slew
Imports Support.Protection.Turret
Imports ErrorReport = Support.ErrorReport
Imports HorizontalPoint = Support.HorizontalPoint

Namespace MachineModel.Protection.Turret

    Public Class Turret
        Implements ITurret

#Region " Private Fields "

        Private _dblPitchAngle As Double
        Private _dblRollAngle As Double
        Private _fCantAngle As Double
        Private _fGradAngle As Double
        Private ReadOnly _turretCorners As TurretCorners

        Private ReadOnly _cantGradAnglesSensor As ICantGradAnglesValue
        Private ReadOnly _slewAnglesSensor As ISlewAngles
        Private ReadOnly _turretDataAccess As ITurretDataAccess
        Private ReadOnly _systemState As Interfaces.Protection.SystemState.ISystemState.IRead

        ''' <summary>
        ''' Reused by every GetErrors call: cleared and refilled each time and the same instance
        ''' returned, so a list held from an earlier call changes on the next one.
        ''' </summary>
        Private ReadOnly _errors As New List(Of ErrorReport)

        ''' <summary>
        ''' Compared against the absolute stored angles with strict greater-than, so a rail-mode
        ''' grad of exactly 5 raises nothing while 5.1 raises dsE141.
        ''' </summary>
        Private Const MaxCantRailMode As Double = 10
        Private Const MaxCantRoadMode As Double = 10
        Private Const MaxGradRailMode As Double = 5

#End Region

#Region " Public Methods "

        Sub New(
            turretDataAccess As ITurretDataAccess,
            cantGradAnglesSensor As ICantGradAnglesValue,
            slewAnglesSensor As ISlewAngles,
            counterWeightRead As CounterWeight.ICounterWeightRead,
            systemState As Interfaces.Protection.SystemState.ISystemState.IRead)

            _cantGradAnglesSensor = cantGradAnglesSensor
            _slewAnglesSensor = slewAnglesSensor
            _turretDataAccess = turretDataAccess
            _systemState = systemState

            _turretCorners = New TurretCorners(turretDataAccess, counterWeightRead)
        End Sub

#End Region

#Region " Public Methods "

        Public ReadOnly Property Pitch As Double Implements ITurret.Pitch

            Get
                Return _dblPitchAngle
            End Get
        End Property

        Public ReadOnly Property Roll As Double Implements ITurret.Roll

            Get
                Return _dblRollAngle
            End Get
        End Property

        Public ReadOnly Property CantAngle As Double Implements ITurret.CantAngle

            Get
                Return _fCantAngle
            End Get
        End Property

        Public ReadOnly Property GradAngle As Double Implements ITurret.GradAngle

            Get
                Return _fGradAngle
            End Get
        End Property

        Public Sub Execute() Implements ITurret.Execute

            Dim slewangle As Double

            slewangle = _slewAnglesSensor.FilteredCalibratedAngle

            ' *** Calculate the cant/grad angles ***
            ' cos of cust type 

            Dim coscustangle As Double = Math.Cos(slewangle * 0.017453292519943295)
            ' The cos/sin pair is computed once from the scaled slew angle and shared by both Imul
            ' calls; the second call negates the sine.
            Dim sincustangle As Double = Math.Sin(slewangle * 0.017453292519943295)


            ' Sensor re-reads the mount setting from data access on each use. A turret mount goes
            ' through Imul with the slew cos/sin, a machine mount is copied as read, and any other
            ' mount value gives zero grad and cant as inputs to pitch and roll.
            If Sensor = Support.SharedSystemTypes.TurretSensorMount.Turret Then

                Support.Math.Imul(_fGradAngle, _fCantAngle, _
                          coscustangle, sincustangle, _
                          _cantGradAnglesSensor.FilteredCalibratedAngle(ECantGradType.Grad),
                          _cantGradAnglesSensor.FilteredCalibratedAngle(ECantGradType.Cant))

            ElseIf Sensor = Support.SharedSystemTypes.TurretSensorMount.Machine Then

                ' Rotate angles NOT by cust type directly forward into cant/grad.
                _fGradAngle = _cantGradAnglesSensor.FilteredCalibratedAngle(ECantGradType.Grad)
                _fCantAngle = _cantGradAnglesSensor.FilteredCalibratedAngle(ECantGradType.Cant)

            Else  ' No Sensor

                ' Grad and Cant set to 0
                _fGradAngle = 0
                _fCantAngle = 0

            End If

            ' Must run after the branch above because it reads the grad and cant just set there;
            ' with the negated sine it is not the same combination as the turret-mount call.
            Support.Math.Imul(
                _dblPitchAngle, _dblRollAngle,
                coscustangle, -sincustangle,
                _fGradAngle, _fCantAngle
                )

        End Sub

        ''' <summary>
        ''' Results reflect the angles from the most recent Execute and the current IsRoad; since
        ''' the road and rail cant checks test opposite IsRoad values, a steady IsRoad yields at
        ''' most one dsE140 entry.
        ''' </summary>
        Public Function GetErrors() As List(Of ErrorReport)

            _errors.Clear()

            Check_E140_Cant_out_of_range_Road()
            Check_E141_Grad_out_of_range()
            Check_E140_Cant_out_of_range_Rail()


            Return _errors

        End Function

        Private Sub GetError(condition As Boolean,
                             errorString As String,
                             importance As UInt32)

            ' The same dsE140 code carries importance 5 in road mode and 7 in rail mode, so the
            ' importance tells the two apart.
            If condition Then _errors.Add(New ErrorReport(importance, errorString))
        End Sub

        Private Sub Check_E140_Cant_out_of_range_Road()

            ' Example: road mode with a cant of -12 gives abs(-12) = 12 > 10, so dsE140 is added
            ' with importance 5.
            GetError(_systemState.IsRoad AndAlso Math.Abs(_fCantAngle) > MaxCantRoadMode,
                         "dsE140", 5)
        End Sub

        Private Sub Check_E141_Grad_out_of_range()

            GetError(Not (_systemState.IsRoad) AndAlso Math.Abs(_fGradAngle) > MaxGradRailMode,
                         "dsE141", 6)
        End Sub

        Private Sub Check_E140_Cant_out_of_range_Rail()

            GetError(Not (_systemState.IsRoad) AndAlso Math.Abs(_fCantAngle) > MaxCantRailMode,
                         "dsE140", 7)
        End Sub


#End Region

        ''' <summary>
        ''' Not cached, so Execute follows any change to the mount setting on its next run.
        ''' </summary>
        Public ReadOnly Property Sensor As Support.SharedSystemTypes.TurretSensorMount Implements ITurret.Sensor

            Get
                'Turret = integer 1
                'Machine = integer 0
                Return _turretDataAccess.CantGradSensorMount
            End Get
        End Property

        Public ReadOnly Property GetCorners(slewAngle As Double) As HorizontalPoint() Implements ITurret.GetCorners

            Get
                Return _turretCorners.GetCorners(slewAngle)
            End Get
        End Property

        Public ReadOnly Property GetRearCorners(slewAngle As Double) As HorizontalPoint() Implements ITurret.GetRearCorners

            Get
                Return _turretCorners.GetRearCorners(slewAngle)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Outline points are computed once in the constructor, so later data changes are not picked
    ''' up; each query returns the stored points passed through RotateHorizontally with the given
    ''' slew angle.
    ''' </summary>
    Public Class TurretCorners
        Private ReadOnly _turretDataAccess As ITurretDataAccess
        Private ReadOnly _counterWeightRead As CounterWeight.ICounterWeightRead

        Private ReadOnly _corners(0 To 4) As HorizontalPoint

        Private ReadOnly _cwtExtension As HorizontalPoint

        Public Sub New(turretDataAccess As ITurretDataAccess, counterWeightRead As CounterWeight.ICounterWeightRead)

            _turretDataAccess = turretDataAccess
            _counterWeightRead = counterWeightRead

            ' Math.Abs fixes each sign whatever the stored sign: a TurretHeadz of -3 gives a first
            ' coordinate of -3 here and 3 for Head_1, so the head points mirror each other in the
            ' first coordinate, as do the left and right tail points.
            _corners(ECorner.Tail_Min_C_1) = New HorizontalPoint(-Math.Abs(_turretDataAccess.TurretHeadz), Math.Abs(_turretDataAccess.TurretHeadx))
            _corners(ECorner.Head_1) = New HorizontalPoint(Math.Abs(_turretDataAccess.TurretHeadz), Math.Abs(_turretDataAccess.TurretHeadx))
            _corners(ECorner.Tail_Max_C_1) = New HorizontalPoint(0, -Math.Abs(_turretDataAccess.TurretTailMax))
            _corners(ECorner.Tail_R_1) = New HorizontalPoint(-Math.Abs(_turretDataAccess.TurretTailz), -Math.Abs(_turretDataAccess.TurretTailx))
            _corners(ECorner.Tail_L_1) = New HorizontalPoint(Math.Abs(_turretDataAccess.TurretTailz), -Math.Abs(_turretDataAccess.TurretTailx))

            ' Offset along the negative second coordinate, added to the three tail corners while
            ' the counterweight is extended.
            _cwtExtension = New HorizontalPoint(0, -Math.Abs(turretDataAccess.TurretTailMaxExtended))

        End Sub

        Default Public ReadOnly Property GetCorners(slewAngle As Double) As HorizontalPoint()

            Get
                Dim result(0 To 4) As HorizontalPoint

                ' Walks the ECorner values from Head_1 up to Tail_Min_C_1 in numeric order and
                ' stores each at its own index; any index outside that range stays Nothing in the
                ' result.
                For corner = ECorner.Head_1 To ECorner.Tail_Min_C_1
                    result(corner) = GetCorner(corner, slewAngle)
                Next

                Return result
            End Get
        End Property

        Public ReadOnly Property GetRearCorners(slewAngle As Double) As HorizontalPoint()

            Get
                Return {
                    GetCorner(ECorner.Tail_L_1, slewAngle),
                    GetCorner(ECorner.Tail_Max_C_1, slewAngle),
                    GetCorner(ECorner.Tail_R_1, slewAngle)}
            End Get
        End Property

        Private Function GetCorner(corner As ECorner, slewAngle As Double) As HorizontalPoint

            ' And/Or do not short-circuit, so CwtState is read for every corner; the offset is
            ' added before rotation, so it turns with the turret.
            If _counterWeightRead.CwtState = Support.SharedSystemTypes.ECwtState.Extended And
            (corner = ECorner.Tail_Max_C_1 Or corner = ECorner.Tail_R_1 Or corner = ECorner.Tail_L_1) Then

                Return (_corners(corner) + _cwtExtension).RotateHorizontally(slewAngle)
            Else

                Return _corners(corner).RotateHorizontally(slewAngle)
            End If
        End Function

    End Class

End Namespace
