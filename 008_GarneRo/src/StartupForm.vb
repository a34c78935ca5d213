' Shows startup text from an rtf file in the working folder and checks it against a stored planner
' file before the program goes on. The checksum of the loaded text is handed to PlannerFile. If a
' planner file exists, it must read correctly and show no checksum error; otherwise the user must
' enter a passcode, and the planner file is then saved. A missing file, a load error or a mismatch
' shows a message and exits the application.
Imports System.IO
Imports TeldeVio.Protection.LiftPlan

Public Class StartupForm
    Private Const StartupFileBaseName As String = "NORVINIX Capacity Planner Startup"
    Private Const StartupFileType As String = "rtf"
    Private Const PlannerCode As String = "170349"

    ''' <summary>
    ''' Only the constructor that takes data access sets this, and Load uses it, so the form must be
    ''' built with that constructor.
    ''' </summary>
    Private ReadOnly _plannerFile As PlannerFile

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(plannerDataAccess As IPlannerDataAccess)
        InitializeComponent()
        _plannerFile = New PlannerFile(plannerDataAccess)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub StartupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim path As String = GetFileNameFromBaseNameInWorkingFolder(StartupFileBaseName, StartupFileType)
        If path Is Nothing Then

            StartupError()

            Exit Sub
        End If

        Try
            rTxtStartup.LoadFile(path)
            ' The checksum comes from the text as displayed, and it is taken before the planner
            ' file is read or saved below.
            _plannerFile.CalculateChecksum(rTxtStartup.Text)
        Catch e1 As ArgumentException
            StartupError()
            Exit Sub
        End Try

        If _plannerFile.Exists Then
            ' if the file has been edited then checksum error then error-out
            If _plannerFile.Read = False OrElse _plannerFile.IsCheckSumError Then
                StartupError()
            End If
        Else
            Login()
        End If


    End Sub

    Private Sub Login()
        Msg.Login("No file planner.dat to read" & _
                  ControlChars.CrLf & ControlChars.CrLf & _
                  "Please enter the passcode below to continue")
        ' Spaces around the entry are ignored; any other mismatch exits the application without
        ' saving the planner file.
        If Not Msg.TxtCredentials.Text.Trim = PlannerCode Then
            Application.Exit()
        Else
            _plannerFile.Save()
        End If

    End Sub

    Private Sub StartupError()
        Dim str As String = "Planner startup file has been modified or removed." & ControlChars.CrLf & _
                            "Please re-download this planner from " & _
                            "http://www.vendor.example/planners.html" & ControlChars.CrLf & ControlChars.CrLf & _
                            "The Planner will now close."

        Msg.Show(str)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Searches the current working directory, not the program folder. It returns the first entry,
    ''' in directory order, whose name starts with the base name, e.g. "NORVINIX Capacity Planner
    ''' Startup 2.rtf". It returns Nothing when none match.
    ''' </summary>
    Private Function GetFileNameFromBaseNameInWorkingFolder(ByVal fileBaseName As String, ByVal fileType As String) As String
        Return (From fse In Directory.GetFileSystemEntries(Directory.GetCurrentDirectory.ToString, "*." & fileType) _
               Select fileName = Path.GetFileName(fse) _
               Where fileName.StartsWith(fileBaseName)).FirstOrDefault(Function(s) s.EndsWith(fileType))
    End Function
End Class
