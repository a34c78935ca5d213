' Reads the operator's lift settings from check boxes, radio buttons and text boxes into a
' LiftConditions structure passed by reference, and keeps control visibility, enabled state and
' captions in line with the machine options read from _dataAccess. Initialize sets the controls
' from those options and runs SetRoadRailOptions and SetValidControlOptions before attaching
' handlers. After that, any plain TextBox, RadioButton or CheckBox change raises InputChanged.
' Slew state is shared through the two slew text boxes, the _isFullcircle flag and the string kept
' in btnToggleSlewRange.Tag: the toggle and full-circle buttons rewrite the boxes, and
' SetLiftingOverLabel and GetSlewArcs read them back. The Get methods parse text with Val, so
' unparsable text reads as zero.
Partial Public Class CtlMainFormInput
    Inherits UserControl

    ''' <summary>
    ''' Copies extension, jib, stabiliser and lift-point choices straight from the controls; ExtnPos
    ''' uses Val, so an empty or non-numeric extension box gives 0 rather than an error.
    ''' </summary>
    Private Sub GetExtensionsLiftPoints(ByRef liftConditions As TeldeVio.Protection.LiftPlan.LiftPlanTypes.LiftConditions)
        liftConditions.IsStabiliser = chkStabiliser.Checked
        liftConditions.RadJibChecked = chkJib.Checked
        liftConditions.ExtChecked = chkExt.Checked
        liftConditions.ExtnPos = Val(txtExtention.Text)
        liftConditions.RadStandardDipperChecked = radStandardDipper.Checked

        liftConditions.BpChecked = chkBP.Checked
        liftConditions.Alp1Checked = chkALP1.Checked
        liftConditions.QhChecked = chkQH.Checked
        liftConditions.Alp2Checked = chkALP2.Checked
    End Sub

    ''' <summary>
    ''' The boxes hold metres with decimals; each value is multiplied by 1000 and rounded by CInt,
    ''' so "3.56" becomes 3560 and "1.2345" becomes 1234 (1234.5 rounds to even). Val stops at the
    ''' first character it can't parse, so "2.5m" reads as 2.5 and blank reads as 0.
    ''' </summary>
    Private Sub GetHeightRadiusWalls(ByRef liftConditions As TeldeVio.Protection.LiftPlan.LiftPlanTypes.LiftConditions)
        liftConditions.HeightMin = CInt(Val(txtHeightMin.Text) * 1000)
        liftConditions.HeightMax = CInt(Val(txtHeightMax.Text) * 1000)

        liftConditions.RadiusMin = CInt(Val(txtMinLiftRadius.Text) * 1000)
        liftConditions.RadiusMax = CInt(Val(txtMaxLiftRadius.Text) * 1000)
    End Sub

    ''' <summary>
    ''' On road, cant and gradient are forced to level, but their strings are still built by passing
    ''' zero to GetCantmm and GetGradRatio.
    ''' </summary>
    Private Sub GetCantGrad(ByRef liftConditions As TeldeVio.Protection.LiftPlan.LiftPlanTypes.LiftConditions)
        If btnRoadUse.Checked Then
            liftConditions.CantUdChecked = False
            liftConditions.CantDegrees = 0
            liftConditions.CantString = TeldeVio.Utilities.Math.GetCantmm(Math.Abs(liftConditions.CantDegrees), _dataAccess.RailGauge)
            liftConditions.GradUdChecked = False
            liftConditions.GradDegrees = 0
            liftConditions.GradString = TeldeVio.Utilities.Math.GetGradRatio(Math.Abs(liftConditions.GradDegrees), "LEVEL", btnBrit.Checked)
        Else
            liftConditions.CantUdChecked = btnCantUD.Checked
            ' Down is applied as a sign to the entered cant before GetCantAngle, whereas gradient
            ' below gets its sign after GetGradDegrees; e.g. txtCant "50" with btnCantDn checked
            ' passes -50 along with the rail gauge.
            liftConditions.CantDegrees = TeldeVio.Utilities.Math.GetCantAngle((If(btnCantDn.Checked, -1, 1) * Val(txtCant.Text)), _dataAccess.RailGauge)
            ' The prefix tests down first, then up/down: down gives "-", up/down gives "+-",
            ' otherwise none; the number comes from the absolute cant angle, so the sign appears
            ' only once.
            liftConditions.CantString = (If(btnCantDn.Checked, "-", If(btnCantUD.Checked, "+-", ""))) & TeldeVio.Utilities.Math.GetCantmm(Math.Abs(liftConditions.CantDegrees), _dataAccess.RailGauge)
            liftConditions.GradUdChecked = btnGradUD.Checked
            ' Math.Abs on the entry means a typed "-300" behaves like "300"; direction comes only
            ' from btnGradDn.
            liftConditions.GradDegrees = If(btnGradDn.Checked, -1, 1) * TeldeVio.Utilities.Math.GetGradDegrees(btnBrit.Checked, Math.Abs(Val(txtGrad.Text)))
            liftConditions.GradString = (If(btnGradDn.Checked, "-", If(btnGradUD.Checked, "+-", ""))) & TeldeVio.Utilities.Math.GetGradRatio(Math.Abs(liftConditions.GradDegrees), "LEVEL", btnBrit.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Builds one requested arc from the two slew boxes, plus a mirrored second arc when both ends
    ''' of the machine are selected, and records the toggle state from the button Tag.
    ''' </summary>
    Private Sub GetSlewArcs(ByRef liftConditions As TeldeVio.Protection.LiftPlan.LiftPlanTypes.LiftConditions)
        ' Val then CInt rounds fractional degrees, e.g. "134.6" becomes 135.
        Dim minSlewAngle = CInt(Val(txtSlewMinLeft.Text))
        Dim maxSlewAngle = CInt(Val(txtSlewMaxRight.Text))

        ' In wall or distance-to-hook mode with the Tag reading False, min and max are exchanged,
        ' e.g. boxes 300 and 60 give the arc (60, 300).
        If IsWallOrDistanceToHook() AndAlso Not CBool(btnToggleSlewRange.Tag) Then
            ' SwapValues returns the old min for maxSlewAngle and writes the old max back into
            ' minSlewAngle through its ByRef argument, so both locals end up exchanged.
            maxSlewAngle = SwapValues(maxSlewAngle, minSlewAngle)
        End If

        liftConditions.RequestedArcs = New List(Of TeldeVio.Protection.LiftPlan.LiftPlanTypes.SlewArcStruct)

        liftConditions.RequestedArcs.Add(New TeldeVio.Protection.LiftPlan.LiftPlanTypes.SlewArcStruct(minSlewAngle, maxSlewAngle))

        If chkDoBothEndsOfMachine.Checked Then
            'Reflect about zero, Left becomes right and right becomes left
            TeldeVio.Utilities.Math.ReflectSlewRange(minSlewAngle, maxSlewAngle)
            ' The second arc uses whatever ReflectSlewRange leaves in the two locals; the first
            ' arc's struct was already built from the values before the reflection.
            liftConditions.RequestedArcs.Add(New TeldeVio.Protection.LiftPlan.LiftPlanTypes.SlewArcStruct(minSlewAngle, maxSlewAngle))
        End If

        ' Recorded whether or not the swap above happened, so consumers get the same flag that
        ' Toggleslewrange flips.
        liftConditions.ToggleSlewRange = CBool(btnToggleSlewRange.Tag)
    End Sub

    ''' <summary>
    ''' val1 is copied in and val2 is passed by reference; the result is the original val2. With an
    ''' Integer variable passed to the Object ByRef parameter, Visual Basic writes the converted
    ''' value back on return, which GetSlewArcs relies on. E.g. with max 225 and min 135 it returns
    ''' 135 and sets min to 225.
    ''' </summary>
    Private Function SwapValues(ByVal val1 As Object, ByRef val2 As Object) As Integer
        Dim result = CInt(val1)
        val1 = val2
        val2 = result
        Return CInt(val1)
    End Function

    ''' <summary>
    ''' True when any wall or distance-to-hook box is ticked; Or evaluates all four, which only
    ''' reads properties.
    ''' </summary>
    Private Function IsWallOrDistanceToHook() As Boolean
        Return chkWalLleft.Checked Or chkWallRight.Checked Or chkLeftDistanceToHook.Checked Or chkRightDistanceToHook.Checked
    End Function

    ''' <summary>
    ''' Axle lock state is decoded from both boxes only on rail with twin unlock enabled, where the
    ''' four tick combinations map one to one onto the four lock states.
    ''' </summary>
    Private Sub GetRoadRailAxles(ByRef liftConditions As TeldeVio.Protection.LiftPlan.LiftPlanTypes.LiftConditions)
        liftConditions.IsRoad = btnRoadUse.Checked
        If _dataAccess.TwinUnlockRailAxlesEnabled And Not btnRoadUse.Checked Then
            If Not chkAxleLockFront.Checked AndAlso Not chkAxleLockRear.Checked Then 'no locks
                liftConditions.AxleLockState = (Support.SharedSystemTypes.EnumAxleLockState.AllUnlocked)
            ElseIf chkAxleLockFront.Checked AndAlso chkAxleLockRear.Checked Then 'both locks
                liftConditions.AxleLockState = (Support.SharedSystemTypes.EnumAxleLockState.AllLocked)
            ElseIf chkAxleLockFront.Checked AndAlso Not chkAxleLockRear.Checked Then   'just front lock
                liftConditions.AxleLockState = (Support.SharedSystemTypes.EnumAxleLockState.FrontLockedRearUnlocked)
            ElseIf Not chkAxleLockFront.Checked AndAlso chkAxleLockRear.Checked Then 'just rear lock 
                liftConditions.AxleLockState = (Support.SharedSystemTypes.EnumAxleLockState.FrontUnlockedRearLocked)
            End If
        Else
            ' On road, or without twin unlock, only the front box counts: ticked gives AllLocked
            ' and unticked gives AllUnlocked, while the rear box is ignored.
            If chkAxleLockFront.Checked Then
                liftConditions.AxleLockState = (Support.SharedSystemTypes.EnumAxleLockState.AllLocked)
            Else
                liftConditions.AxleLockState = (Support.SharedSystemTypes.EnumAxleLockState.AllUnlocked)
            End If
        End If
        liftConditions.IsLul = btnLULUse.Checked
        liftConditions.IsCwtOut = chkCwtOut.Checked
        liftConditions.IsLoRail = chkLoRail.Checked
        liftConditions.IsTandem = btntandem.Checked
    End Sub

    ''' <summary>
    ''' Road is checked exactly when the machine is not rail capable, and the rail, LUL and low-rail
    ''' controls are enabled only for rail-capable machines.
    ''' </summary>
    Public Sub Initialize()

        btnRailUse.Checked = _dataAccess.IsRailCapable
        btnRailUse.Enabled = _dataAccess.IsRailCapable
        btnLULUse.Enabled = _dataAccess.IsRailCapable
        chkLoRail.Enabled = _dataAccess.IsRailCapable

        btnRoadUse.Checked = Not _dataAccess.IsRailCapable
        radStandardDipper.Checked = True
        ' Lengths are divided by 1000 and formatted with one decimal, e.g. 3200 shows as "3.2m";
        ' the alternative dipper and the jib captions both use AltDipJibLength.
        radStandardDipper.Text = " DIPPER ( " & (_dataAccess.DipperLength / 1000).ToString("n1") & "m )"
        radAltDip.Text = " DIPPER ( " & (_dataAccess.AltDipJibLength / 1000).ToString("n1") & "m )"
        chkJib.Text = " JIB ( " & (_dataAccess.AltDipJibLength / 1000).ToString("n1") & "m )"

        If _dataAccess.TwinUnlockRailAxlesEnabled Then
            chkAxleLockRear.Visible = True
        Else
            chkAxleLockRear.Visible = False
        End If
        ' Runs after the rear lock visibility is set, so the axle boxes and their captions are set
        ' for the selected mode.
        SetRoadRailOptions()

        If _dataAccess.SpecialSensorOpt = Support.SharedSystemTypes.ESpecialSensorOpt.AltDipper Then
            radAltDip.Visible = True
            chkJib.Visible = False
        ElseIf _dataAccess.SpecialSensorOpt = Support.SharedSystemTypes.ESpecialSensorOpt.Jib Then
            chkJib.Visible = True
            radAltDip.Visible = False
        Else
            chkJib.Visible = False
            radAltDip.Visible = False
        End If

        ' The counterweight box is shown when a counterweight option exists and the stabiliser
        ' option is ExtendingTracks or None; any other stabiliser option hides it.
        If _dataAccess.CounterWeightOptions <> Support.SharedSystemTypes.ECounterWeightOptions.None And _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.ExtendingTracks Then
            chkCwtOut.Visible = True
        ElseIf _dataAccess.CounterWeightOptions <> Support.SharedSystemTypes.ECounterWeightOptions.None And _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.None Then
            chkCwtOut.Visible = True
        Else
            chkCwtOut.Visible = False
        End If

        If _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.Plc Or _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.Uc Then
            chkStabiliser.Visible = True
            chkStabiliser.Text = "Stabs Retracted"
        ElseIf _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.ExtendingTracks Then
            chkStabiliser.Visible = True
            chkStabiliser.Enabled = False
            chkStabiliser.Text = "Tracks Retracted"
        Else
            chkStabiliser.Visible = False
            chkStabiliser.Text = "Stabs / Extending Tracks"
        End If

        ' Enabled only for jib or dipper extension options; SetJibControls later forces it enabled
        ' whenever the jib box is ticked.
        pnlExt.Enabled = (_dataAccess.ExtensionOpt = Support.SharedSystemTypes.EExtensionOpt.Jib) Or (_dataAccess.ExtensionOpt = Support.SharedSystemTypes.EExtensionOpt.Dipper)

        If _dataAccess.LowRailInputOption Then
            chkLoRail.Visible = False
        Else
            chkLoRail.Visible = True
        End If
        SetValidControlOptions()
        ' Handlers are attached last, so the many Checked and Text assignments above don't reach
        ' SomethingChanged.
        AddEventHandlers()
    End Sub

    ''' <summary>
    ''' The dipper and jib choices rerun SetValidControlOptions; road, rail and LUL get their own
    ''' handlers. Then every plain input control is wired to SomethingChanged.
    ''' </summary>
    Private Sub AddEventHandlers()
        AddHandler chkJib.CheckedChanged, AddressOf Me.radAltDipOpt_CheckedChanged
        AddHandler radAltDip.CheckedChanged, AddressOf Me.radAltDipOpt_CheckedChanged
        AddHandler radStandardDipper.CheckedChanged, AddressOf Me.radAltDipOpt_CheckedChanged

        AddHandler btnRoadUse.CheckedChanged, AddressOf Me.OnRoadUseCheckedChanged
        AddHandler btnRailUse.CheckedChanged, AddressOf Me.OnRailUseCheckedChanged
        AddHandler btnLULUse.CheckedChanged, AddressOf Me.OnLulUseCheckedChanged

        AddHandlerForAllControls()
    End Sub

    ''' <summary>
    ''' Walks the whole control tree depth-first with an explicit stack, starting at this control. A
    ''' container with children is pushed to be walked later and is still tested itself. The type
    ''' test uses Is on the exact type, so classes derived from TextBox, RadioButton or CheckBox get
    ''' no handler.
    ''' </summary>
    Private Sub AddHandlerForAllControls()
        Dim stack As New Stack(Of Control)

        stack.Push(Me)
        While stack.Count > 0
            Dim cntrl = stack.Pop()
            For Each ctrl As Control In cntrl.Controls
                If ctrl.Controls.Count > 0 Then
                    stack.Push(ctrl)
                End If
                If ctrl.GetType Is GetType(TextBox) Then
                    AddHandler CType(ctrl, TextBox).TextChanged, AddressOf Me.SomethingChanged
                End If
                If ctrl.GetType Is GetType(RadioButton) Then
                    AddHandler CType(ctrl, RadioButton).CheckedChanged, AddressOf Me.SomethingChanged
                End If
                If ctrl.GetType Is GetType(CheckBox) Then
                    AddHandler CType(ctrl, CheckBox).CheckedChanged, AddressOf Me.SomethingChanged
                End If

            Next
        End While
    End Sub

    ''' <summary>
    ''' Collapses every wired change into the parameterless InputChanged event, so listeners learn
    ''' only that something changed, not which control.
    ''' </summary>
    Private Sub SomethingChanged(sender As Object, e As EventArgs)
        RaiseEvent InputChanged()
    End Sub

    ''' <summary>
    ''' Lengths are in metres, as the Get methods expect, and cant and gradient default to the
    ''' up/down option. Once handlers are attached, each box whose text actually changes raises
    ''' InputChanged.
    ''' </summary>
    Public Sub SetDefaults()
        txtCant.Text = "50"
        btnCantUD.Checked = True
        txtGrad.Text = "300"
        btnGradUD.Checked = True
        txtPickLoad.Text = "1.00"
        txtMinLiftRadius.Text = "0.00"
        txtMaxLiftRadius.Text = "5.00"
        txtHeightMin.Text = "1.00"
        txtHeightMax.Text = "3.00"
        txtHeightRestriction.Text = "3.56"
    End Sub

    Private Sub radAltDipOpt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJib.CheckedChanged, radAltDip.CheckedChanged
        SetValidControlOptions()
    End Sub

    ''' <summary>
    ''' Extension panels are set first, then jib versus dipper lift points. The height restriction
    ''' box is reset to its default each time, discarding any entry.
    ''' </summary>
    Private Sub SetValidControlOptions()
        SetDipperJibExtensionControls()

        If chkJib.Checked Then
            SetJibControls()
        Else ' not jib checked ie standard dipper or alt dipper
            SetLiftPointControls()
        End If
        txtHeightRestriction.Text = "3.56"
    End Sub

    ''' <summary>
    ''' The base point is always ticked and shown for dipper lifting. ALP1, QH and ALP2 are shown
    ''' only if their bit is set in HookConfigOption, using the standard-dipper or the
    ''' alternative-dipper bits; if neither radio is checked, their visibility is left as it was.
    ''' </summary>
    Private Sub SetLiftPointControls()
        lblJib.Visible = False
        chkBP.Checked = True
        chkBP.Visible = True
        If radStandardDipper.Checked Then
            chkALP1.Visible = (_dataAccess.HookConfigOption And EnumHookConfigOption.Alp1) = EnumHookConfigOption.Alp1
            chkQH.Visible = (_dataAccess.HookConfigOption And EnumHookConfigOption.Qh) = EnumHookConfigOption.Qh
            chkALP2.Visible = (_dataAccess.HookConfigOption And EnumHookConfigOption.Alp2) = EnumHookConfigOption.Alp2
        ElseIf radAltDip.Checked Then
            chkALP1.Visible = (_dataAccess.HookConfigOption And EnumHookConfigOption.AltDipperAlp1) = EnumHookConfigOption.AltDipperAlp1
            chkQH.Visible = (_dataAccess.HookConfigOption And EnumHookConfigOption.AltDipperQh) = EnumHookConfigOption.AltDipperQh
            chkALP2.Visible = (_dataAccess.HookConfigOption And EnumHookConfigOption.AltDipperAlp2) = EnumHookConfigOption.AltDipperAlp2
        End If

        If radAltDip.Checked Then pnlExt.Visible = False
    End Sub

    ''' <summary>
    ''' With the jib ticked, no lift-point boxes apply and the jib label is shown; the extension
    ''' panel is enabled whatever the machine's extension option.
    ''' </summary>
    Private Sub SetJibControls()
        lblJib.Visible = True
        chkBP.Visible = False
        chkALP1.Visible = False
        chkALP2.Visible = False
        chkQH.Visible = False
        pnlExt.Enabled = True
    End Sub

    ''' <summary>
    ''' Both panels are hidden first, then shown for a dipper extension unless the alternative
    ''' dipper is selected, or for a jib extension when the jib is ticked.
    ''' </summary>
    Private Sub SetDipperJibExtensionControls()
        pnlExt.Visible = False
        pnlTeleDippOut.Visible = False
        If _dataAccess.ExtensionOpt = Support.SharedSystemTypes.EExtensionOpt.Dipper AndAlso Not radAltDip.Checked Then
            pnlExt.Visible = True
            pnlTeleDippOut.Visible = True
        ElseIf _dataAccess.ExtensionOpt = Support.SharedSystemTypes.EExtensionOpt.Jib AndAlso chkJib.Checked Then
            pnlExt.Visible = True
            pnlTeleDippOut.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The slew boxes are rewritten first, so the label reads the new arc, and InputChanged is
    ''' raised last.
    ''' </summary>
    Private Sub btnToggleSlewRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToggleSlewRange.Click
        Toggleslewrange()
        SetLiftingOverLabel()
        SomethingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The caption is chosen by priority: full circle, both ends, over the front, over the rear,
    ''' else the side. E.g. the default 135 to 225 without walls counts as rear, since 135 &lt;= 180
    ''' and 225 &gt; 180.
    ''' </summary>
    Private Sub SetLiftingOverLabel()
        If _isFullcircle Then
            lblLiftingOver.Text = "Lifting Full Circle"
        ElseIf chkDoBothEndsOfMachine.Checked Then
            SetOverBothEndOrSides()
        ElseIf IsArcOverFrontWheels(Val(txtSlewMinLeft.Text), Val(txtSlewMaxRight.Text)) Then
            SetOverFrontEnd()
        ElseIf IsArcOverRearWheels(Val(txtSlewMinLeft.Text), Val(txtSlewMaxRight.Text)) Then
            SetOverRearEnd()
        Else
            lblLiftingOver.Text = "Lifting Over the Side"
        End If
    End Sub

    ''' <summary>
    ''' With both ends selected, an arc crossing the front or the rear counts as both ends;
    ''' otherwise it counts as both sides.
    ''' </summary>
    Private Sub SetOverBothEndOrSides()
        If IsArcOverFrontWheels(Val(txtSlewMinLeft.Text), Val(txtSlewMaxRight.Text)) Or IsArcOverRearWheels(Val(txtSlewMinLeft.Text), Val(txtSlewMaxRight.Text)) Then
            lblLiftingOver.Text = "Lifting Both Ends"
        Else
            lblLiftingOver.Text = "Lifting Both Sides"
        End If
    End Sub

    ''' <summary>
    ''' Operator precedence makes this (road AndAlso always locked on road) OrElse stabiliser
    ''' ticked. Either case gives a plain front end; otherwise wall or distance mode defers to the
    ''' toggle, and anything else is the float axle.
    ''' </summary>
    Private Sub SetOverFrontEnd()
        If btnRoadUse.Checked AndAlso _dataAccess.AlwaysLockedOnRoad OrElse chkStabiliser.Checked Then
            lblLiftingOver.Text = "Lifting Over Front End"
        ElseIf IsWallOrDistanceToHook() Then
            SetWallOrDistanceEnd()
        Else
            lblLiftingOver.Text = "Lifting Over Float Axle"
        End If
    End Sub

    ''' <summary>
    ''' Same structure as SetOverFrontEnd for the rear, with the fixed axle as the fallback.
    ''' </summary>
    Private Sub SetOverRearEnd()
        If btnRoadUse.Checked AndAlso _dataAccess.AlwaysLockedOnRoad OrElse chkStabiliser.Checked Then
            lblLiftingOver.Text = "Lifting Over Rear End"
        ElseIf IsWallOrDistanceToHook() Then
            SetWallOrDistanceEnd()
        Else
            lblLiftingOver.Text = "Lifting Over Fixed Axle"
        End If
    End Sub

    ''' <summary>
    ''' In wall or distance mode the caption depends only on the toggle Tag, not on which arc test
    ''' matched: True gives the float axle and False the fixed axle.
    ''' </summary>
    Private Sub SetWallOrDistanceEnd()
        If CBool(btnToggleSlewRange.Tag) Then
            lblLiftingOver.Text = "Lifting Over Float Axle"
        Else
            lblLiftingOver.Text = "Lifting Over Fixed Axle"
        End If
    End Sub

    ''' <summary>
    ''' With a wall ticked, the arc must pass 270 on the left and be below 90 on the right.
    ''' Otherwise an arc that wraps through zero has left greater than right, e.g. 315 to 45.
    ''' </summary>
    Private Function IsArcOverFrontWheels(leftSlew As Double, rightSlew As Double) As Boolean
        If chkWalLleft.Checked Or chkWallRight.Checked Then
            Return leftSlew > 270 And rightSlew < 90
        Else
            Return leftSlew > rightSlew
        End If
    End Function

    ''' <summary>
    ''' With a wall, rear means left at least 90 and right at most 270; otherwise left must be at or
    ''' before 180 and right past 180. Distance-to-hook boxes are not considered here, unlike in
    ''' IsWallOrDistanceToHook.
    ''' </summary>
    Private Function IsArcOverRearWheels(leftSlew As Double, rightSlew As Double) As Boolean
        If chkWalLleft.Checked Or chkWallRight.Checked Then
            Return leftSlew >= 90 And rightSlew <= 270
        Else
            Return leftSlew <= 180 And rightSlew > 180
        End If
    End Function

    ''' <summary>
    ''' Distance-to-hook boxes count here as well as walls, and only that branch flips the Tag.
    ''' </summary>
    Private Sub Toggleslewrange()
        Dim sr, sl As Integer

        sl = CInt(txtSlewMinLeft.Text)
        sr = CInt(txtSlewMaxRight.Text)
        If chkWalLleft.Checked Or chkWallRight.Checked Or chkLeftDistanceToHook.Checked Or chkRightDistanceToHook.Checked Then
            ' hole this is showing the area that, the machine can go, it is not reflecting it about machine centre like the gantt chart shows
            sr = Math.Abs(sr - 180)
            ' Traced: left 300 and right 60 become left 240 and right 120; Abs folds the right
            ' value, so both 60 and 300 map to 120.
            sl = 360 - (sl - 180)
            ' Stored as the string "True" or "False", which CBool converts back wherever the Tag
            ' is read.
            btnToggleSlewRange.Tag = (Not CBool(btnToggleSlewRange.Tag)).ToString
        Else
            ' Without walls or distances, ReflectSlewRange works on the two locals and the Tag
            ' stays as it was.
            TeldeVio.Utilities.Math.ReflectSlewRange(sl, sr)
        End If

        txtSlewMinLeft.Text = sl.ToString
        txtSlewMaxRight.Text = sr.ToString
    End Sub

    ''' <summary>
    ''' Toggles between a full 0 to 359 arc and the default 135 to 225 arc.
    ''' </summary>
    Private Sub btnFullCircle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFullCircle.Click
        If _isFullcircle = False Then
            txtSlewMinLeft.Text = "0"
            txtSlewMaxRight.Text = "359"
            btnFullCircle.Text = "90° Fixed"
            ' The flag is set before the boxes below are unticked. If both ends was ticked,
            ' chkDoBothEndsOfMachine_CheckedChanged then computes Not _isFullcircle as False and
            ' leaves the toggle disabled; setting the flag later would re-enable it.
            _isFullcircle = True
            btnToggleSlewRange.Enabled = False
            chkDoBothEndsOfMachine.Checked = False
            ' Each uncheck that changes a box raises CheckedChanged, so SomethingChanged can run
            ' several times before the explicit call at the end.
            chkWalLleft.Checked = False
            chkWallRight.Checked = False
            chkWalLleft.Enabled = False
            chkWallRight.Enabled = False
            chkLeftDistanceToHook.Checked = False
            chkLeftDistanceToHook.Enabled = False
            chkRightDistanceToHook.Checked = False
            chkRightDistanceToHook.Enabled = False
            chkDoBothEndsOfMachine.Checked = False
            chkDoBothEndsOfMachine.Enabled = False
        Else
            ' The wall and distance boxes are re-enabled but stay unticked.
            txtSlewMinLeft.Text = "135"
            txtSlewMaxRight.Text = "225"
            btnFullCircle.Text = "Full Circle"
            _isFullcircle = False
            btnToggleSlewRange.Enabled = True
            chkDoBothEndsOfMachine.Enabled = True
            chkWalLleft.Enabled = True
            chkWallRight.Enabled = True
            chkLeftDistanceToHook.Enabled = True
            chkRightDistanceToHook.Enabled = True
            chkDoBothEndsOfMachine.Enabled = True
        End If
        SetLiftingOverLabel()
        SomethingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Nothing here re-enables the single and tandem choices.
    ''' </summary>
    Private Sub btncop008_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncop008.Click
        ShowTandemLiftCalculator()
        btnsingle.Enabled = False
        btntandem.Enabled = False
    End Sub

    ''' <summary>
    ''' Each call creates a new form and stores it in _frmTandemLiftCalculator, replacing the
    ''' previous reference. Show returns at once, and the handlers attached here react to its
    ''' closing and its TargetLoadEvent.
    ''' </summary>
    Private Sub ShowTandemLiftCalculator()
        _frmTandemLiftCalculator = New TandemLiftCalculator
        AddHandler _frmTandemLiftCalculator.Closed, AddressOf TandemLiftCalculatorClosed
        AddHandler _frmTandemLiftCalculator.TargetLoadEvent, AddressOf TargetLoad

        _frmTandemLiftCalculator.Show()
    End Sub

    ''' <summary>
    ''' The caption follows the stabiliser option and the tick; options other than Plc, Uc and
    ''' ExtendingTracks leave it unchanged. The label is refreshed because a ticked stabiliser turns
    ''' the front and rear captions into plain ends.
    ''' </summary>
    Private Sub chkStabiliser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStabiliser.CheckedChanged
        If chkStabiliser.Checked Then
            If _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.Plc Or _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.Uc Then
                chkStabiliser.Text = "Stabs Deployed"
            ElseIf _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.ExtendingTracks Then
                chkStabiliser.Text = "Tracks Extended"
            End If
        Else
            If _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.Plc Or _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.Uc Then
                chkStabiliser.Text = "Stabs Retracted"
            ElseIf _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.ExtendingTracks Then
                chkStabiliser.Text = "Tracks Retracted"
            End If
        End If
        SetLiftingOverLabel()
        RaiseEvent StabiliserEvent(chkStabiliser.Checked)
    End Sub

    Private Sub chkCwtOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCwtOut.CheckedChanged
        If chkCwtOut.Checked Then
            chkCwtOut.Text = "Counterweight Extended"
        Else
            chkCwtOut.Text = "Counterweight Retracted"
        End If
        ' Raised on every change, including ones caused by code.
        RaiseEvent CounterweightEvent(chkCwtOut.Checked)
    End Sub

    Private Sub chkHgtRestrict_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeightRestrict.CheckedChanged
        ' The text box and its unit label are shown only while the box is ticked; the entered
        ' value is kept while hidden.
        If chkHeightRestrict.Checked Then
            chkHeightRestrict.Text = "Height Restriction"
            txtHeightRestriction.Visible = True
            lblLetterM_StubStart.Visible = True
        Else
            chkHeightRestrict.Text = "Height Restriction required?"
            txtHeightRestriction.Visible = False
            lblLetterM_StubStart.Visible = False
        End If
    End Sub

    Private Sub chkDoBothEndsOfMachine_CheckedChanged(sender As Object, e As EventArgs) Handles chkDoBothEndsOfMachine.CheckedChanged
        ' The toggle is usable only for a single end and not in full-circle mode.
        btnToggleSlewRange.Enabled = Not chkDoBothEndsOfMachine.Checked AndAlso Not _isFullcircle

        SetLiftingOverLabel()
    End Sub

    ''' <summary>
    ''' Road hides cant and gradient and rail shows them; LUL leaves their visibility as it was.
    ''' Axle boxes are reset for the chosen mode, and these Checked assignments can raise their
    ''' handlers, e.g. chkStabiliser_CheckedChanged.
    ''' </summary>
    Private Sub SetRoadRailOptions()
        If btnRoadUse.Checked = True Then
            MakeCantGradInvisible()
            If _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.ExtendingTracks Then
                chkStabiliser.Enabled = True
                chkStabiliser.Checked = False
            End If
            ' On road, always-locked machines get the front box ticked and disabled; with twin
            ' unlock the rear box is forced ticked and disabled, and GetRoadRailAxles ignores the
            ' rear box on road.
            If _dataAccess.AlwaysLockedOnRoad Then
                chkAxleLockFront.Checked = True
                chkAxleLockFront.Enabled = False
            ElseIf _dataAccess.TwinUnlockRailAxlesEnabled = True Then
                chkAxleLockFront.Enabled = True
                chkAxleLockFront.Checked = False
                chkAxleLockRear.Checked = True
                chkAxleLockRear.Enabled = False
            Else
                chkAxleLockFront.Enabled = True
                chkAxleLockFront.Checked = False
            End If
        ElseIf btnRailUse.Checked = True Then
            MakeCantGradVisible()
            If _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.ExtendingTracks Then
                chkStabiliser.Enabled = False
                chkStabiliser.Checked = False
            Else : chkStabiliser.Enabled = True
            End If
            chkAxleLockFront.Enabled = True
            chkAxleLockFront.Checked = False
            chkAxleLockRear.Checked = False
            chkAxleLockRear.Enabled = True
        ElseIf btnLULUse.Checked = True Then
            If _dataAccess.StabiliserOption = Support.SharedSystemTypes.EStabiliserOption.ExtendingTracks Then
                chkStabiliser.Enabled = False
                chkStabiliser.Checked = False
            Else : chkStabiliser.Enabled = True
            End If
            chkAxleLockFront.Enabled = True
            chkAxleLockFront.Checked = False
            chkAxleLockRear.Checked = False
            chkAxleLockRear.Enabled = True
        End If
        SetAxelLockLegends()
        SetLiftingOverLabel()

    End Sub

    ''' <summary>
    ''' Captions depend on the ticks just set by SetRoadRailOptions. On road, twin unlock writes
    ''' only the rear caption and always-locked writes only the front caption.
    ''' </summary>
    Private Sub SetAxelLockLegends()
        If btnRoadUse.Checked Then
            If _dataAccess.AlwaysLockedOnRoad = True Then
                chkAxleLockFront.Text = "Tracked Machine"
            ElseIf _dataAccess.TwinUnlockRailAxlesEnabled = True Then
                chkAxleLockRear.Text = "Rear Axle Locked ( Road )"
            ElseIf chkAxleLockFront.Checked Then
                chkAxleLockFront.Text = "Axle Locked ( Road )"
            Else
                chkAxleLockFront.Text = "Axle Unlocked ( Road )"
            End If
        Else
            If _dataAccess.TwinUnlockRailAxlesEnabled = True Then
                chkAxleLockRear.Text = "Rear Axle Unlocked ( Rail )"
                If chkAxleLockFront.Checked Then
                    chkAxleLockFront.Text = "Front Axle Locked ( Rail )"
                Else
                    chkAxleLockFront.Text = "Front Axle Unlocked ( Rail )"
                End If
            Else
                If chkAxleLockFront.Checked Then
                    chkAxleLockFront.Text = "Axle Locked ( Rail )"
                Else
                    chkAxleLockFront.Text = "Axle Unlocked ( Rail )"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' RoadRailEvent(False) is raised after the panels are switched, followed by
    ''' RaiseCantGradEvent.
    ''' </summary>
    Private Sub MakeCantGradInvisible()
        pnlRoad.Visible = True
        pnlCant.Visible = False
        pnlGrad.Visible = False
        RaiseEvent RoadRailEvent(False)
        RaiseCantGradEvent()
    End Sub
End Class
