Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports GarneRo

''' <summary>
''' GarneRo's main window started as the program starts it, on a thread of its own that pumps its
''' messages. Each message box the program shows is recorded and answered with its first button
''' (Ok or Yes); a passcode prompt gets the passcode. Tests run their steps on that thread with Run.
''' </summary>
Public Class StartedProgram
    Implements IDisposable

    Public Const Passcode As String = "170349"
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly WorkingFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public Screen As PlanningScreen
    Public StartupText As String

    Private ReadOnly _thread As Thread

    Public Sub New()
        Directory.CreateDirectory(WorkingFolder)
        File.Copy(Path.Combine(MachineData.Folder, "NORVINIX Capacity Planner Startup.rtf"), Path.Combine(WorkingFolder, "NORVINIX Capacity Planner Startup.rtf"))
        Directory.SetCurrentDirectory(WorkingFolder)
        Dim started As New ManualResetEvent(False)
        _thread = New Thread(
            Sub()
                Dim answering As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler answering.Tick, AddressOf AnswerMessages
                answering.Start()
                Screen = New PlanningScreen()
                Screen.Show()
                WaitFor(Function() Screen.Enabled AndAlso Find(Of TextBox)(Screen, "txtMaxGivenRadius").Text <> "" AndAlso OpenForm(Of StartupForm)() IsNot Nothing)
                Dim startup = OpenForm(Of StartupForm)()
                StartupText = Find(Of RichTextBox)(startup, "rTxtStartup").Text
                Find(Of Button)(startup, "btnOK").PerformClick()
                started.Set()
                Application.Run()
            End Sub)
        _thread.SetApartmentState(ApartmentState.STA)
        _thread.IsBackground = True
        _thread.Start()
        Assert.True(started.WaitOne(60000), "the main window did not start")
    End Sub

    Public Sub Run(ByVal steps As Action)
        Screen.Invoke(steps)
    End Sub

    Private Sub AnswerMessages(ByVal sender As Object, ByVal e As EventArgs)
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf form Is Msg AndAlso form.Visible AndAlso form.Modal Then
                Messages.Add(form.Controls("lblMessage").Text)
                If form.Controls("TxtCredentials").Visible Then form.Controls("TxtCredentials").Text = Passcode
                DirectCast(form.Controls("btnFirst"), Button).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pumps the program's messages until the condition holds.
    ''' </summary>
    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            Assert.True(DateTime.Now < limit, "timed out")
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return DirectCast(parent.Controls.Find(name, True).Single(), T)
    End Function

    Public Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>
    ''' Ends the program's thread before the tests' domain unloads, which would abort it mid-paint.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub() Application.ExitThread())
        _thread.Join()
    End Sub

End Class
