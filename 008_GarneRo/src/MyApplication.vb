Namespace My
  ''' <summary>
  ''' The program starts with the planning screen as its main form.
  ''' </summary>
  Partial Friend Class MyApplication
    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.GarneRo.PlanningScreen
    End Sub
  End Class
End Namespace
