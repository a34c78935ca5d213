Partial Class PlanningScreen
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents pictracksin As System.Windows.Forms.PictureBox
    Friend WithEvents piccwin As System.Windows.Forms.PictureBox
    Friend WithEvents piccwout As System.Windows.Forms.PictureBox
    Friend WithEvents lblDevelopmentTop As System.Windows.Forms.Label
    Friend WithEvents picroad As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents lblMaxArmHeight As System.Windows.Forms.Label
    Friend WithEvents lblLiftOKAt As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
