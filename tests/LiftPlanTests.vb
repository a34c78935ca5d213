Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.LiftPlan

Public Class LiftPlanTests

    ''' <summary>
    ''' The lift plan on the shipped machine, built as LiftPlanWorker builds it.
    ''' </summary>
    Private Shared Function GetLiftPlan() As ILiftPlan
        Dim loader = MachineData.Load(MachineData.Folder)
        Dim plannerData As New PlannerDataAccess(loader.PlannerData)
        ' IsRailCapable is set from the loaded tipping entries before the factory receives the
        ' planner data.
        plannerData.IsRailCapable = loader.HasRailTippingEntries
        Return New LiftPlanFactory(plannerData, New BackStabilityDataAccess(loader.RciBackStabilities), loader.TippingDataAccess).GetLiftPlan()
    End Function

    ''' <summary>
    ''' Radii and heights are in mm: a RadiusMax of 5000 reports as RadText "5.0" and 9000 as
    ''' "9.00m". Loads are in kg, and 1000 shows as "1 t".
    ''' </summary>
    Private Shared Function RoadLift(ByVal radiusMin As Integer, ByVal radiusMax As Integer, ByVal load As Double) As LiftPlanTypes.LiftConditions
        Return New LiftPlanTypes.LiftConditions With {
            .IsRoad = True, .RadStandardDipperChecked = True, .BpChecked = True,
            .RadiusMin = radiusMin, .RadiusMax = radiusMax, .HeightMin = 0, .HeightMax = 2000,
            .RequestedArcs = New List(Of LiftPlanTypes.SlewArcStruct) From {New LiftPlanTypes.SlewArcStruct(0, 90)},
            .PickLoad = load, .TotalLoad = load}
    End Function

    <Fact>
    Public Sub LightLoadInReachIsOkOverTheWholeArc()
        Dim progress As New List(Of Integer)
        Dim liftPlan = GetLiftPlan()
        ' Progress reports percentages; after a complete FindLifts the last one is 100.
        AddHandler liftPlan.Progress, Sub(percent) progress.Add(percent)

        Dim result = liftPlan.FindLifts(RoadLift(3000, 5000, 1000))

        Assert.True(result.InReachResult.InReach)
        Assert.True(result.LiftOk)
        ' The full requested arc, 0 to 90, comes back as a single safe arc.
        Dim arc = Assert.Single(result.SafeArcsFirstArcRequest)
        Assert.Equal(0, arc.MinAngle)
        Assert.Equal(90, arc.MaxAngle)
        ' A 1 t load against a minimum rated capacity of 2.62 t gives LiftOk; the same lift with 4
        ' t fails in the next test.
        Assert.Equal("2.62", result.MinRatedCapacity)
        Assert.Equal("5.0", result.RadText)
        Assert.Equal("BP", result.ArmPlotResult.HookText)
        Assert.Contains(" Load, wgt panel s/c  1 t", result.ClipboardMinCapacityHeightLoad)
        Assert.Equal(100, progress.Last())

        ' A one-degree arc is its own first and last angle.
        Dim oneDegree = RoadLift(3000, 5000, 1000)
        oneDegree.RequestedArcs = New List(Of LiftPlanTypes.SlewArcStruct) From {New LiftPlanTypes.SlewArcStruct(45, 45)}
        result = liftPlan.FindLifts(oneDegree)
        Assert.True(result.LiftOk)
        Assert.Equal(45, Assert.Single(result.SafeArcsFirstArcRequest).MaxAngle)
    End Sub

    <Fact>
    Public Sub LoadAboveCapacityIsNotOk()
        Dim result = GetLiftPlan().FindLifts(RoadLift(3000, 5000, 4000))
        Assert.True(result.InReachResult.InReach)
        Assert.False(result.LiftOk)
        Assert.True(Val(result.MinRatedCapacity) < 4)
    End Sub

    <Fact>
    Public Sub QuickHitchLiftIsLabelledQH()
        Dim conditions = RoadLift(3000, 5000, 1000)
        ' BP is unticked, so the quick hitch is the only hook chosen, and HookText follows it.
        conditions.BpChecked = False
        conditions.QhChecked = True
        Assert.Equal("QH", GetLiftPlan().FindLifts(conditions).ArmPlotResult.HookText)
    End Sub

    <Fact>
    Public Sub RadiusBeyondReachIsRefusedWithItsReason()
        Dim liftPlan = GetLiftPlan()
        ' The same lift plan is reused after an accepted lift, so the earlier result must not mask
        ' the refusal.
        liftPlan.FindLifts(RoadLift(3000, 5000, 1000))
        Dim result = liftPlan.FindLifts(RoadLift(9000, 9000, 1000))
        Assert.False(result.InReachResult.InReach)
        Assert.Equal("Out Of Reach", result.ErrorReason)
        Assert.StartsWith("Radius 9.00m, Height 2.00m, out of reach.", result.ErrorText)

        Dim belowFloor = RoadLift(3000, 5000, 1000)
        ' A HeightMin of -500 shows as -0.50m with its sign kept, and the lift is out of reach.
        belowFloor.HeightMin = -500
        result = liftPlan.FindLifts(belowFloor)
        Assert.False(result.InReachResult.InReach)
        Assert.StartsWith("Dipper below floor by -0.50m", result.ErrorText)
    End Sub

    <Fact>
    Public Sub MaxHeightAndRadiusAreWhatTheArmReaches()
        ' With RadiusMax 6000 and HeightMax 2000, the arm reaches 7.40 m up at 6.00 m out and 8.30
        ' m out at 2.00 m up.
        Dim result = GetLiftPlan().GetMaxHeightRadius(RoadLift(3000, 6000, 1000))
        Assert.Equal("6.00", result.MaxGivenRadius)
        Assert.Equal("7.40", result.MaxHeightGivenRadius)
        Assert.Equal("2.00", result.MaxGivenHeight)
        Assert.Equal("8.30", result.MaxRadiusGivenHeight)

        ' On rail with a gradient either way the turret pitch has two extremes; both are searched
        ' at the maximum height.
        Dim rail = RoadLift(3000, 6000, 1000)
        ' On rail with a 3 degree gradient and HeightMax 4000, the radius at that height drops to
        ' 7.90 m, from 8.30 m at 2000 on road.
        rail.IsRoad = False
        rail.GradDegrees = 3
        rail.GradUdChecked = True
        rail.HeightMax = 4000
        Assert.Equal("7.90", GetLiftPlan().GetMaxHeightRadius(rail).MaxRadiusGivenHeight)
    End Sub

End Class
