Imports TeldeVio.DataFiles
Imports TeldeVio.DataFiles.Tipping
Imports TeldeVio.Protection.MachineModel

Public Class MachineModelTests

    Private Shared Function GetMachineModel(ByVal tipping As ITippingDataAccess) As MachineModel
        Dim loader = MachineData.Load(MachineData.Folder)
        Dim model = New MachineModelFactory(New PlannerDataAccess(loader.PlannerData), New BackStabilityDataAccess(loader.RciBackStabilities), tipping).GetMachineModel()
        model.Update(New MachineConditions With {.IsRoad = True, .HasStandardDipper = True, .HookPoint = EnumHookOn.BP})
        Return model
    End Function

    <Fact>
    Public Sub HookIsAtTheEndOfTheBoomsLaidOutFromTheStubPin()
        Dim model = GetMachineModel(MachineData.Load(MachineData.Folder).TippingDataAccess)
        model.CalculateArmHeightSolutionForBoomAngles({30, -10, -80, 0})

        ' Stub pin 329 mm ahead of the slew centre and 1764 mm up; stub 1960, fore 3600, dipper 2600.
        Dim radians = Function(degrees As Double) degrees * Math.PI / 180
        Dim x = 329 + 1960 * Math.Cos(radians(30)) + 3600 * Math.Cos(radians(-10)) + 2600 * Math.Cos(radians(-80))
        Dim y = 1764 + 1960 * Math.Sin(radians(30)) + 3600 * Math.Sin(radians(-10)) + 2600 * Math.Sin(radians(-80))
        Assert.Equal(x, model.HookToSlewCentre.X, 6)
        Assert.Equal(y, model.HookToSlewCentre.Y, 6)
        ' The quick hitch, 350 mm, hangs level from the dipper end and ends the arm.
        Assert.Equal(x + 350, model.EndArmToSlewCentreCurrent(), 6)
    End Sub

    <Fact>
    Public Sub CapacityComesFromTheTippingLineOfTheTable()
        ' A road table, axles unlocked, whose tipping line is 1000 mm from the slew centre all round.
        Dim tipping As New TippingDataAccess()
        For Each slew As Double In {0, 180}
            tipping.AddRecordToData(EFileTypes.ETippingCalibrationRadial, New TippingTypes.TippingCalibrationRecord With {
                .IsRoad = 1, .NominalSlew = slew, .Slew = slew, .Tipload = 2000, .LineR = 1000})
        Next
        Dim model = GetMachineModel(tipping)
        model.CalculateArmHeightSolutionForBoomAngles({0, 0, 0, 0})
        model.CalculateMaxCapSolutionForBoomAngles({0, 0, 0, 0})

        ' Arm laid out ahead at slew 0: base 6500 kg at 0, body 4800 at -350, counterweight 2500 at
        ' -1650, stub 450 at 1279, fore 700 at 4039, dipper 420 at 6889, quick hitch 120 at 8639.
        Dim craneMass = 6500 + 4800 + 2500 + 450 + 700 + 420 + 120
        Dim craneRadius = (4800 * -350 + 2500 * -1650 + 450 * 1279 + 700 * 4039 + 420 * 6889 + 120 * 8639) / craneMass
        Dim loadRadius = 329 + 1960 + 3600 + 2600
        Dim tipLoad = craneMass * (craneRadius - 1000) / (1000 - loadRadius)
        ' Road duty is 71 %.
        Assert.Equal(tipLoad * 0.71, model.MaxCapacityResult.Capacity, 3)
        Assert.Equal(71, model.MaxCapacityResult.SelectedDuty)

        ' With the load inside the tipping line the table sets no limit, and the bucket lift
        ' point's rated maximum, 6000, still caps it.
        tipping = New TippingDataAccess()
        For Each slew As Double In {0, 180}
            tipping.AddRecordToData(EFileTypes.ETippingCalibrationRadial, New TippingTypes.TippingCalibrationRecord With {
                .IsRoad = 1, .NominalSlew = slew, .Slew = slew, .Tipload = 2000, .LineR = 20000})
        Next
        model = GetMachineModel(tipping)
        model.CalculateArmHeightSolutionForBoomAngles({0, 0, 0, 0})
        model.CalculateMaxCapSolutionForBoomAngles({0, 0, 0, 0})
        Assert.Equal(6000, model.MaxCapacityResult.Capacity, 3)
    End Sub

End Class
