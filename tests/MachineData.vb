Imports System.IO
Imports TeldeVio.DataFiles

''' <summary>
''' The machine data shipped with GarneRo, loaded as LiftPlanWorker loads it.
''' </summary>
Friend Module MachineData

    Friend ReadOnly Property Folder As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        End Get
    End Property

    Friend Function Load(ByVal dataFolder As String) As PlannerFileLoader
        Dim loader As New PlannerFileLoader(dataFolder)
        Assert.True(loader.LoadDataFiles())
        Return loader
    End Function

    ''' <summary>
    ''' A copy of the shipped data set, for tests that alter it.
    ''' </summary>
    Friend Function CopyToTemporaryFolder() As String
        Dim copy As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(copy)
        For Each file As String In Directory.GetFiles(Folder)
            If file.EndsWith(".dat") OrElse file.EndsWith(".csv") Then IO.File.Copy(file, Path.Combine(copy, Path.GetFileName(file)))
        Next
        Return copy
    End Function

End Module
