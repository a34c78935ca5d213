Imports System.ComponentModel
Imports TeldeVio.Protection
Imports TeldeVio.Protection.LiftPlan

Partial Public Class CtlMainFormInput
    Inherits System.Windows.Forms.UserControl


    Public Delegate Sub FrontAxleLockEventEventHandler(ByVal locked As Boolean)
    Public Delegate Sub RearAxleLockEventEventHandler(ByVal locked As Boolean)
    Public Delegate Sub RoadRailEventEventHandler(ByVal isRail As Boolean)
    Public Enum Slope
        Up
        Down
        Both
    End Enum
    Public Delegate Sub CantGradEventEventHandler(ByVal cantSlope As Slope, ByVal strCantInput As String, ByVal gradSlope As Slope, ByVal strGradInput As String)
    Public Delegate Sub StabiliserEventEventHandler(ByVal stabiliserDuty As Boolean)
    Public Delegate Sub CounterweightEventEventHandler(ByVal cwtOut As Boolean)
    Public Delegate Sub InputChangedEventHandler()


#Region "Event response for Road rail, Cant, Grad"

    ''' <summary>
    ''' CheckedChanged also fires when this button is cleared, so the Checked test limits
    ''' SetRoadRailOptions to the moment this option becomes the selected one.
    ''' </summary>
    Private Sub OnRoadUseCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If btnRoadUse.Checked Then SetRoadRailOptions()
    End Sub

    Private Sub OnRailUseCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If btnRailUse.Checked Then SetRoadRailOptions()
    End Sub

    Private Sub OnLulUseCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If btnLULUse.Checked Then SetRoadRailOptions()
    End Sub



    ''' <summary>
    ''' Switches the layout from road to rail, announces rail mode through RoadRailEvent(True), then
    ''' sends the current cant and gradient so listeners get both in order.
    ''' </summary>
    Private Sub MakeCantGradVisible()
        pnlRoad.Visible = False
        pnlCant.Visible = True
        pnlGrad.Visible = True
        RaiseEvent RoadRailEvent(True)
        RaiseCantGradEvent()
    End Sub

    ''' <summary>
    ''' Maps each direction group to a Slope: UD gives Both, Dn gives Down, and anything else gives
    ''' Up, so Up is also the result when neither UD nor Dn is checked.
    ''' </summary>
    Private Sub RaiseCantGradEvent()
        Dim eCant As Slope
        Dim eGrad As Slope
        If btnCantUD.Checked Then
            eCant = Slope.Both
        ElseIf btnCantDn.Checked Then
            eCant = Slope.Down
        Else
            eCant = Slope.Up
        End If
        If btnGradUD.Checked Then
            eGrad = Slope.Both
        ElseIf btnGradDn.Checked Then
            eGrad = Slope.Down
        Else
            eGrad = Slope.Up
        End If
        ' In road use the cant and gradient values are always sent as "0", whatever the text boxes
        ' still hold.
        If btnRoadUse.Checked Then
            RaiseEvent CantGradEvent(eCant, "0", eGrad, "0")
        Else

            RaiseEvent CantGradEvent(eCant, txtCant.Text, eGrad, txtGrad.Text)
        End If
    End Sub

    Private Sub chkAxleLockFront_CheckedChanged(sender As Object, e As EventArgs) Handles chkAxleLockFront.CheckedChanged
        ' Legends are refreshed before the event, so handlers of FrontAxleLockEvent already see
        ' the updated labels.
        SetAxelLockLegends()
        RaiseEvent FrontAxleLockEvent(chkAxleLockFront.Checked)


    End Sub

    Private Sub chkAxleLockRear_CheckedChanged(sender As Object, e As EventArgs) Handles chkAxleLockRear.CheckedChanged
        SetAxelLockLegends()
        RaiseEvent RearAxleLockEvent(chkAxleLockRear.Checked)
    End Sub

    Private Sub ChkWalLleftCheckedChanged(sender As Object, e As EventArgs) Handles chkWalLleft.CheckedChanged

        ' The partner handler is detached while its box is cleared; otherwise clearing
        ' chkLeftDistanceToHook would run ChkLeftDistanceToHookCheckedChanged, which clears
        ' chkWalLleft and undoes the user's tick. The same pattern is used in the three handlers
        ' below.
        RemoveHandler chkLeftDistanceToHook.CheckedChanged, New EventHandler(AddressOf ChkLeftDistanceToHookCheckedChanged)
        chkLeftDistanceToHook.Checked = False
        ChangeWallDistanceToHookSettings()
        AddHandler chkLeftDistanceToHook.CheckedChanged, New EventHandler(AddressOf ChkLeftDistanceToHookCheckedChanged)

    End Sub

    Private Sub ChkLeftDistanceToHookCheckedChanged(sender As Object, e As EventArgs) Handles chkLeftDistanceToHook.CheckedChanged

        ' Left wall and left distance to hook are mutually exclusive, so ticking or clearing this
        ' box clears the wall box without re-entering its handler.
        RemoveHandler chkWalLleft.CheckedChanged, New EventHandler(AddressOf ChkWalLleftCheckedChanged)
        chkWalLleft.Checked = False

        ChangeWallDistanceToHookSettings()
        AddHandler chkWalLleft.CheckedChanged, New EventHandler(AddressOf ChkWalLleftCheckedChanged)

    End Sub
    Private Sub ChkWallRightCheckedChanged(sender As Object, e As EventArgs) Handles chkWallRight.CheckedChanged

        ' Right-side version of the left wall logic: the distance box is cleared with its handler
        ' detached so the wall tick survives.
        RemoveHandler chkRightDistanceToHook.CheckedChanged, New EventHandler(AddressOf ChkRightDistanceToHookCheckedChanged)
        chkRightDistanceToHook.Checked = False
        ChangeWallDistanceToHookSettings()
        AddHandler chkRightDistanceToHook.CheckedChanged, New EventHandler(AddressOf ChkRightDistanceToHookCheckedChanged)

    End Sub
    Private Sub ChkRightDistanceToHookCheckedChanged(sender As Object, e As EventArgs) Handles chkRightDistanceToHook.CheckedChanged

        ' Clears the right wall box with its handler detached, keeping the right wall and right
        ' distance options mutually exclusive.
        RemoveHandler chkWallRight.CheckedChanged, New EventHandler(AddressOf ChkWallRightCheckedChanged)
        chkWallRight.Checked = False
        ChangeWallDistanceToHookSettings()
        AddHandler chkWallRight.CheckedChanged, New EventHandler(AddressOf ChkWallRightCheckedChanged)

    End Sub

    ''' <summary>
    ''' Rebuilds the wall and slew panels from the four wall and distance boxes, resetting both
    ''' distances to TurretTailx / 1000 (2350 gives "2.35") and the slew limits to defaults before
    ''' choosing which panels to show.
    ''' </summary>
    Private Sub ChangeWallDistanceToHookSettings()
        btnFullCircle.Enabled = False
        txtLeftWallDistance.Text = Format(Val(_dataAccess.TurretTailx / 1000), "0.00")
        txtRightWallDistance.Text = Format(Val(_dataAccess.TurretTailx / 1000), "0.00")
        txtSlewMinLeft.Text = "225"
        txtSlewMaxRight.Text = "135"

        lblMaxRightSlew.Text = "Right Slew"
        lblMinLeftSlew.Text = "Left Slew"
        ' The left legend falls back to the control's Tag and is replaced only when a left wall or
        ' left distance box is checked.
        lblLeftWallLegend.Text = CStr(Tag)
        pnlLeftSlew.Visible = True
        pnlRightSlew.Visible = True


        If chkWalLleft.Checked Then
            lblLeftWallLegend.Text = "Left Wall"
        ElseIf chkLeftDistanceToHook.Checked Then
            lblLeftWallLegend.Text = "Left Distance"
        End If

        If chkWallRight.Checked Then
            lblRightWallLegend.Text = "Right Wall"

        ElseIf chkRightDistanceToHook.Checked Then
            lblRightWallLegend.Text = "Right Distance"

        End If

        ' Left only shows the left distance and hides the left slew; for example, a left wall
        ' gives a visible "Right Slew" of 135 with a hidden left slew of 225.
        If (chkWalLleft.Checked Or chkLeftDistanceToHook.Checked) And (Not (chkWallRight.Checked Or chkRightDistanceToHook.Checked)) Then        ' If left wall chosen
            pnlLeftWallDistance.Visible = True
            pnlRightWallDistance.Visible = False
            pnlLeftSlew.Visible = False
            pnlRightSlew.Visible = True
        ElseIf (Not (chkWalLleft.Checked Or chkLeftDistanceToHook.Checked)) And (chkWallRight.Checked Or chkRightDistanceToHook.Checked) Then
            pnlLeftWallDistance.Visible = False
            pnlRightWallDistance.Visible = True
            pnlLeftSlew.Visible = True
            pnlRightSlew.Visible = False

        ElseIf (chkWalLleft.Checked Or chkLeftDistanceToHook.Checked) And (chkWallRight.Checked Or chkRightDistanceToHook.Checked) Then
            pnlLeftWallDistance.Visible = True
            pnlRightWallDistance.Visible = True
            pnlLeftSlew.Visible = False
            pnlRightSlew.Visible = False
        Else            ' If no wall chosen enable full circle button

            pnlLeftWallDistance.Visible = False
            pnlRightWallDistance.Visible = False

            lblMaxRightSlew.Text = "Max Slew"
            lblMinLeftSlew.Text = "Min Slew"

            txtSlewMinLeft.Text = "135"
            txtSlewMaxRight.Text = "225"

            btnFullCircle.Enabled = True
        End If
        ' Any wall change also cancels both-ends and full-circle mode before the lifting-over
        ' label is recomputed.
        chkDoBothEndsOfMachine.Checked = False
        _isFullcircle = False
        SetLiftingOverLabel()
    End Sub
#End Region

    Private Sub btnsingle_CheckedChanged(sender As Object, e As EventArgs) Handles btnsingle.CheckedChanged
        If btnsingle.Checked Then

            lblLoadToBeLiftedOrTargetLoad.Text = "Load to be Lifted"
            lblAttachmentWeight.Visible = True
            txtAttachLoad.Visible = True
            ' Single lift restores a default attachment weight of 0.50, which flows into the total
            ' through txtAttachLoad_TextChanged.
            txtAttachLoad.Text = "0.50"
            lblLetterT_AttachLoad.Visible = True
            lblTotalLoadOfLoadPanel.Visible = True
            lblTotalLoad.Visible = True
            lblLetterT_OfTotalLoad.Visible = True
            btncop008.Visible = False

        End If
    End Sub

    Private Sub btntandem_CheckedChanged(sender As Object, e As EventArgs) Handles btntandem.CheckedChanged
        If btntandem.Checked Then

            lblLoadToBeLiftedOrTargetLoad.Text = "Target Load"
            lblAttachmentWeight.Visible = False
            txtAttachLoad.Visible = False
            ' Zeroing the hidden attachment keeps lblTotalLoad equal to the pick load alone in
            ' tandem mode.
            txtAttachLoad.Text = "0.00"
            lblLetterT_AttachLoad.Visible = False
            lblTotalLoadOfLoadPanel.Visible = False
            lblTotalLoad.Visible = False
            lblLetterT_OfTotalLoad.Visible = False
            ' The calculator opens only while btncop008 is hidden, and both mode buttons stay
            ' disabled until TandemLiftCalculatorClosed runs.
            If Not btncop008.Visible Then
                ShowTandemLiftCalculator()
                btnsingle.Enabled = False
                btntandem.Enabled = False
            Else
                btncop008.Visible = True
            End If
        End If
    End Sub

    Private Sub TandemLiftCalculatorClosed(sender As Object, e As EventArgs)
        btncop008.Visible = True
        btnsingle.Enabled = True
        btntandem.Enabled = True

        ' Detaching TargetLoad stops a closed calculator from writing into txtPickLoad.
        RemoveHandler _frmTandemLiftCalculator.TargetLoadEvent, AddressOf TargetLoad
    End Sub

    Private Sub TargetLoad(targetLoad As Decimal)
        ' The Decimal is converted implicitly to text, and the resulting TextChanged updates the
        ' total load.
        txtPickLoad.Text = targetLoad
    End Sub

    Private Sub textbox_leave(sender As Object, e As EventArgs) Handles txtPickLoad.Leave, _
                                                                        txtAttachLoad.Leave, _
                                                                        txtMaxLiftRadius.Leave, _
                                                                        txtMinLiftRadius.Leave, _
                                                                        txtHeightRestriction.Leave, _
                                                                        txtHeightMax.Leave, _
                                                                        txtHeightMin.Leave

        ' Val reads only the leading numeric part, so "12.5t" becomes "12.50" and non-numeric text
        ' becomes "0.00".
        CType(sender, TextBox).Text = Format(Val(CType(sender, TextBox).Text), "0.00")

    End Sub
    Private Sub SetWallOrDistanceToCentre_Leave(sender As Object, e As EventArgs) Handles txtLeftWallDistance.Leave, _
                                                                    txtRightWallDistance.Leave

        ' Wall distances are stored as magnitudes, so "-1.2" becomes "1.20".
        CType(sender, TextBox).Text = Format(Math.Abs(Val(CType(sender, TextBox).Text)), "0.00")

    End Sub
    Private Sub CantGrad_TextChanged(sender As Object, e As EventArgs) Handles txtGrad.TextChanged, txtCant.TextChanged

        ' Forces a non-negative whole number, then caps cant at 250 and gradient at 99; for
        ' example, "-300" in txtCant becomes "300" and then "250", and "12.7" becomes "13".
        CType(sender, TextBox).Text = Format(Math.Abs(Val(CType(sender, TextBox).Text)), "0")
        If CType(sender, TextBox).Name = "txtCant" AndAlso Val(CType(sender, TextBox).Text) > 250 Then
            CType(sender, TextBox).Text = "250"
        End If
        If CType(sender, TextBox).Name = "txtGrad" AndAlso Val(CType(sender, TextBox).Text) > 99 Then
            CType(sender, TextBox).Text = "99"
        End If
        RaiseCantGradEvent()
    End Sub

    Private Sub CantGrad_DirectionClick(sender As Object, e As EventArgs) Handles btnCantUp.Click, btnCantUD.Click, btnCantDn.Click, btnGradUp.Click, btnGradUD.Click, btnGradDn.Click
        RaiseCantGradEvent()
    End Sub

#Region "Angle checks"
    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box; the wall checks read both slew boxes whatever the
    ''' sender is, but flag only the sender.
    ''' </summary>
    Private Sub textDegrees_Validating(sender As Object, e As CancelEventArgs) Handles txtSlewMinLeft.Validating, _
                                                                                        txtSlewMaxRight.Validating
        If Not ValidAngle(sender.text) Then
            e.Cancel = True
            sender.Select(0, sender.Text.Length)
            _errorProvider.SetError(sender, "Invalid Angle")
        End If

        ' With a left wall the right slew may not pass 180, so 200 is rejected.
        If chkWalLleft.Checked AndAlso ValidAngle(txtSlewMaxRight.Text) Then
            If CDbl(txtSlewMaxRight.Text) > 180 Then
                Msg.Show("Right slew angle conflicts with left wall", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                e.Cancel = True
                sender.Select(0, sender.Text.Length)
                _errorProvider.SetError(sender, "Invalid Angle")
            End If
        End If

        ' With a right wall the left slew may not fall below 180.
        If chkWallRight.Checked AndAlso ValidAngle(txtSlewMinLeft.Text) Then
            If CDbl(txtSlewMinLeft.Text) < 180 Then
                Msg.Show("Left slew angle conflicts with right wall", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                e.Cancel = True
                sender.Select(0, sender.Text.Length)
                _errorProvider.SetError(sender, "Invalid Angle")
            End If
        End If


    End Sub

    Private Sub textDegrees_Validated(sender As Object, e As EventArgs) Handles txtSlewMinLeft.Validated, _
                                                                                txtSlewMaxRight.Validated
        Dim t = CType(sender, TextBox)

        ' An empty string clears the error icon set during validation.
        _errorProvider.SetError(t, "")
        SetLiftingOverLabel()

    End Sub

    ''' <summary>
    ''' Accepts 0 up to but not including 360, so "359.9" passes while "360", "-1" and empty text
    ''' fail.
    ''' </summary>
    Private Shared Function ValidAngle(angleStr As String) As Boolean
        Dim PlantParsed As Double
        If Decimal.TryParse(angleStr, PlantParsed) AndAlso PlantParsed >= 0 AndAlso PlantParsed < 360 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    Private Sub SetupTargetLoad()
        ' Total is pick plus attachment, for example 3 + 0.5 gives "3.50"; non-numeric text counts
        ' as 0.
        lblTotalLoad.Text = Format(Val(txtPickLoad.Text) + Val(txtAttachLoad.Text), "0.00")
    End Sub

    Private Sub txtPickLoad_TextChanged(sender As Object, e As EventArgs) Handles txtPickLoad.TextChanged
        SetupTargetLoad()
    End Sub
    Private Sub txtAttachLoad_TextChanged(sender As Object, e As EventArgs) Handles txtAttachLoad.TextChanged
        SetupTargetLoad()

    End Sub

End Class
