<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Msg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.TxtCredentials = New System.Windows.Forms.TextBox()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnSecond = New System.Windows.Forms.Button()
        Me.CloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(396, 110)
        Me.lblMessage.TabIndex = 0
        '
        'TxtCredentials
        '
        Me.TxtCredentials.Location = New System.Drawing.Point(12, 128)
        Me.TxtCredentials.Name = "TxtCredentials"
        Me.TxtCredentials.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtCredentials.Size = New System.Drawing.Size(396, 20)
        Me.TxtCredentials.TabIndex = 1
        Me.TxtCredentials.Visible = False
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(252, 158)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(75, 25)
        Me.btnFirst.TabIndex = 2
        Me.btnFirst.Text = "Ok"
        '
        'btnSecond
        '
        Me.btnSecond.Location = New System.Drawing.Point(333, 158)
        Me.btnSecond.Name = "btnSecond"
        Me.btnSecond.Size = New System.Drawing.Size(75, 25)
        Me.btnSecond.TabIndex = 3
        Me.btnSecond.Text = "Cancel"
        '
        'Msg
        '
        Me.AcceptButton = Me.btnFirst
        Me.ClientSize = New System.Drawing.Size(420, 215)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.TxtCredentials)
        Me.Controls.Add(Me.btnFirst)
        Me.Controls.Add(Me.btnSecond)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Msg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NORVINIX Technologies - Capacity Planner"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents TxtCredentials As System.Windows.Forms.TextBox
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnSecond As System.Windows.Forms.Button
    Friend WithEvents CloseTimer As System.Windows.Forms.Timer
End Class
