Imports System.IO
Imports GarneRo
Imports TeldeVio.DataFiles

Public Class PlannerFileTests

    <Fact>
    Public Sub PlannerFileHoldsTheChecksumOfTheStartupText()
        ' The current folder becomes a fresh copy of the data set, so no planner file exists there
        ' yet, as the first Assert.False needs, and Save writes where the second PlannerFile
        ' looks.
        Directory.SetCurrentDirectory(MachineData.CopyToTemporaryFolder())
        Dim machine As New PlannerDataAccess(MachineData.Load(MachineData.Folder).PlannerData)
        Dim saved As New PlannerFile(machine)
        Assert.False(saved.Exists)
        saved.CalculateChecksum("Startup text")
        saved.Save()

        Dim read As New PlannerFile(machine)
        read.CalculateChecksum("Startup text")
        Assert.True(read.Exists)
        Assert.True(read.Read())
        Assert.False(read.IsCheckSumError)

        ' A different text after Read makes the calculated checksum disagree with the stored one,
        ' so the error flag is set without reading again.
        read.CalculateChecksum("Startup text, altered")
        Assert.True(read.IsCheckSumError)
    End Sub

End Class
