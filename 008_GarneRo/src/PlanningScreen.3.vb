' Handles the planning form's buttons: it opens the help guide in its own process, confirms a
' reported maximum height or radius before copying it into the input control, sends result text or
' a window image to the clipboard, and opens the arm view. _helpProcess and _frmPlotArm each hold
' one open help viewer or arm window. Each is reset to Nothing when its process exits or its
' window closes, so the next click creates a new one instead of reusing it.
Imports System.Runtime.InteropServices
Imports TeldeVio.Protection.LiftPlan

Partial Public Class PlanningScreen
    Inherits System.Windows.Forms.Form

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' A null _helpProcess means no guide is open: it was never started, or CloseHelpProcess
        ' cleared it after the viewer exited or failed to start.
        If _helpProcess Is Nothing Then
            Try
                ' StartHelpProcessWindow catches its own errors, including a missing file, so only
                ' exceptions from GetFolderPath or Path.Combine reach this handler.
                StartHelpProcessWindow(IO.Path.Combine(LiftPlanWorker.GetFolderPath, "NORVINIX Capacity Planner guide.pdf"))
            Catch
                MsgBox("Could not find file: NORVINIX Capacity Planner guide")
            End Try

        Else
            Try
                ' Refresh discards the cached process details so that MainWindowHandle gives the
                ' viewer's current window.
                _helpProcess.Refresh()
                PInvoke.ShowWindow(_helpProcess.MainWindowHandle, 9)
                PInvoke.SetForegroundWindow(_helpProcess.MainWindowHandle)
            Catch ex As Exception
                ' If the viewer has gone or has no window, the click does nothing; the Exited
                ' handler is what clears _helpProcess.
                Exit Sub
            End Try
        End If

    End Sub

    Private Sub BtnGetMaxHeight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnGetMaxHeight.Click
        Dim Message As String

        Dim MaxHeight As String = txtMaxHeightGivenRadius.Text

        ' The text is kept as a string and only checked here: "12.5" goes on to the prompt, while
        ' "" or "n/a" returns without asking.
        If Not IsNumeric(MaxHeight) Then Exit Sub

        Message = "Max height of " & MaxHeight & "m achieveable at radius " & _
                 txtMaxGivenRadius.Text & "m" & vbCr & vbCr & "Would you like to plan for a lift at this height?"
        Msg.Show(Message, MsgBoxStyle.YesNo, 10000, "Ok", "Cancel")

        ' Msg.DialogResult is read after Show, so it must hold the answer to the dialog just
        ' shown; any result other than Yes stops here and changes nothing.
        If Msg.DialogResult <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' set CtlMainFormInput fields
        CtlMainFormInput.HeightMax = MaxHeight
        ' HeightMax is already set by this point, so declining this second prompt leaves HeightMin
        ' at its old value.
        Message = "Would you also like to set the Min Lift Height to " & MaxHeight & "m ?"
        Msg.Show(Message, MsgBoxStyle.YesNo, 10000, "Ok", "Cancel")
        If Msg.DialogResult <> Windows.Forms.DialogResult.Yes Then Exit Sub
        CtlMainFormInput.HeightMin = MaxHeight

    End Sub


    ''' <summary>
    ''' Does the same as the height handler, but fills RadiusMax and, optionally, RadiusMin from the
    ''' radius-for-height result.
    ''' </summary>
    Private Sub BtnGetMaxRadius_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnGetMaxRadius.Click
        Dim Message As String

        Dim MaxRadius As String = txtMaxRadiusGivenHeight.Text

        If Not IsNumeric(MaxRadius) Then Exit Sub

        Message = "Max radius of " & MaxRadius & "m achieveable at height " & _
                txtMaxGivenHeight.Text & "m" & vbCr & vbCr & "Would you like to plan for a lift at this radius?"
        Msg.Show(Message, MsgBoxStyle.YesNo, 10000, "Ok", "Cancel")

        If Msg.DialogResult <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' set CtlMainFormInput fields
        CtlMainFormInput.RadiusMax = MaxRadius
        Message = "Would you also like to set the Min Lift Radius to " & MaxRadius & "m ?"
        Msg.Show(Message, MsgBoxStyle.YesNo, 10000, "Ok", "Cancel")
        If Msg.DialogResult <> Windows.Forms.DialogResult.Yes Then Exit Sub
        CtlMainFormInput.RadiusMin = MaxRadius

    End Sub

    ''' <summary>
    ''' Setting SynchronizingObject to this form makes Exited run on the UI thread, so
    ''' HelpProcessExited can clear _helpProcess without a cross-thread call.
    ''' </summary>
    Private Sub StartHelpProcessWindow(ByVal helpFileName As String)
        Try
            _helpProcess = New Process
            _helpProcess.StartInfo.FileName = helpFileName
            _helpProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            _helpProcess.SynchronizingObject = Me
            _helpProcess.EnableRaisingEvents = True
            AddHandler _helpProcess.Exited, AddressOf HelpProcessExited
            ' Start returns False when no new process was started, for example when the file goes
            ' to a viewer that is already running. Clearing _helpProcess then makes the next click
            ' try a fresh launch instead of restoring a window.
            If Not _helpProcess.Start() Then CloseHelpProcess()
        Catch ex As Exception
            MsgBox("Unable to open help file")
            ' The failed Process object is released so that the next Help click starts over.
            CloseHelpProcess()
        Finally
        End Try
    End Sub

    Private Sub HelpProcessExited(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseHelpProcess()
    End Sub

    ''' <summary>
    ''' Close frees this Process object without ending the viewer. Any exception is swallowed, so
    ''' cleanup never fails its caller.
    ''' </summary>
    Private Sub CloseHelpProcess()
        Try
            If Not _helpProcess Is Nothing Then
                _helpProcess.Close()
                _helpProcess = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClipBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClipText.Click
        ' Both clipboard buttons first ask PlannerClipboard whether it holds a result; if it holds
        ' nothing, the user is told and no copy is tried.
        If PlannerClipboard.IsClipboardClear() Then
            Msg.Show("Nothing in clipboard", , 10000, "Ok", "Cancel")
            Exit Sub
        End If

        If Not PlannerClipboard.Copy() Then
            Msg.Show("Unable to copy to clipboard", , 10000, "Ok", "Cancel")
        Else
            Msg.Show("Result text has been saved to your clipboard and is available to paste to your report", , 10000, "Ok", "Cancel")
        End If
    End Sub

    Private Sub btnClipImage_Click(sender As Object, e As EventArgs) Handles btnClipImage.Click
        If PlannerClipboard.IsClipboardClear() Then
            Msg.Show("Nothing in clipboard", , 10000, "Ok", "Cancel")
            Exit Sub
        End If

        PlannerClipboard.CopyImage(Me)
        Msg.Show("Window has been saved to clipboard and is available to paste to your report", , 10000, "Ok", "Cancel")
    End Sub


    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles picNORVINIXLogo.Click

        System.Diagnostics.Process.Start("http://www.vendor.example")

    End Sub

    Private Sub LblModel_Click(sender As Object, e As EventArgs) Handles LblModel.Click
        Dim v As String = "10.9.0"

        ' testing
        If v.Contains("d") Then
            CtlMainFormInput.SetDefaults()
            lblDevelopmentBottom.Visible = False
            lblDevelopmentTop.Visible = False
        End If
    End Sub

#Region "Display View"


    ''' <summary>
    ''' Holds the single open arm-view window; Nothing means none is open.
    ''' </summary>
    Private WithEvents _frmPlotArm As PlotArm
    Private Sub btnViewMachine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewMachine.Click
        If _frmPlotArm Is Nothing Then
            ' The window is built from the current _liftResult.ArmPlotResult. While it stays open,
            ' later clicks only bring it to the front, so it keeps showing the plot it was created
            ' with.
            _frmPlotArm = New PlotArm(_liftResult.ArmPlotResult, _liftPlanWorker.PlannerDataAccess)
            _frmPlotArm.Show()
            AddHandler _frmPlotArm.Closed, AddressOf frmPlotArm_closed
        Else
            _frmPlotArm.BringToFront()
        End If
    End Sub

    Private Sub frmPlotArm_closed(ByVal sender As Object, ByVal e As EventArgs) Handles _frmPlotArm.Closed
        ' Clearing the field lets the next click build a window from the latest result.
        _frmPlotArm = Nothing
    End Sub
#End Region

End Class
