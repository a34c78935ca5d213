''' <summary>
''' The planner's message box, used through its default instance. Show waits for a button or for
''' the timeout and leaves the answer in DialogResult: Ok, or Yes and No for a YesNo message, and the
''' second button's answer when the time runs out. Login asks for the passcode in TxtCredentials.
''' </summary>
Public Class Msg

    Private _firstResult As DialogResult
    Private _secondResult As DialogResult

    Public Overloads Sub Show(ByVal text As String, Optional ByVal style As MsgBoxStyle = MsgBoxStyle.OkOnly,
                              Optional ByVal timeout As Integer = 0,
                              Optional ByVal firstButton As String = "Ok", Optional ByVal secondButton As String = "Cancel")
        Dim isYesNo As Boolean = (style And MsgBoxStyle.YesNo) = MsgBoxStyle.YesNo
        _firstResult = If(isYesNo, DialogResult.Yes, DialogResult.OK)
        _secondResult = If(isYesNo, DialogResult.No, DialogResult.OK)
        btnSecond.Visible = isYesNo
        Ask(text, False, timeout, firstButton, secondButton)
    End Sub

    Public Sub Login(ByVal prompt As String)
        _firstResult = DialogResult.OK
        _secondResult = DialogResult.Cancel
        btnSecond.Visible = False
        TxtCredentials.Text = String.Empty
        Ask(prompt, True, 0, "Ok", "Cancel")
    End Sub

    Private Sub Ask(ByVal text As String, ByVal withCredentials As Boolean, ByVal timeout As Integer,
                    ByVal firstButton As String, ByVal secondButton As String)
        lblMessage.Text = text
        TxtCredentials.Visible = withCredentials
        btnFirst.Text = firstButton
        btnSecond.Text = secondButton
        CloseTimer.Enabled = False
        If timeout > 0 Then
            CloseTimer.Interval = timeout
            CloseTimer.Enabled = True
        End If
        ShowDialog()
        CloseTimer.Enabled = False
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirst.Click
        DialogResult = _firstResult
    End Sub

    Private Sub btnSecond_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSecond.Click
        DialogResult = _secondResult
    End Sub

    Private Sub CloseTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles CloseTimer.Tick
        CloseTimer.Enabled = False
        DialogResult = _secondResult
    End Sub

End Class
