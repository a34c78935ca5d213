' Computes a per-machine target load for a lift shared by two machines, and passes that figure to
' listeners through TargetLoadEvent. Two radio buttons choose the mode. Even mode takes a load
' plus an attachment weight, and uneven mode takes one load per machine. Each mode's handler shows
' only its own inputs and clears the rest. Calculate hides earlier results, validates the input,
' runs Evencalc or Unevencalc to fill the shared decimal fields, then shows the outputs and raises
' the event. The _calcdone flag decides whether that final step runs, and Clear returns the form
' to even mode with its buttons disabled.
Imports Interfaces

Public Class TandemLiftCalculator
    ''' <summary>
    ''' Set to 1 only after a calculation finishes. Every validation failure sets it to 0 and leaves
    ''' before the block that raises the event.
    ''' </summary>
    Dim _calcdone As Integer = 0
    ''' <summary>
    ''' Intermediate and result values shared by the Calculate handler and the two calculation
    ''' routines. _targetloadforplanner holds the figure that is shown and raised.
    ''' </summary>
    Dim _target502, _evenload1, _evenload2, _totalload, _targetkg, _target50, _targetloadforplanner As Decimal

    ''' <summary>
    ''' Clip and Clear stay disabled until a calculation succeeds. Checking rdoEven here runs the
    ''' even-mode handler whenever it changes the radio state.
    ''' </summary>
    Private Sub COP008_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblInstructionPara2.Text = ""

        btnClipImage.Enabled = False
        BtnClear.Enabled = False
        rdoEven.Checked = True

    End Sub
    ''' <summary>
    ''' In even mode the target is three quarters of the combined load, built as a half plus half of
    ''' that half. For example, load 10 and attachments 2 give a total of 12, _targetkg 6, _target50
    ''' 3 and a target of 9.00. Val reads the leading number of each text box, so blank or
    ''' non-numeric text counts as 0.
    ''' </summary>
    Private Sub Evencalc()
        _totalload = (Math.Round(Val(txtLoad.Text) + Val(txtAttachmentWeight.Text), 2))
        _targetkg = Val(_totalload) / 2
        _target50 = Val(_targetkg) / 2
        ' The total is worked out again from the text boxes instead of being read from _totalload.
        ' Both use the same two-decimal rounding.
        txtTotalWeight.Text = "Total Load = " & Format(((Math.Round(Val(txtLoad.Text) + Val(txtAttachmentWeight.Text), 2))), "0.00") & "t"
        _targetloadforplanner = Format(Math.Round(Val(_targetkg) + Val(_target50), 2), "0.00")
    End Sub
    ''' <summary>
    ''' In uneven mode the target is one and a half times the left-machine load. The caller makes
    ''' sure the left load is the heavier one by swapping the values first. For example, left 8 and
    ''' right 5 give _target502 4.00, a target of 12.00 and a displayed total of 13.00t.
    ''' </summary>
    Private Sub Unevencalc()
        _target502 = (Math.Round(Val(txtWeightToBeLiftedLeftMc.Text) / 2, 2))
        txtTotalWeight2.Text = "Total Load = " & Format(((Math.Round(Val(txtWeightToBeLiftedLeftMc.Text) + Val(txtWeightToBeLiftedRightMc.Text), 2))), "0.00") & "t"
        _targetloadforplanner = Format(Math.Round(Val(txtWeightToBeLiftedLeftMc.Text) + Val(_target502), 2), "0.00")
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the radio that lost the check and the one that gained it, so
    ''' the handler acts only when this radio became checked. Every input is cleared so values from
    ''' the other mode cannot carry over.
    ''' </summary>
    Private Sub Even_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEven.CheckedChanged
        If (rdoEven.Checked = True) Then
            lblInstructionPara2.Text = "2) Please enter the Total Load to be lifted and the weight of all attachments (including Quick Hitch), then press Calculate"
            txtLoad.Visible = True
            txtLoad.Select()
            txtAttachmentWeight.Visible = True
            lblLoadToBeLifted.Visible = True
            lblAttachmentWeight.Visible = True
            PictureBox1.Visible = True
            txtWeightToBeLiftedLeftMc.Text = ""
            txtWeightToBeLiftedRightMc.Text = ""
            txtLoad.Text = ""
            txtAttachmentWeight.Text = ""
            txtTargetLoadLeftMC.Text = ""
            txtTargetLoadRightMC.Text = ""
            txtWeightToBeLiftedLeftMc.Visible = False
            txtWeightToBeLiftedRightMc.Visible = False
            txtTargetLoadLeftMC.Visible = False
            txtTargetLoadRightMC.Visible = False
            lblTargetLoadLeftMC.Visible = False
            lblTargetLoadRightMC.Visible = False
            txtTotalWeight.Visible = False
            lblWeightToBeLiftedLeftMc.Visible = False
            lblWeightToBeLiftedRightMc.Visible = False
            Target.Visible = False
            PictureBox2.Visible = False
            txtTotalWeight2.Visible = False
            Target.Text = "Target Load per Machine"
            Label10.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the even-mode handler. It shows the two per-machine inputs, hides the load and
    ''' attachment inputs, and clears every entry and result.
    ''' </summary>
    Private Sub uneven_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUneven.CheckedChanged
        If (rdoUneven.Checked = True) Then
            lblInstructionPara2.Text = "2) Please enter the Total Load to be lifted (including all attachments and Quick hitches) by each machine, then press Calculate"
            txtWeightToBeLiftedLeftMc.Visible = True
            txtWeightToBeLiftedLeftMc.Select()
            txtWeightToBeLiftedRightMc.Visible = True
            lblWeightToBeLiftedLeftMc.Visible = True
            lblWeightToBeLiftedRightMc.Visible = True
            PictureBox2.Visible = True
            txtWeightToBeLiftedLeftMc.Text = ""
            txtWeightToBeLiftedRightMc.Text = ""
            txtTargetLoadLeftMC.Text = ""
            txtTargetLoadRightMC.Text = ""
            txtTotalWeight2.Text = ""
            txtTargetLoadLeftMC.Visible = False
            txtTargetLoadRightMC.Visible = False
            txtTotalWeight2.Visible = False
            Target.Visible = False
            txtLoad.Visible = False
            txtAttachmentWeight.Visible = False
            txtTotalWeight.Visible = False
            lblLoadToBeLifted.Visible = False
            lblAttachmentWeight.Visible = False
            lblTargetLoadLeftMC.Visible = False
            lblTargetLoadRightMC.Visible = False
            PictureBox1.Visible = False
            txtLoad.Text = ""
            txtAttachmentWeight.Text = ""
            Label10.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Results from any earlier run are hidden and the target is reset first, so a failed
    ''' validation leaves no old figure on screen.
    ''' </summary>
    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click

        _targetloadforplanner = 0
        txtTargetLoadLeftMC.Visible = False
        txtTargetLoadRightMC.Visible = False
        lblTargetLoadLeftMC.Visible = False
        lblTargetLoadRightMC.Visible = False
        txtTotalWeight.Visible = False
        txtTotalWeight2.Visible = False
        Target.Visible = False
        Label10.Visible = False
        btnClipImage.Enabled = False

        If (rdoEven.Checked = True) Then


            If (txtLoad.Text = "") Then
                Msg.Show("Please enter a load to be lifted", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                _calcdone = 0
                Exit Sub
            ElseIf (txtAttachmentWeight.Text = "") Then
                Msg.Show("Please enter an attachment weight", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                _calcdone = 0
                Exit Sub
            ElseIf (Val(txtLoad.Text) >= 40) Then
                Msg.Show("Please enter a load less than 40t", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                _calcdone = 0
                Exit Sub
            ElseIf (Val(txtLoad.Text) < 40) Then
                Evencalc()
                txtTargetLoadLeftMC.Text = _targetloadforplanner & "t"
                txtTargetLoadRightMC.Text = _targetloadforplanner & "t"
                txtTargetLoadLeftMC.Visible = True
                txtTargetLoadRightMC.Visible = True
                lblTargetLoadLeftMC.Visible = True
                lblTargetLoadRightMC.Visible = True
                txtTotalWeight.Visible = True
            End If
            _calcdone = 1
            Target.Visible = True
            Target.Text = "As per COP0008, Issue 6 (August 2015), section 1.5, the Target Load per machine = " & _targetloadforplanner & "t"


        ElseIf (rdoUneven.Checked = True) Then
            If (txtWeightToBeLiftedLeftMc.Text = "") Then
                Msg.Show("Please enter a load for Machine A", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                _calcdone = 0
                Exit Sub
            ElseIf (txtWeightToBeLiftedRightMc.Text = "") Then
                Msg.Show("Please enter a load for Machine B", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                _calcdone = 0
                Exit Sub
            Else
                ' Both loads are kept as entered so they can be compared and, if needed, written
                ' back to the boxes swapped.
                _evenload1 = CDec(Val(txtWeightToBeLiftedLeftMc.Text))
                _evenload2 = CDec(Val(txtWeightToBeLiftedRightMc.Text))
                ' Here the 40 limit applies to the sum of both machine loads rounded to two
                ' decimals. So 20 and 19.999 round to 40.00 and are rejected.
                _totalload = (Math.Round(Val(txtWeightToBeLiftedLeftMc.Text) + Val(txtWeightToBeLiftedRightMc.Text), 2))
                If (_totalload >= 40) Then
                    Msg.Show("Please enter a load less than 40t", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                    _calcdone = 0
                    Exit Sub
                ElseIf (_totalload < 40) Then
                    ' Unevencalc treats the left box as the heavier load. When the right load is
                    ' heavier, the boxes are swapped on screen first, so entering 5 and 8 shows
                    ' left 8, right 5 and a target of 12.00.
                    If (_evenload1 > _evenload2) Then
                        Unevencalc()
                    ElseIf (_evenload2 > _evenload1) Then
                        txtWeightToBeLiftedLeftMc.Text = _evenload2
                        txtWeightToBeLiftedRightMc.Text = _evenload1
                        Unevencalc()
                    Else
                        Msg.Show("Please select Yes option at the top of this form for even load.", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
                        _calcdone = 0
                        Exit Sub
                    End If
                    ' Both machines get the same target, which is derived from the heavier side.
                    txtTargetLoadLeftMC.Text = _targetloadforplanner & "t"
                    txtTargetLoadRightMC.Text = _targetloadforplanner & "t"
                    txtTargetLoadLeftMC.Visible = True
                    txtTargetLoadRightMC.Visible = True
                    lblTargetLoadLeftMC.Visible = True
                    lblTargetLoadRightMC.Visible = True
                    txtTotalWeight2.Visible = True
                End If
            End If
            _calcdone = 1
            Target.Visible = True
            Target.Text = "As per COP0008, Issue 6 (August 2015), section 1.6, the Target Load per machine = " & _targetloadforplanner & "t"
        End If

        ' The flag is 1 here only after a branch completed. The message, the enabled buttons and
        ' TargetLoadEvent all carry the same _targetloadforplanner value.
        If (_calcdone = 1) Then
            Label10.ForeColor = Drawing.Color.Red
            Label10.Text = "3) Target load of " & _targetloadforplanner & "t has been populated in the capacity tool, set the other variables and calculate to establish machines capacity for this load"
            Label10.Visible = True

            btnClipImage.Enabled = True
            BtnClear.Enabled = True

            RaiseEvent TargetLoadEvent(_targetloadforplanner)
        End If


    End Sub
    ''' <summary>
    ''' Copies the form as an image through PlannerClipboard, then shows a confirmation message.
    ''' </summary>
    Private Sub btnClipImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClipImage.Click
        PlannerClipboard.CopyImage(Me)
        Msg.Show("COP0008 window has been saved to clipboard and is available to paste to your report", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")

    End Sub

    ''' <summary>
    ''' Setting rdoEven runs its handler only when uneven mode was active. The fields are therefore
    ''' also cleared here, for the case where even mode was already selected. The buttons go back to
    ''' the disabled state set on load.
    ''' </summary>
    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        rdoEven.Checked = True
        txtLoad.Select()
        txtLoad.Text = ""
        txtAttachmentWeight.Text = ""
        txtWeightToBeLiftedLeftMc.Text = ""
        txtWeightToBeLiftedRightMc.Text = ""
        txtTotalWeight.Text = ""
        txtTotalWeight2.Text = ""
        txtTargetLoadLeftMC.Text = ""
        txtTargetLoadRightMC.Text = ""
        Label10.Visible = False
        txtTargetLoadLeftMC.Visible = False
        txtTargetLoadRightMC.Visible = False
        lblTargetLoadLeftMC.Visible = False
        lblTargetLoadRightMC.Visible = False
        txtTotalWeight.Visible = False
        lblWeightToBeLiftedLeftMc.Visible = False
        lblWeightToBeLiftedRightMc.Visible = False
        Target.Visible = False
        txtTotalWeight2.Visible = False
        btnClipImage.Enabled = False
        BtnClear.Enabled = False

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Raised only from the Calculate handler after a successful run, carrying the target in
    ''' tonnes.
    ''' </summary>
    Public Event TargetLoadEvent(ByVal targetLoad As Decimal)

End Class
