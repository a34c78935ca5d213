Imports System.IO
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.BackStability

Public Class DataFilesTests

    <Fact>
    Public Sub ShippedDataLoadsIntoPlannerAndBackStabilityDataAccess()
        Dim loader = MachineData.Load(MachineData.Folder)
        ' The shipped folder has rail tipping entries, so the rail tables queried in the next test
        ' have data.
        Assert.True(loader.HasRailTippingEntries())

        Dim plannerData As New PlannerDataAccess(loader.PlannerData)
        Assert.Equal("RR14", plannerData.Model)
        Assert.Equal(1960.0, plannerData.StubLength)
        Assert.Equal(75, plannerData.DutyPerCentStabiliser)
        Assert.Equal(EnumGauges.StandardGauge, plannerData.RailGauge)

        ' The back stabilities are read after their checksum, from the start of the file.
        Dim backStability As New BackStabilityDataAccess(loader.RciBackStabilities)
        ' SlewMinus is 70 when retracted and all locked, and 60 when extended with the front
        ' unlocked and the rear locked, so both the counterweight state and the axle lock state
        ' must pick the entry.
        Assert.Equal(70, backStability.BackStabilities(ECwtState.Retracted, EnumAxleLockState.AllLocked).SlewMinus)
        Assert.Equal(60, backStability.BackStabilities(ECwtState.Extended, EnumAxleLockState.FrontUnlockedRearLocked).SlewMinus)
        Assert.Equal(120, backStability.BackStabilities(ECwtState.Extended, EnumAxleLockState.AllUnlocked).SlewPlus)
    End Sub

    <Fact>
    Public Sub TippingTablesAnswerPerDutyAndAxleLockState()
        Dim tipping = MachineData.Load(MachineData.Folder).TippingDataAccess
        Dim atCantAndGrad As Double() = {0, 0}
        ' GetHighLowKeys at 60 returns 45 and 90, the table keys either side of 60, and it gives
        ' the same result for every axle lock state.
        For Each axleLock As EnumAxleLockState In [Enum].GetValues(GetType(EnumAxleLockState))
            Assert.Equal({45.0, 90.0}, tipping.GetOneWheelRailDataAccess(ECwt.WithCwt, axleLock).GetHighLowKeys(60, True, atCantAndGrad))
        Next
        ' 350 lies above 315, and the upper key comes back as 0 rather than 360, so the slew keys
        ' wrap round the circle.
        Assert.Equal({315.0, 0.0}, tipping.GetOneWheelRoadDataAccess(ECwt.NoCwt, EnumAxleLockState.AllLocked).GetHighLowKeys(350, True, atCantAndGrad))
        Assert.Equal(90.0, tipping.GetStabilisersDataAccess(ECwt.NoCwt).GetLeaf(New List(Of Double) From {0, 0, 90}).GetValue(2))
        Assert.Equal({270.0, 315.0}, tipping.GetTwoWheelRailDataAccess(ECwt.NoCwt).GetHighLowKeys(300, False, atCantAndGrad))
    End Sub

    <Fact>
    Public Sub FileChangedAfterItsChecksumFailsToLoad()
        Dim copy = MachineData.CopyToTemporaryFolder()
        Dim settings = Path.Combine(copy, "ERCISettings.dat")
        ' Replacing "71 " with "91 " changes the file text after its checksum was recorded, and
        ' the whole load returns False.
        File.WriteAllText(settings, File.ReadAllText(settings).Replace("71 ", "91 "))
        Assert.False(New PlannerFileLoader(copy).LoadDataFiles())
    End Sub

    <Fact>
    Public Sub MissingChecksumsFailToLoad()
        Dim copy = MachineData.CopyToTemporaryFolder()
        ' With checksums.dat removed, the load fails as a whole even though every data file is
        ' unchanged.
        File.Delete(Path.Combine(copy, "checksums.dat"))
        Assert.False(New PlannerFileLoader(copy).LoadDataFiles())
    End Sub

End Class
