' Searches a grid of slew angle, cant, grade, radius and hook height for the lowest rated capacity
' that the machine model gives for a requested lift, then turns the findings into the display and
' clipboard text of a LiftResult. FindLifts drives a run: it configures the model, narrows the
' requested arcs for wall or distance limits, checks the input, resets the run state, and scans
' each requested arc with GetSafeSlewSectors. That scan sets the model's sensors and calls
' IsSafeLiftForCantGradRadiusHeight and ComputeCapacity for every grid point. Those calls
' accumulate into the shared fields _liftResult, _dataFoundAtLowestCapacity, _capFound and
' _lastProgress, which InitialiseLiftResult must reset first. Afterwards the model is moved back
' to the configuration with the lowest capacity so that the arm plot shows it.
Option Explicit On
Imports TeldeVio.Protection.BackStability
Imports TeldeVio.Protection.MachineModel
Imports TeldeVio.SharedSystemTypes

Partial Public Class LiftPlan
    Implements ILiftPlan
    Private ReadOnly _machineModel As MachineModel.MachineModel
    Private ReadOnly _inputValidation As InputValidation
    Private ReadOnly _helper As IHelperFunctions
    Private ReadOnly _backStabilityDataAccess As BackStability.IBackStabilityDataAccess
    Private ReadOnly _reportingStrings As ReportingStrings
    ''' <summary>
    ''' Compared with the integer loading from GetLoading; the warning text below spells out the
    ''' same 90, so the two must be changed together.
    ''' </summary>
    Const CopStandardThresholdPercentage = 90
    Const AvailableLiftAboveCopStandardWarning = "Available lift capacity is above the 90% threshold allowed by COP Standard"

    ''' <summary>
    ''' Kept for the whole run so the private scan and format members can read the request without
    ''' it being passed to each of them.
    ''' </summary>
    Private _liftConditions As LiftPlanTypes.LiftConditions
    Private _liftResult As LiftPlanTypes.LiftResult
    ''' <summary>
    ''' Holds the capacity, position, sensor readings and boom angles at the point with the lowest
    ''' capacity seen so far; NoteDataAtLowestCapacity fills it and the formatters read it.
    ''' </summary>
    Private _dataFoundAtLowestCapacity As LiftPlanInternalTypes.DataAtLowestCapacity
    ''' <summary>
    ''' Filled from the helper for each run; the scan loops iterate these three lists as the radius,
    ''' cant and grade dimensions of the grid.
    ''' </summary>
    Private _radii As List(Of Integer)
    Private _cantValues As List(Of Double)
    Private _gradValues As List(Of Double)
    ''' <summary>
    ''' Last percentage raised, so Progress fires only when the whole-number percentage changes.
    ''' </summary>
    Private _lastProgress As Integer = 0
    Public Event Progress(percent As Integer) Implements ILiftPlan.Progress

    ''' <summary>
    ''' Only stores its collaborators; the model and result state are set up by each call to
    ''' FindLifts or GetMaxHeightRadius.
    ''' </summary>
    Sub New(ByVal machineSettings As MachineModel.MachineModel,
            ByVal inputValidation As InputValidation,
            ByVal helper As IHelperFunctions,
            ByVal backStabilityDataAccess As BackStability.IBackStabilityDataAccess,
            ByVal reportingStrings As ReportingStrings)
        _machineModel = machineSettings
        _inputValidation = inputValidation
        _helper = helper
        _backStabilityDataAccess = backStabilityDataAccess
        _reportingStrings = reportingStrings
    End Sub

    Function FindLifts(liftConditions As LiftPlanTypes.LiftConditions) As LiftPlanTypes.LiftResult Implements ILiftPlan.FindLifts
        ' Keep the request for the private members, which read _liftConditions rather than take it
        ' as a parameter.
        _liftConditions = liftConditions

        ' The model is configured from these conditions before anything else reads it.
        _machineModel.Update(GetMachineConditions(_liftConditions))
        ' These lists and the lowest-capacity record are reset before ValidInput, so an invalid
        ' request returns empty safe arcs and not those of the previous call; the other fields of
        ' _liftResult keep what earlier calls left.
        _liftResult.SafeArcsFirstArcRequest = New List(Of LiftPlanTypes.SlewArcStruct)()
        _liftResult.SafeArcsSecondArcRequest = New List(Of LiftPlanTypes.SlewArcStruct)()
        _dataFoundAtLowestCapacity = New LiftPlanInternalTypes.DataAtLowestCapacity()

        ' Narrows RequestedArcs and sets the wall or distance angles before validation and before
        ' the scan, so the scan and LiftOk both work on the narrowed arcs.
        CalculateWallOrDistanceSlewAngles(_liftConditions)
        If (ValidInput()) Then

            ' Must come before the scan: it zeroes the accumulators and sets
            ' ExpectedNumberCalculations, which SendProgress divides by.
            InitialiseLiftResult(liftConditions)
            _radii = _helper.GetRadiiRequest(liftConditions)
            _cantValues = _helper.GetCantRequests(liftConditions)
            _gradValues = _helper.GetGradRequests(liftConditions)
            _liftResult.BackwardsInstability.Clear()

            ' RequestedArcs must hold at least one arc because Item(0) is read unconditionally; a
            ' second arc is scanned only when it is present.
            _liftResult.SafeArcsFirstArcRequest = GetSafeSlewSectors(liftConditions.RequestedArcs.Item(0))
            If (liftConditions.RequestedArcs.Count > 1) Then _liftResult.SafeArcsSecondArcRequest = GetSafeSlewSectors(liftConditions.RequestedArcs.Item(1))

            ' Runs only after both scans, because LiftOk compares the safe arcs found with the
            ' requested ones.
            FormatResults()
            ' Puts the model back at the boom angles, slew, cant and grade recorded at the lowest
            ' capacity, because the scan leaves it at the last grid point;
            ' GetArmPlotAtLowestCapacity then reads the plot of this configuration.
            _machineModel.CalculateArmHeightSolutionForBoomAngles(
                            {_dataFoundAtLowestCapacity.Stub,
                             _dataFoundAtLowestCapacity.Fore,
                             _dataFoundAtLowestCapacity.Dipp,
                             _dataFoundAtLowestCapacity.Jib},
                                     _dataFoundAtLowestCapacity.Slew,
                                     _dataFoundAtLowestCapacity.Cant,
                                     _dataFoundAtLowestCapacity.Grad)
            _liftResult.ArmPlotResult = GetArmPlotAtLowestCapacity()
        End If
        Return _liftResult
    End Function

    ''' <summary>
    ''' Copies the lift flags into MachineConditions and picks one hook point.
    ''' </summary>
    Shared Function GetMachineConditions(liftConditions As LiftPlanTypes.LiftConditions) As MachineConditions
        Dim machineConditions As New MachineConditions With {
            .IsRoad = liftConditions.IsRoad,
            .AxleLockState = liftConditions.AxleLockState,
            .IsLul = liftConditions.IsLul,
            .IsCwtOut = liftConditions.IsCwtOut,
            .IsLoRail = liftConditions.IsLoRail,
            .IsTandem = liftConditions.IsTandem,
            .IsStabiliser = liftConditions.IsStabiliser,
            .CantDegrees = liftConditions.CantDegrees,
            .GradDegrees = liftConditions.GradDegrees,
            .HasJib = liftConditions.RadJibChecked,
            .ExtChecked = liftConditions.ExtChecked,
            .ExtnPos = liftConditions.ExtnPos,
            .HasStandardDipper = liftConditions.RadStandardDipperChecked
        }
        ' The checks run in order of precedence. With both the jib and BP checked the result is
        ' JIBLP, and with nothing checked it falls back to BP.
        If (liftConditions.RadJibChecked) Then
            machineConditions.HookPoint = EnumHookOn.JIBLP
        ElseIf (liftConditions.BpChecked) Then
            machineConditions.HookPoint = EnumHookOn.BP
        ElseIf (liftConditions.Alp1Checked) Then
            machineConditions.HookPoint = EnumHookOn.ALP1
        ElseIf (liftConditions.QhChecked) Then
            machineConditions.HookPoint = EnumHookOn.QH
        ElseIf (liftConditions.Alp2Checked) Then
            machineConditions.HookPoint = EnumHookOn.ALP2
        Else
            machineConditions.HookPoint = EnumHookOn.BP
        End If
        Return machineConditions
    End Function

    ''' <summary>
    ''' Left and right limits are applied independently; each one rewrites the requested arcs, so
    ''' with both set the arcs are cut from both sides.
    ''' </summary>
    Private Sub CalculateWallOrDistanceSlewAngles(ByRef liftConditions As LiftPlanTypes.LiftConditions)
        If (liftConditions.WallLeftChecked Or liftConditions.LeftDistanceToHook) Then
            CalculateLeftWallDistanceSlewArc(liftConditions)
        End If
        If (liftConditions.WallRightChecked Or liftConditions.RightDistanceToHook) Then
            CalculateRightWallDistanceSlewArc(liftConditions)
        End If
    End Sub

    ''' <summary>
    ''' Overloaded with the three-argument function below. The wall or distance arc comes from the
    ''' helper, its MaxAngle is reported, and each requested arc is cut by it.
    ''' </summary>
    Private Sub CalculateRightWallDistanceSlewArc(ByVal liftConditions As LiftPlanTypes.LiftConditions)
        Dim wallArc As LiftPlanTypes.SlewArcStruct
        If (liftConditions.WallRightChecked) Then
            wallArc = _helper.ComputeRightSlewMinForWall(liftConditions, liftConditions.RightWallDistance)
        Else
            wallArc = _helper.ComputeRightSlewMinForDistance(liftConditions, liftConditions.RightWallDistance)
        End If
        _liftResult.RightWallOrDistanceAngle = wallArc.MaxAngle

        ' The second arc is cut with the toggle inverted, so the two requested arcs lose opposite
        ' ends to the same wall arc.
        liftConditions.RequestedArcs(0) = CalculateRightWallDistanceSlewArc(liftConditions.ToggleSlewRange, wallArc, liftConditions.RequestedArcs(0))

        If (liftConditions.RequestedArcs.Count > 1) Then
            liftConditions.RequestedArcs(1) = CalculateRightWallDistanceSlewArc(Not liftConditions.ToggleSlewRange, wallArc, liftConditions.RequestedArcs(1))
        End If
    End Sub

    ''' <summary>
    ''' Example: requested 0..90 and wall arc 40..60 give 0..40 when toggled, and 60..90 when not.
    ''' </summary>
    Private Function CalculateRightWallDistanceSlewArc(toggleSlewRange As Boolean, wallArc As LiftPlanTypes.SlewArcStruct, requestedArcs As LiftPlanTypes.SlewArcStruct)
        If toggleSlewRange Then
            Return New LiftPlanTypes.SlewArcStruct(requestedArcs.MinAngle, wallArc.MinAngle)
        Else
            Return New LiftPlanTypes.SlewArcStruct(wallArc.MaxAngle, requestedArcs.MaxAngle)
        End If
    End Function

    ''' <summary>
    ''' Mirror of the right-hand case: the same toggle keeps the opposite end of the arc to the one
    ''' the right-hand overload keeps.
    ''' </summary>
    Private Sub CalculateLeftWallDistanceSlewArc(ByVal liftConditions As LiftPlanTypes.LiftConditions)
        Dim wallArc As LiftPlanTypes.SlewArcStruct
        If (liftConditions.WallLeftChecked) Then
            wallArc = _helper.ComputeLeftSlewMinForWall(liftConditions, liftConditions.LeftWallDistance)
        Else
            wallArc = _helper.ComputeLeftSlewMinForDistance(liftConditions, liftConditions.LeftWallDistance)
        End If
        _liftResult.LeftWallOrDistanceAngle = wallArc.MaxAngle

        liftConditions.RequestedArcs(0) = CalculateLeftWallDistanceSlewArc(liftConditions.ToggleSlewRange, wallArc, liftConditions.RequestedArcs(0))

        If (liftConditions.RequestedArcs.Count > 1) Then
            liftConditions.RequestedArcs(1) = CalculateLeftWallDistanceSlewArc(Not liftConditions.ToggleSlewRange, wallArc, liftConditions.RequestedArcs(1))
        End If
    End Sub

    ''' <summary>
    ''' Example: requested 0..90 and wall arc 40..60 give 60..90 when toggled, and 0..40 when not,
    ''' which is the reverse of the right-hand overload.
    ''' </summary>
    Private Function CalculateLeftWallDistanceSlewArc(toggleSlewRange As Boolean, wallArc As LiftPlanTypes.SlewArcStruct, requestedArcs As LiftPlanTypes.SlewArcStruct)
        If toggleSlewRange Then
            Return New LiftPlanTypes.SlewArcStruct(wallArc.MaxAngle, requestedArcs.MaxAngle)
        Else
            Return New LiftPlanTypes.SlewArcStruct(requestedArcs.MinAngle, wallArc.MinAngle)
        End If
    End Function

    ''' <summary>
    ''' Each formatter reads the scan results from _liftResult and _dataFoundAtLowestCapacity, so
    ''' this must run after GetSafeSlewSectors has filled both arc lists.
    ''' </summary>
    Private Sub FormatResults()
        FormatMaxHeightAndRating()
        FormatCopSummary()
        FormatClipboardResults()
        FormatMaxDistances()
        FormatBackStab()
        FormatSafeArcs()
        FormatDataAtLowestCapacity()
    End Sub

    Private Sub FormatMaxHeightAndRating()
        _liftResult.LiftOk = LiftOk()
        _liftResult.MinRatedCapacitySummary = _reportingStrings.DataFoundAtLowestCapacity(_dataFoundAtLowestCapacity)
        ' TopHighest is divided by 1000 to give metres, so a TopHighest of 12340 is shown as
        ' "12.34".
        _liftResult.MaxArmHeight = "Max Arm Height is " & _reportingStrings.Format2Dp(_liftResult.TopHighest / 1000) & " m"
        _liftResult.MaxHeight = _reportingStrings.Format2Dp(_liftResult.TopHighest / 1000)
        ' The value is a comparison, not an assignment: PressureLtd is True only when the recorded
        ' PressureLtd equals 1.
        _liftResult.PressureLtd = _dataFoundAtLowestCapacity.PressureLtd = 1
    End Sub

    Private Sub FormatCopSummary()
        ' Example: a capacity of 5234 becomes 5.23.
        _liftResult.MinRatedCapacity = _reportingStrings.Format2Dp(Math.Round(_dataFoundAtLowestCapacity.Capacity / 1000, 2))
        ' The warning is raised only for a lift that LiftOk accepts and that uses more than 90
        ' percent of the lowest capacity. Example: a load of 4530 on a capacity of 5000 rounds to
        ' 91 and warns, while 4500 gives exactly 90 and does not. The warning text itself is
        ' always set; this flag decides whether it applies.
        _liftResult.AvailableLiftAboveCopStandard = LiftOk() And GetLoading() > CopStandardThresholdPercentage
        _liftResult.AvailableLiftAboveCopStandardWarning = AvailableLiftAboveCopStandardWarning
        _liftResult.Loading = _reportingStrings.FormatPercentage(GetLoading())
    End Sub

    Private Sub FormatClipboardResults()
        _liftResult.ClipboardInputSettings = _reportingStrings.InputSettings(_liftConditions)
        _liftResult.ClipboardMinCapacityHeightLoad = _reportingStrings.MinCapacityHeightLoad(_liftConditions, _dataFoundAtLowestCapacity)
        _liftResult.ClipboardNumberOfSafeArcsAtHeight = _reportingStrings.NumberOfSafeArcsAtHeight(_liftConditions, _liftResult, _dataFoundAtLowestCapacity)
        _liftResult.ClipboardSafeArcs = _reportingStrings.SafeArcs(_liftResult)
    End Sub

    Private Sub FormatMaxDistances()
        ' Left offsets are stored as negative numbers (see SetDistancesToLiftPoint), so Abs turns
        ' them into distances; right offsets are already non-negative.
        _liftResult.MaxLeftDistanceLiftPoint = _reportingStrings.Format2Dp(Math.Abs(_liftResult.MaxLeftDistanceToLiftPoint) / 1000)
        _liftResult.MaxLeftDistanceArm = _reportingStrings.Format2Dp(Math.Abs(_liftResult.MaxLeftDistanceToEndArm) / 1000)
        _liftResult.MaxRightDistanceLiftPoint = _reportingStrings.Format2Dp(_liftResult.MaxRightDistanceToLiftPoint / 1000)
        _liftResult.MaxRightDistanceArm = _reportingStrings.Format2Dp(_liftResult.MaxRightDistanceToEndArm / 1000)
    End Sub

    ''' <summary>
    ''' Text is produced only for the sides where NoteBackwardsInstability recorded an arc during
    ''' the scan.
    ''' </summary>
    Private Sub FormatBackStab()
        If (_liftResult.BackwardsInstability.RightHandArc.HasValue) Then _liftResult.BackwardsInstability.BackstabConditionRightHandArc =
                "BACKWARDS RESTRICTED, " + _reportingStrings.BackStabilityArc(_liftResult.BackwardsInstability.RightHandArc.Value)

        If (_liftResult.BackwardsInstability.LeftHandArc.HasValue) Then _liftResult.BackwardsInstability.BackstabConditionLeftHandArc =
                "BACKWARDS RESTRICTED, " + _reportingStrings.BackStabilityArc(_liftResult.BackwardsInstability.LeftHandArc.Value)
    End Sub

    Private Sub FormatSafeArcs()
        _liftResult.ArcTop = _reportingStrings.SafeArcTop(_liftResult)
        _liftResult.ArcBot = _reportingStrings.SafeArcBottom(_liftResult)
        _liftResult.SafeArcs = _reportingStrings.NumberOfSafeArcsAtHeight(_liftConditions, _liftResult, _dataFoundAtLowestCapacity)
        _liftResult.SafeArcsSummary = _reportingStrings.SafeArcs(_liftResult)
    End Sub

    ''' <summary>
    ''' The foreboom and jib fields are filled only when the model has a foreboom or the jib is
    ''' selected. Otherwise only the Enabled flag is cleared, and the text keeps its earlier value.
    ''' </summary>
    Private Sub FormatDataAtLowestCapacity()
        _liftResult.SlewText = _reportingStrings.FormatNoDp(_dataFoundAtLowestCapacity.Slew)
        _liftResult.RadText = _reportingStrings.Format1Dp(_dataFoundAtLowestCapacity.Radius / 1000)
        _liftResult.HeightText = _reportingStrings.Format1Dp(_dataFoundAtLowestCapacity.Height / 1000)
        _liftResult.CantText = _reportingStrings.Format1Dp(_dataFoundAtLowestCapacity.Cant)
        _liftResult.GradText = _reportingStrings.Format1Dp(_dataFoundAtLowestCapacity.Grad)
        _liftResult.StubText = _reportingStrings.FormatNoDp(_dataFoundAtLowestCapacity.Stub)

        If _machineModel.HasForeboom() Then
            _liftResult.ForeText = _reportingStrings.FormatNoDp(_dataFoundAtLowestCapacity.Fore)
            _liftResult.ForeEnabled = True
        Else
            _liftResult.ForeEnabled = False
        End If

        _liftResult.DippText = _reportingStrings.FormatNoDp(_dataFoundAtLowestCapacity.Dipp)

        If _liftConditions.RadJibChecked Then
            _liftResult.JibText = _reportingStrings.FormatNoDp(_dataFoundAtLowestCapacity.Jib)
            _liftResult.JibEnabled = True
        Else
            _liftResult.JibEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Separate from FindLifts, but it shares _liftConditions and the model, and overwrites both.
    ''' Sizes are divided by 1000 for display, so a RadiusMax of 12500 is shown as "12.50".
    ''' </summary>
    Public Function GetMaxHeightRadius(ByVal liftConditions As LiftPlanTypes.LiftConditions _
        ) As LiftPlanTypes.MaxHeightRadius Implements ILiftPlan.GetMaxHeightRadius
        _liftConditions = liftConditions
        _machineModel.Update(GetMachineConditions(_liftConditions))
        Dim maxHeightRadius As LiftPlanTypes.MaxHeightRadius
        maxHeightRadius.MaxGivenRadius = _reportingStrings.Format2Dp(_liftConditions.RadiusMax / 1000)
        maxHeightRadius.MaxGivenHeight = _reportingStrings.Format2Dp(_liftConditions.HeightMax / 1000)
        maxHeightRadius.MaxHeightGivenRadius = _reportingStrings.Format2Dp((_helper.GetMaxReachableHeightAtMaxRadius(_liftConditions)) / 1000)
        maxHeightRadius.MaxRadiusGivenHeight = _reportingStrings.Format2Dp((_helper.GetMaxReachableRadiusAtMaxHeight(_liftConditions)) / 1000)
        Return maxHeightRadius
    End Function

    ''' <summary>
    ''' GetArmPlotAtLowestCapacity looks these names up by the numeric hook point value, so position
    ''' n must hold the name for value n.
    ''' </summary>
    Private Function HookText() As String()
        return {
            "BP",
            "ALP1",
            "QH",
            "JIBLP",
            "ALP2"
        }
        
    End Function

    ''' <summary>
    ''' Every value is read from the model's current state, which FindLifts has just set to the
    ''' lowest-capacity configuration.
    ''' </summary>
    Private Function GetArmPlotAtLowestCapacity() As LiftPlanTypes.ArmPlotResult
        Dim _armPlotResult As New LiftPlanTypes.ArmPlotResult()
        _armPlotResult.HighestTarget = _machineModel.GetVerticalArmPlot().HighestTarget
        _armPlotResult.EndArmToSlewCentreAhead = _machineModel.GetVerticalArmPlot().EndArmToSlewCentreAhead
        _armPlotResult.HookToSlewCentre = TeldeVio.Utilities.VerticalPoint.Convert(_machineModel.GetVerticalArmPlot().HookToSlewCentre)
        _armPlotResult.StubPin = TeldeVio.Utilities.VerticalPoint.Convert(_machineModel.GetVerticalArmPlot().StubPin)

        _armPlotResult.StubPinHeight = _machineModel.[Heights].GetStubPinHeight()

        _armPlotResult.TurretPitch = _machineModel.[GetTurret]().Pitch

        _armPlotResult.IsRoad = _machineModel.[GetSystemState]().IsRoad
        ' Hook point values past the end of the name list are shown as "UNK".
        _armPlotResult.HookText = If(_machineModel.[GetHook]().HookPoint < HookText.Length, HookText()(_machineModel.[GetHook]().HookPoint), "UNK")

        _armPlotResult.IsMonoBoom = Not _machineModel.HasForeboom

        _armPlotResult.Points = New List(Of VerticalCoordinate)()
        _armPlotResult.MonoBoomPoints = New List(Of VerticalCoordinate)()
        _armPlotResult.MonoBoomIntersection = New List(Of VerticalCoordinate)()
        ' The flag starts True and is cleared after the first boom plot, so only the first plot
        ' feeds the two mono-boom lists. That plot needs at least four points, because indices 0,
        ' 2 and 3 are read.
        Dim doneMonoBoom = True

        For Each boom As TeldeVio.Protection.Arm.IVertical.BoomPlotsStruct In _machineModel.GetVerticalArmPlot.GetCurrentBoomPlots
            If doneMonoBoom Then
                _armPlotResult.MonoBoomPoints.Add(TeldeVio.Utilities.VerticalPoint.Convert(boom.Booms(0)))
                _armPlotResult.MonoBoomPoints.Add(TeldeVio.Utilities.VerticalPoint.Convert(boom.Booms(3)))
                Dim intersectionPoint = TeldeVio.Utilities.VerticalPoint.GetIntersect(boom.Booms(0), boom.Booms(3), boom.Booms(2))
                _armPlotResult.MonoBoomIntersection.Add(TeldeVio.Utilities.VerticalPoint.Convert(intersectionPoint))
                _armPlotResult.MonoBoomIntersection.Add(TeldeVio.Utilities.VerticalPoint.Convert(boom.Booms(2)))
                doneMonoBoom = False
            End If
            ' Points receives every point of every boom plot, in plot order.
            For i = 0 To boom.Booms.Count - 1
                _armPlotResult.Points.Add(TeldeVio.Utilities.VerticalPoint.Convert(boom.Booms(i)))
            Next
        Next

        ' Each boom plot adds two pins: its second point and its second-to-last point.
        _armPlotResult.Pins = New List(Of VerticalCoordinate)()
        For Each boom As TeldeVio.Protection.Arm.IVertical.BoomPlotsStruct In _machineModel.GetVerticalArmPlot.GetCurrentBoomPlots
            _armPlotResult.Pins.Add(TeldeVio.Utilities.VerticalPoint.Convert(boom.Booms(0 + 1)))
            _armPlotResult.Pins.Add(TeldeVio.Utilities.VerticalPoint.Convert(boom.Booms(boom.Booms.Count - 2)))
        Next
        Return _armPlotResult
    End Function

    ''' <summary>
    ''' A lift is accepted only if the lowest capacity is strictly above the load and every
    ''' requested arc came back whole. This means the first safe arc must equal the requested arc
    ''' exactly. Example: a request of 0..90 scanned as 0..40 and 50..90 fails, because the first
    ''' safe arc is 0..40.
    ''' </summary>
    Private Function LiftOk() As Boolean
        Dim isOk = _dataFoundAtLowestCapacity.Capacity > _liftConditions.TotalLoad

        ' An empty safe-arc list means no requested angle was safe, which also fails the lift.
        If _liftResult.SafeArcsFirstArcRequest.Count > 0 Then
            If (_liftConditions.RequestedArcs(0).MinAngle <> _liftResult.SafeArcsFirstArcRequest(0).MinAngle Or _
                _liftConditions.RequestedArcs(0).MaxAngle <> _liftResult.SafeArcsFirstArcRequest(0).MaxAngle) Then isOk = False
        Else
            isOk = False
        End If
        If _liftConditions.RequestedArcs.Count > 1 Then
            If _liftResult.SafeArcsSecondArcRequest.Count >= 1 Then
                If (_liftConditions.RequestedArcs(1).MinAngle <> _liftResult.SafeArcsSecondArcRequest(0).MinAngle Or _
                    _liftConditions.RequestedArcs(1).MaxAngle <> _liftResult.SafeArcsSecondArcRequest(0).MaxAngle) Then isOk = False
            Else
                isOk = False
            End If
        End If
        Return isOk
    End Function

    ''' <summary>
    ''' Loading is the load as a whole-number percentage of the lowest capacity, converted to
    ''' Integer with rounding. A capacity of zero or less gives 0 instead of a division.
    ''' </summary>
    Private Function GetLoading() As Integer
        If (_dataFoundAtLowestCapacity.Capacity > 0) Then
            Return _liftConditions.TotalLoad * 100.0 / _dataFoundAtLowestCapacity.Capacity
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Counts the grid points that the scan computes, which is one per ComputeCapacity call.
    ''' Example: 3 radii, 2 cants, 1 grade, heights from 1000 to 2000 (11 steps of 100) and one arc
    ''' 0..90 (91 angles) give 3*2*1*11*91 = 6006.
    ''' </summary>
    Private Function TotalNumberOfExpectedCalculations(liftConditions As LiftPlanTypes.LiftConditions)
        _radii = _helper.GetRadiiRequest(liftConditions)
        _cantValues = _helper.GetCantRequests(liftConditions)
        _gradValues = _helper.GetGradRequests(liftConditions)
        Dim slewAngleUnwrapped = _helper.GetUnwrappedSlewRequest(liftConditions.RequestedArcs.Item(0))
        ' Slew is scanned in one-degree steps with both ends included, matching the For loop in
        ' GetSafeSlewSectors.
        Dim numSlewAngles As Integer = (slewAngleUnwrapped.MaxAngle - slewAngleUnwrapped.MinAngle) / 1 + 1
        Dim numSlewAngles2 As Integer = 0
        If (liftConditions.RequestedArcs.Count > 1) Then
            slewAngleUnwrapped = _helper.GetUnwrappedSlewRequest(liftConditions.RequestedArcs.Item(1))
            numSlewAngles2 = (slewAngleUnwrapped.MaxAngle - slewAngleUnwrapped.MinAngle) / 1 + 1
        End If
        Dim numHeights As Double = ((liftConditions.HeightMax - liftConditions.HeightMin) / 100) + 1
        Return _radii.Count * _cantValues.Count * _gradValues.Count * numHeights * (numSlewAngles + numSlewAngles2)
    End Function

    ''' <summary>
    ''' Called once for each valid FindLifts run, before any scanning. It zeroes every accumulator
    ''' that the scan only raises or lowers.
    ''' </summary>
    Private Sub InitialiseLiftResult(ByVal liftConditions As LiftPlanTypes.LiftConditions)
        _liftResult.TopHighest = 0
        _liftResult.CalculationCounter = 0
        _liftResult.MaxLeftDistanceToLiftPoint = 0
        _liftResult.MaxRightDistanceToLiftPoint = 0
        _liftResult.MaxLeftDistanceToEndArm = 0
        _liftResult.MaxRightDistanceToEndArm = 0
        _liftResult.BackwardsInstability = New LiftPlanTypes.BackwardsInstabilityStructure()
        _liftResult.SafeArcsFirstArcRequest = New List(Of LiftPlanTypes.SlewArcStruct)()
        _liftResult.SafeArcsSecondArcRequest = New List(Of LiftPlanTypes.SlewArcStruct)()
        ' Resets the running minimum so that NoteCapacity compares against this starting value and
        ' not against the previous run's lowest capacity.
        _capFound = &HF423F
        _lastProgress = 0
        _liftResult.ExpectedNumberCalculations = TotalNumberOfExpectedCalculations(liftConditions)
    End Sub

    ''' <summary>
    ''' Running minimum of the model's capacity across every computed point of both arcs in a run;
    ''' only NoteCapacity lowers it.
    ''' </summary>
    Private _capFound As Double

    ''' <summary>
    ''' Scans every whole degree of the unwrapped request and returns the unbroken runs of safe
    ''' angles, stored as wrapped angles. Example: for 10..20 with 13 and 14 unsafe, 10..12 closes
    ''' at 13, 14 adds nothing, and 15..20 closes at the last angle.
    ''' </summary>
    Private Function GetSafeSlewSectors(ByVal requestedArc As LiftPlanTypes.SlewArcStruct)
        Dim rangeFound = False

        Dim safeAngle As Boolean
        Dim safeArcs = New List(Of LiftPlanTypes.SlewArcStruct)()
        Dim displayableArc As LiftPlanTypes.SlewArcStruct = _helper.GetUnwrappedSlewRequest(requestedArc)
        ' SlewArcStruct is a value type, since BackwardsInstability holds it in a Nullable, so Add
        ' stores a copy and reusing slewRequests afterwards leaves the stored arcs unchanged.
        Dim slewRequests As New LiftPlanTypes.SlewArcStruct(displayableArc.MinAngle, displayableArc.MinAngle)
        For unWrappedSlew As Integer = displayableArc.MinAngle To displayableArc.MaxAngle
            Dim slewInt = TeldeVio.Utilities.Math.Mod360(unWrappedSlew)
            ' The model's slew must be set before the inner scan, which reads the slew back for
            ' the lowest-capacity record.
            _machineModel.SetSlewSensor(CDbl(slewInt))
            safeAngle = IsSafeLiftForCantGradRadiusHeight(slewInt)

            ' An arc closes on the first unsafe angle or on the last requested angle. A safe last
            ' angle ends the open arc, or opens one of its own. Stored angles are wrapped, so
            ' unwrapped 350..370 is reported as 350..10, with MinAngle greater than MaxAngle.
            If Not safeAngle Or unWrappedSlew = displayableArc.MaxAngle Then
                If safeAngle And Not rangeFound Then
                    slewRequests.MinAngle = slewInt
                    rangeFound = True
                End If
                If rangeFound Then
                    If (safeAngle) Then
                        slewRequests.MaxAngle = slewInt
                    End If
                    safeArcs.Add(slewRequests)
                    rangeFound = False
                End If
            Else
                If (Not rangeFound) Then
                    slewRequests.MinAngle = slewInt
                End If
                rangeFound = True
                slewRequests.MaxAngle = slewInt
            End If
        Next
        Return safeArcs
    End Function

    ''' <summary>
    ''' An angle is safe only if every cant, grade, radius and height point is reachable and has
    ''' capacity at least equal to the load. A load equal to the capacity passes here, while LiftOk
    ''' requires the capacity to be strictly higher.
    ''' </summary>
    Private Function IsSafeLiftForCantGradRadiusHeight(ByVal slewInt As Integer) As Boolean
        Dim safeLift = True
        ' The loops never stop early: every grid point is computed even after a failure, so the
        ' counter, the highest point, the lowest capacity and the distances cover the whole grid,
        ' and progress reaches the expected total.
        For Each cantVal As Double In _cantValues
            _machineModel.SetCantSensor(cantVal)
            For Each gradVal As Double In _gradValues
                _machineModel.SetGradSensor(CDbl(gradVal))
                ' The turret is recomputed once for each cant and grade pair, after both sensors
                ' are set and before any capacity on that pair.
                _machineModel.TurretExecute()
                For Each spotRadius In _radii
                    ' Heights step by 100 from HeightMin up to HeightMax, and HeightMax is
                    ' included only when the span is a multiple of 100.
                    For spotHeight = _liftConditions.HeightMin To _liftConditions.HeightMax Step 100
                        Dim safeHeightAndRadius = ComputeCapacity(slewInt, spotRadius, spotHeight)
                        If (safeHeightAndRadius) Then
                            If _liftConditions.TotalLoad > _machineModel.MaxCapacityResult.Capacity Then
                                safeLift = False
                            End If
                        Else
                            safeLift = False
                        End If
                        ' The offsets are recorded for every point, whether or not it was
                        ' reachable.
                        SetDistancesToEndArm(slewInt)
                        SetDistancesToLiftPoint(slewInt)
                    Next
                Next
            Next
        Next
        Return safeLift
    End Function

    ''' <summary>
    ''' Returns False when the helper finds no boom angles for this radius and height under the
    ''' height restriction. Otherwise it solves capacity on the model and records the lowest
    ''' capacity, the highest point and any backward instability.
    ''' </summary>
    Private Function ComputeCapacity(ByVal slewInt As Integer, ByVal spotRadius As Integer, ByVal spotHeight As Integer) As Boolean
        Dim availableBoomAngles = _helper.CalculateBoomAngles(spotRadius, spotHeight, _liftConditions.HeightRestriction)
        ' The counter rises on both paths, so it stays in step with
        ' TotalNumberOfExpectedCalculations.
        _liftResult.CalculationCounter += 1
        If availableBoomAngles Is Nothing = False Then
            Dim maxCapResult As BackStability.IBackwardsStability.BackStabilityResult = _machineModel.CalculateMaxCapSolutionForBoomAngles(availableBoomAngles)
            SendProgress()

            ' These read the model results left by the capacity solve just above, so they must
            ' follow it.
            NoteCapacity(spotRadius, spotHeight)
            NoteHighest()
            If (maxCapResult.IsUnstable) Then NoteBackwardsInstability(slewInt, spotRadius, spotHeight)
            Return True
        End If
        SendProgress()
        Return False
    End Function

    Private Sub SendProgress()
        ' Example: 3003 calculations out of 6006 expected gives 50.
        Dim progressPercent As Integer = _liftResult.CalculationCounter * 100 / _liftResult.ExpectedNumberCalculations
        If _lastProgress <> progressPercent Then
            RaiseEvent Progress(progressPercent)
        End If
        _lastProgress = progressPercent
    End Sub

    ''' <summary>
    ''' The comparison is strict, so on equal capacities the first point found is the one kept.
    ''' </summary>
    Private Sub NoteCapacity(spotRadius As Integer, spotHeight As Integer)
        If (_machineModel.MaxCapacityResult.Capacity < _capFound) Then
            _capFound = _machineModel.MaxCapacityResult.Capacity
            NoteDataAtLowestCapacity(spotRadius, spotHeight)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the largest HighestTarget the model reported across the whole run.
    ''' </summary>
    Private Sub NoteHighest()
        If _liftResult.TopHighest < _machineModel.HighestTarget() Then _liftResult.TopHighest = _machineModel.HighestTarget()
    End Sub

    Private Sub SetDistancesToLiftPoint(ByVal slew As Integer)
        ' The sideways offset of the hook is its horizontal reach times the sine of the slew.
        ' Example: a reach of 10000 gives +5000 at 30 degrees, recorded as right, and −10000 at
        ' 270 degrees, recorded as left.
        Dim dist As Integer = Math.Round(_machineModel.HookToSlewCentre().X * Math.Sin(slew * SharedSystemTypes.Degtorad))
        ' Right offsets keep the largest positive value and left offsets the most negative one.
        ' Both start at 0, so an offset of 0 changes neither.
        If dist >= 0 And dist > _liftResult.MaxRightDistanceToLiftPoint Then
            _liftResult.MaxRightDistanceToLiftPoint = dist
        End If

        If dist < 0 And dist < _liftResult.MaxLeftDistanceToLiftPoint Then
            _liftResult.MaxLeftDistanceToLiftPoint = dist
        End If
    End Sub

    ''' <summary>
    ''' Same rule as SetDistancesToLiftPoint, using the distance from the end of the arm to the slew
    ''' centre instead of the hook reach.
    ''' </summary>
    Private Sub SetDistancesToEndArm(ByVal slew As Integer)
        Dim dist As Integer = Math.Round(_machineModel.EndArmToSlewCentreCurrent() * Math.Sin(slew * SharedSystemTypes.Degtorad))
        If dist >= 0 And dist > _liftResult.MaxRightDistanceToEndArm Then
            _liftResult.MaxRightDistanceToEndArm = dist
        End If

        If dist < 0 And dist < _liftResult.MaxLeftDistanceToEndArm Then
            _liftResult.MaxLeftDistanceToEndArm = dist
        End If
    End Sub

    ''' <summary>
    ''' Slew, cant and grade are read back from the model's sensors, which the scan set before this
    ''' point was computed.
    ''' </summary>
    Private Sub NoteDataAtLowestCapacity(ByVal foundSpotRadius As Double, ByVal foundSpotHeight As Double)
        _dataFoundAtLowestCapacity.Capacity = _machineModel.MaxCapacityResult.Capacity
        _dataFoundAtLowestCapacity.Radius = foundSpotRadius
        _dataFoundAtLowestCapacity.Height = foundSpotHeight
        _dataFoundAtLowestCapacity.Slew = _machineModel.GetSlewSensor()
        _dataFoundAtLowestCapacity.Cant = _machineModel.GetCantSensor()
        _dataFoundAtLowestCapacity.Grad = _machineModel.GetGradSensor()
        _dataFoundAtLowestCapacity.PressureLtd = _machineModel.MaxCapacityResult.PressureLimited
        ' FindLifts later feeds Stub, Fore, Dipp and Jib back to the model in that order, so each
        ' field must hold the angle for its slot.
        _dataFoundAtLowestCapacity.Stub = _machineModel.GetBoomAngle(EBooms.Stub)
        _dataFoundAtLowestCapacity.Fore = _machineModel.GetBoomAngle(EBooms.Fore)
        ' With the jib hook, the dipper and alt-dipper/jib angles fill Dipp and Jib. Otherwise
        ' Dipp takes the alt-dipper angle when one is fitted, and Jib is 0.
        If (_machineModel.HookPoint() = EnumHookOn.JIBLP) Then
            _dataFoundAtLowestCapacity.Dipp = _machineModel.GetBoomAngle(EBooms.Dipper)
            _dataFoundAtLowestCapacity.Jib = _machineModel.GetBoomAngle(EBooms.AltDipJib)
        Else
            If _machineModel.AltDipperFitted() Then
                _dataFoundAtLowestCapacity.Dipp = _machineModel.GetBoomAngle(EBooms.AltDipJib)
            Else
                _dataFoundAtLowestCapacity.Dipp = _machineModel.GetBoomAngle(EBooms.Dipper)
            End If
            _dataFoundAtLowestCapacity.Jib = 0
        End If
    End Sub

    ''' <summary>
    ''' Records at most one arc for each side per run, taken from the first unstable point on that
    ''' side, and adds one warning clause for it with the radius and height where it was found.
    ''' </summary>
    Private Sub NoteBackwardsInstability(ByVal slew As Integer, ByVal radius As Double, ByVal hookHeight As Double)
        _liftResult.BackwardsInstability.Activated = True
        If _liftResult.BackwardsInstability.Warning.Length = 0 Then
            _liftResult.BackwardsInstability.Warning = "Possible Backward Stability,"
        End If
        Dim backStabAngles As LiftPlanTypes.SlewArcStruct
        ' Slews from 180 to 360 count as left and all others, including 0, as right.
        If slew >= 180 And slew <= 360 Then
            If Not _liftResult.BackwardsInstability.LeftHandArc.HasValue Then
                backStabAngles = GetBackStabAngles()
                ' The left arc is the table arc mirrored about 360. Example: 30..60 becomes
                ' 300..330, with the ends swapped so that Min stays below Max.
                _liftResult.BackwardsInstability.LeftHandArc = New LiftPlanTypes.SlewArcStruct(360 - backStabAngles.MaxAngle, 360 - backStabAngles.MinAngle)
                _liftResult.BackwardsInstability.Warning += _reportingStrings.FormatBackStabWarning(_liftResult.BackwardsInstability.LeftHandArc, radius, hookHeight)
            End If
        Else
            If Not _liftResult.BackwardsInstability.RightHandArc.HasValue Then
                backStabAngles = GetBackStabAngles()
                _liftResult.BackwardsInstability.RightHandArc = New LiftPlanTypes.SlewArcStruct(backStabAngles.MinAngle, backStabAngles.MaxAngle)
                _liftResult.BackwardsInstability.Warning += _reportingStrings.FormatBackStabWarning(backStabAngles, radius, hookHeight)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The arc runs from SlewMinus to SlewPlus of the table entry chosen by counterweight state
    ''' (Extended when IsCwtOut) and axle lock state.
    ''' </summary>
    Private Function GetBackStabAngles() As LiftPlanTypes.SlewArcStruct
        Dim slewOffsetMinus As Integer = _backStabilityDataAccess.BackStabilities(If(_liftConditions.IsCwtOut, ECwtState.Extended, ECwtState.Retracted), _liftConditions.AxleLockState).SlewMinus()
        Dim backStabAngles = _backStabilityDataAccess.BackStabilities(If(_liftConditions.IsCwtOut, ECwtState.Extended, ECwtState.Retracted), _liftConditions.AxleLockState)
        Dim backStabArc As New LiftPlanTypes.SlewArcStruct(slewOffsetMinus, backStabAngles.SlewPlus())
        Return backStabArc
    End Function


End Class
