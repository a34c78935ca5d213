''' <summary>
''' Checks lift plan inputs against a shared machine model and reports the first problem found
''' through the ByRef msg argument. Wall-reach checks level the model and compare the helper's
''' maximum arm radius with each wall distance. Wall-proximity and hook-distance checks slew the
''' model and compare its left or right extremity with the distance limits, first at the result
''' angle and then across every requested arc. TestReach loads the lift conditions into the model,
''' gets pitch sets sorted by pitch from the helper, and runs height, radius and dipper-floor checks
''' against them. Every check writes sensor values into the model and leaves it in that pose, so
''' callers must not assume an earlier pose survives a call.
''' </summary>
Public Class InputValidation
    Private ReadOnly _machineModel As TeldeVio.Protection.MachineModel.MachineModel
    Private ReadOnly _helper As IHelperFunctions
    Private ReadOnly _reportingStrings As ReportingStrings

    Public Sub New(ByVal machineModel As TeldeVio.Protection.MachineModel.MachineModel, ByVal helper As IHelperFunctions, ByVal reportingStrings As ReportingStrings)
        _machineModel = machineModel
        _helper = helper
        _reportingStrings = reportingStrings
    End Sub

    ''' <summary>
    ''' Checks if the walls are too far given the input left and right wall distances.  Returns true if any of the walls are too far. 
    ''' </summary>
    Public Function IsWallTooFar(ByVal liftConditions As LiftPlanTypes.LiftConditions, ByRef msg As String) As Boolean
        ' Left is tested before right and OrElse stops at the first failure, so msg holds the left
        ' reason when both sides fail. msg is not assigned when neither side fails.
        Return (liftConditions.WallLeftChecked AndAlso CheckLeftWallTooFar(liftConditions, msg)) OrElse
               (liftConditions.WallRightChecked AndAlso CheckRightWallTooFar(liftConditions, msg))
    End Function


    Private Function CheckRightWallTooFar(liftConditions As LiftPlanTypes.LiftConditions, ByRef msg As String) As Boolean
        ' Puts the shared model into a level, unslewed pose before the reach query, and the model
        ' stays in that pose afterwards.
        EnsurePitchIsZero()
        'the distance the dipper edge is from center line in the slew direction when the dipper is straight up and can't be taller
        Dim maxArmRadiusOverHeight As Integer? = _helper.MaxArmRadiusOverHeight(liftConditions)

        ' A missing radius counts as too far. Because the test is a strict less-than, a wall
        ' exactly at the reach passes. For example, a reach of 5000 with a wall at 5200 fails, and
        ' a wall at 5000 passes.
        If maxArmRadiusOverHeight Is Nothing OrElse maxArmRadiusOverHeight < liftConditions.RightWallDistance Then
            msg = "Right Wall Beyond Reach Of Arm"
            Return True
        End If

        Return False
    End Function

    Private Function CheckLeftWallTooFar(liftConditions As LiftPlanTypes.LiftConditions, ByRef msg As String) As Boolean
        EnsurePitchIsZero()
        'the distance the dipper edge is from center line in the slew direction when the dipper is straight up and can't be taller
        Dim maxArmRadiusOverHeight As Integer? = _helper.MaxArmRadiusOverHeight(liftConditions)

        If maxArmRadiusOverHeight Is Nothing OrElse maxArmRadiusOverHeight < liftConditions.LeftWallDistance Then
            msg = "Left Wall Beyond Reach Of Arm"
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Cant, grad and slew are all set to 0, then TurretExecute runs so the turret state is
    ''' recomputed from the new sensor values.
    ''' </summary>
    Private Sub EnsurePitchIsZero()
        _machineModel.SetCantSensor(0.0)
        _machineModel.SetGradSensor(0.0)
        _machineModel.SetSlewSensor(0.0)
        _machineModel.TurretExecute()
    End Sub


    ''' <summary>
    ''' Checks if the checked walls are too close to the turret at the result angles and over the requested arcs.  Returns true if any of the walls too close.
    ''' </summary>
    Public Function IsWallTooClose(ByVal liftConditions As LiftPlanTypes.LiftConditions, ByVal liftResult As LiftPlanTypes.LiftResult, ByRef msg As String) As Boolean
        ' Each side returns False when its own flag is off. The left side runs first, and a left
        ' failure skips the right side and its sensor changes.
        Return TooCloseToLeftWall(liftConditions, liftResult.LeftWallOrDistanceAngle, msg) OrElse
               TooCloseToRightWall(liftConditions, liftResult.RightWallOrDistanceAngle, msg)
    End Function

    Public Function IsDistanceToHookTooClose(ByVal liftConditions As LiftPlanTypes.LiftConditions, ByVal liftResult As LiftPlanTypes.LiftResult, ByRef msg As String) As Boolean
        Return TooCloseToLeftDistanceToHook(liftConditions, liftResult.LeftWallOrDistanceAngle, msg) OrElse
               TooCloseToRightDistanceToHook(liftConditions, liftResult.RightWallOrDistanceAngle, msg)
    End Function

    Private Function TooCloseToLeftDistanceToHook(liftConditions As LiftPlanTypes.LiftConditions, leftWallOrDistanceAngle As Double, ByRef msg As String) As Boolean
        ' The hook check uses the same LeftWallDistance limit as the wall check, but only at the
        ' result angle with no arc sweep. The model is left slewed to that angle.
        If liftConditions.LeftDistanceToHook Then
            _machineModel.SetSlewSensor(leftWallOrDistanceAngle)
            _machineModel.ComputeExtremitiesTurret()
            ' The test is a strict greater-than, so an extremity of 3100 with a limit of 3000 is
            ' too close, while 3000 exactly passes.
            If _machineModel.Leftest > liftConditions.LeftWallDistance Then
                msg = "Left Distance To Hook Too Close To Turret"
                Return True
            End If
        End If

        Return False
    End Function

    Private Function TooCloseToRightDistanceToHook(liftConditions As LiftPlanTypes.LiftConditions, rightWallOrDistanceAngle As Double, ByRef msg As String) As Boolean
        If liftConditions.RightDistanceToHook Then
            _machineModel.SetSlewSensor(rightWallOrDistanceAngle)
            _machineModel.ComputeExtremitiesTurret()
            ' Mirrors the left hook check, using Rightest and RightWallDistance at the right
            ' result angle.
            If _machineModel.Rightest > liftConditions.RightWallDistance Then
                msg = "Right Distance To Hook Too Close To Turret"
                Return True
            End If
        End If

        Return False
    End Function

    Private Function TooCloseToLeftWall(liftConditions As LiftPlanTypes.LiftConditions, leftWallOrDistanceAngle As Double, ByRef msg As String) As Boolean
        Dim max As Integer

        ' The single result angle is tested first. If it passes, each requested arc is swept, and
        ' the first failing arc ends the check.
        If liftConditions.WallLeftChecked Then
            _machineModel.SetSlewSensor(leftWallOrDistanceAngle)
            _machineModel.ComputeExtremitiesTurret()
            If _machineModel.Leftest > liftConditions.LeftWallDistance Then
                msg = "Left Wall Too Close To Turret"
                Return True
            End If

            For Each request In liftConditions.RequestedArcs
                ' max is reset for each arc so every arc is judged on its own. Starting from 0
                ' means extremity values at or below zero never raise it.
                max = 0
                ' The unwrapped request supplies the MinAngle and MaxAngle bounds for the loop. If
                ' MinAngle is above MaxAngle the loop runs zero times, max stays 0, and the arc
                ' passes for any limit of zero or more.
                Dim planedRequest = _helper.GetUnwrappedSlewRequest(request)
                ' Uses the default step of 1, so an arc from 10 to 40 gives 31 model evaluations,
                ' each one slewing the shared model.
                For slewAngle = planedRequest.MinAngle To planedRequest.MaxAngle
                    _machineModel.SetSlewSensor(slewAngle)
                    _machineModel.ComputeExtremitiesTurret()
                    If _machineModel.Leftest > max Then
                        ' CInt rounds to the nearest whole number with banker's rounding. The
                        ' comparison at the end of the sweep therefore uses the rounded peak, not
                        ' the exact Leftest value.
                        max = CInt(_machineModel.Leftest)
                    End If
                Next slewAngle
                ' The arc fails when its widest left extent exceeds the wall distance. Equal
                ' values pass.
                If max > liftConditions.LeftWallDistance Then
                    msg = "Left Wall Too Close To Turret"
                    Return True
                End If
            Next request
        End If

        Return False
    End Function

    Private Function TooCloseToRightWall(liftConditions As LiftPlanTypes.LiftConditions, rightWallOrDistanceAngle As Double, ByRef msg As String) As Boolean
        Dim max As Integer

        ' Same two-stage check as the left wall, using Rightest and RightWallDistance.
        If liftConditions.WallRightChecked Then
            _machineModel.SetSlewSensor(rightWallOrDistanceAngle)
            _machineModel.ComputeExtremitiesTurret()
            If _machineModel.Rightest > liftConditions.RightWallDistance Then
                msg = "Right Wall Too Close To Turret"
                Return True
            End If

            For Each request In liftConditions.RequestedArcs
                max = 0
                Dim planedRequest = _helper.GetUnwrappedSlewRequest(request)
                For slewAngle = planedRequest.MinAngle To planedRequest.MaxAngle
                    _machineModel.SetSlewSensor(slewAngle)
                    _machineModel.ComputeExtremitiesTurret()
                    If _machineModel.Rightest > max Then
                        max = CInt(_machineModel.Rightest)
                    End If
                Next slewAngle
                If max > liftConditions.RightWallDistance Then
                    msg = "Right Wall Too Close To Turret"
                    Return True
                End If
            Next request
        End If

        Return False
    End Function

    Public Function TestReach(ByVal liftConditions As LiftPlanTypes.LiftConditions, ByRef msg As String) As LiftPlanTypes.InReachResult
        ' The model is updated from the lift conditions before any pitch lookup or reach test, so
        ' every check below sees this machine state.
        _machineModel.Update(LiftPlan.GetMachineConditions(liftConditions))

        ' This is the result returned when none of the three checks fails.
        Dim reachResult As LiftPlanTypes.InReachResult = New LiftPlanTypes.InReachResult(True, False)
        ' The SortedList orders entries by key in ascending order, so Values(0) is the
        ' lowest-keyed pitch set and Values(1) the next one.
        Dim minMaxPitches As SortedList(Of Double, IHelperFunctions.SlewCantGradAtPitch) = _helper.FindMinMaxTurretPitches(liftConditions)

        ' All three checks run every time. A later failure replaces both the result and msg, so
        ' the dipper-floor check has the final word. For example, if max height fails and dipper
        ' height also fails, the result is (False, False) with the dipper message.
        reachResult =
            If(CheckCannotReachMaxHeight(liftConditions, msg, minMaxPitches), New LiftPlanTypes.InReachResult(False, True), reachResult)

        reachResult =
            If(CheckCannotReachMinHeight(liftConditions, msg, minMaxPitches), New LiftPlanTypes.InReachResult(False, False), reachResult)

        reachResult =
            If(CheckDipperEndBelowFloor(liftConditions, msg, minMaxPitches.Values(0)), New LiftPlanTypes.InReachResult(False, False), reachResult)

        Return reachResult
    End Function

    Private Function CheckCannotReachMinHeight(liftConditions As LiftPlanTypes.LiftConditions, ByRef msg As String, ByVal minMaxPitches As SortedList(Of Double, IHelperFunctions.SlewCantGradAtPitch)) As Boolean
        ' With only one pitch entry, the min-height checks are skipped and no failure is reported.
        If minMaxPitches.Count > 1 Then
            _helper.SetSensors(minMaxPitches.Values(1))
            ' The min-radius corner is tested only when RadiusMin is positive. OrElse keeps the
            ' max-radius message when that corner already fails.
            Return (CannotReachMinHeightAtMaxRadius(liftConditions, minMaxPitches.Values(1), msg) OrElse
                    (liftConditions.RadiusMin > 0 AndAlso CannotReachMinHeightAtMinRadius(liftConditions, minMaxPitches.Values(1), msg))
                   )
        Else
            Return False
        End If

    End Function

    Private Function CheckCannotReachMaxHeight(liftConditions As LiftPlanTypes.LiftConditions, ByRef msg As String, ByVal minMaxPitches As SortedList(Of Double, IHelperFunctions.SlewCantGradAtPitch)) As Boolean
        ' The sensors are set here and again inside each callee, so every height test starts from
        ' this pitch set.
        _helper.SetSensors(minMaxPitches.Values(0))

        Return (CannotReachMaxHeightAtMaxRadius(liftConditions, minMaxPitches.Values(0), msg) OrElse
                (liftConditions.RadiusMin > 0 AndAlso CannotReachMaxHeightAtMinRadius(liftConditions, minMaxPitches.Values(0), msg))
               )
    End Function

    Private Function CheckDipperEndBelowFloor(liftConditions As LiftPlanTypes.LiftConditions, ByRef msg As String, ByVal minPitch As IHelperFunctions.SlewCantGradAtPitch) As Boolean
        Dim heightMinMinRadius As Double
        Dim heightMinMaxRadius As Double

        _helper.SetSensors(minPitch)

        ' The dipper end height is computed at min height for both radius extremes.
        heightMinMinRadius = _helper.CalculateDipperEndHeight(liftConditions.RadiusMin, liftConditions.HeightMin, liftConditions.HeightRestriction)
        heightMinMaxRadius = _helper.CalculateDipperEndHeight(liftConditions.RadiusMax, liftConditions.HeightMin, liftConditions.HeightRestriction)
        ' check for distance from end of dipper to floor, more than 50 below the floor means the point cannot be reached
        If heightMinMinRadius < -50 Then
            msg = _reportingStrings.DipperEndBelowFloor(heightMinMinRadius, liftConditions, liftConditions.RadiusMin)
            Return True
        ElseIf heightMinMaxRadius < -50 Then
            msg = _reportingStrings.DipperEndBelowFloor(heightMinMaxRadius, liftConditions, liftConditions.RadiusMax)
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Determines if the conditions can still be reached.  Returns true and gives a reason if it can't
    ''' </summary>
    Private Function CannotReachMaxHeightAtMaxRadius(liftconditions As LiftPlanTypes.LiftConditions, slewCantGradAtPitch As IHelperFunctions.SlewCantGradAtPitch, ByRef msg As String) As Boolean
        'if max radius fails recalculate max radius based on boom angle and min boom angle, using max height
        'get the max reach of the machine to determine out of reach criteria 
        Dim radiusMax = liftconditions.RadiusMax
        ' Height is kept as a separate copy so the radius search and the height search do not
        ' affect each other.
        Dim height = liftconditions.HeightMax
        _helper.SetSensors(slewCantGradAtPitch)

        ' The radius steps down by 100 until the point is reachable or the radius is no longer
        ' above RadiusMin. For example, with RadiusMax 5000, RadiusMin 4750, and reachability
        ' first at 4800, the result is 4800. If the point is never reachable, the loop ends at
        ' 4700, which can fall below RadiusMin. And evaluates both operands on every pass.
        While Not _helper.IsHeightRadiusReachable(radiusMax, liftconditions.HeightMax, liftconditions.HeightRestriction) _
        And radiusMax > liftconditions.RadiusMin
            radiusMax -= 100
        End While

        ' The radius is held at the original RadiusMax while the height steps down by 100,
        ' stopping when reachable or once the height is no longer above HeightMin.
        While Not _helper.IsHeightRadiusReachable(liftconditions.RadiusMax, height, liftconditions.HeightRestriction) _
        And height > liftconditions.HeightMin
            height -= 100
        End While

        ' Any reduction in either search reports the reduced radius and height. When both values
        ' are unchanged, the corner was reachable on the first test.
        If radiusMax <> liftconditions.RadiusMax Or height <> liftconditions.HeightMax Then
            msg = _reportingStrings.OutofReachMaxHeightMaxRadius(liftconditions, radiusMax, height)
            Return True
        End If
        Return False

    End Function

    Private Function CannotReachMinHeightAtMaxRadius(liftconditions As LiftPlanTypes.LiftConditions, slewCantGradAtPitch As IHelperFunctions.SlewCantGradAtPitch, ByRef msg As String) As Boolean
        'if min radius fails recalculate min radius based on boom angle and min boom angle, using min height
        'get the max reach of the machine to determine out of reach criteria 
        Dim radius = liftconditions.RadiusMax
        _helper.SetSensors(slewCantGradAtPitch)
        ' Same 100-step radius search as the max-height case, but tested at HeightMin.
        While Not _helper.IsHeightRadiusReachable(radius, liftconditions.HeightMin, liftconditions.HeightRestriction) _
        And radius > liftconditions.RadiusMin
            radius -= 100
        End While

        ' An unchanged radius means the max-radius, min-height corner was reachable on the first
        ' test.
        If radius <> liftconditions.RadiusMax Then
            ' only return out of reach condition if the radius isn't valid
            msg = _reportingStrings.OutOfReachMinHeightMaxRadius(liftconditions, radius)
            Return True
        End If

        Return False
    End Function

    Private Function CannotReachMaxHeightAtMinRadius(liftconditions As LiftPlanTypes.LiftConditions, slewCantGradAtPitch As IHelperFunctions.SlewCantGradAtPitch, ByRef msg As String) As Boolean
        _helper.SetSensors(slewCantGradAtPitch)
        ' There is no search here, only a single test at the exact min-radius, max-height corner.
        If Not _helper.IsHeightRadiusReachable(liftconditions.RadiusMin, liftconditions.HeightMax, liftconditions.HeightRestriction) Then
            ' only return out of reach condition if the radius isn't valid
            msg = _reportingStrings.OutOfReachMaxHeightMinRadius(liftconditions)
            Return True
        End If
        Return False
    End Function

    Private Function CannotReachMinHeightAtMinRadius(liftconditions As LiftPlanTypes.LiftConditions, slewCantGradAtPitch As IHelperFunctions.SlewCantGradAtPitch, ByRef msg As String) As Boolean
        _helper.SetSensors(slewCantGradAtPitch)
        ' This is a single test at the min-radius, min-height corner. The message is set only on
        ' failure.
        If Not _helper.IsHeightRadiusReachable(liftconditions.RadiusMin, liftconditions.HeightMin, liftconditions.HeightRestriction) Then
            msg = _reportingStrings.OutOfReachMinHeightMinRadius(liftconditions)
            Return True
        End If

        Return False
    End Function

End Class
