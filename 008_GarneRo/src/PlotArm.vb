' Hosts a CtlArmView that draws an arm plot from a plot result and a data-access object; the view
' fills the window and redraws whenever the window is resized.
Imports TeldeVio.Protection.LiftPlan

Public Class PlotArm

    Public Sub New(armPlotResult As LiftPlanTypes.ArmPlotResult, plannerDataAccess As IPlannerDataAccess)
        InitializeComponent()
        ' The view is added after InitializeComponent because it needs the constructor's
        ' arguments. With Dock set to Fill, the size below is only a starting value.
        Me.CtlArmView = New CtlArmView(armPlotResult, plannerDataAccess)
        Me.CtlArmView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlArmView.Location = New System.Drawing.Point(0, 0)
        Me.CtlArmView.Name = "CtlArmView"
        Me.CtlArmView.Size = New System.Drawing.Size(638, 455)
        Me.CtlArmView.TabIndex = 0
        Me.Controls.Add(Me.CtlArmView)
        AddHandler Me.Resize, AddressOf ArmView_Refresh
    End Sub

    Private Sub MeLoad(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.CtlArmView.DoubleBuffered = True
    End Sub

    ' To redraw when Form is resized
    Private Sub ArmView_Refresh(sender As Object, e As EventArgs)
        Me.CtlArmView.Refresh()
    End Sub
End Class
