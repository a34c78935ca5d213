<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlRailCant
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlRailCant))
        Me.picRailCant = New System.Windows.Forms.PictureBox
        CType(Me.picRailCant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picRailCant
        '
        Me.picRailCant.BackColor = System.Drawing.Color.White
        Me.picRailCant.Image = CType(resources.GetObject("picRailCant.Image"), System.Drawing.Image)
        Me.picRailCant.Location = New System.Drawing.Point(0, 0)
        Me.picRailCant.Margin = New System.Windows.Forms.Padding(0)
        Me.picRailCant.Name = "picRailCant"
        Me.picRailCant.Size = New System.Drawing.Size(100, 50)
        Me.picRailCant.TabIndex = 232
        Me.picRailCant.TabStop = False
        '
        'CtlRailCant
        '
        Me.DoubleBuffered = True
        Me.Name = "CtlRailCant"
        Me.Size = New System.Drawing.Size(100, 50)
        CType(Me.picRailCant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picRailCant As System.Windows.Forms.PictureBox

End Class
