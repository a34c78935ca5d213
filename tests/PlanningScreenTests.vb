Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports GarneRo
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.LiftPlan

''' <summary>
''' The jobs of the main window, on the shipped machine, through its own forms and controls.
''' </summary>
Public Class PlanningScreenTests
    Implements IClassFixture(Of StartedProgram)

    ''' <summary>
    ''' One started program is shared by every test in the class through the class fixture, so the
    ''' window keeps its inputs between tests; tests that tick options or switch modes set them back
    ''' before returning.
    ''' </summary>
    Private ReadOnly _program As StartedProgram

    Public Sub New(ByVal program As StartedProgram)
        _program = program
    End Sub

    ''' <summary>
    ''' Finds a control by name anywhere beneath the main window; Find uses Single, so a missing or
    ''' repeated name throws instead of returning Nothing.
    ''' </summary>
    Private Function Control(Of T As Control)(ByVal name As String) As T
        Return StartedProgram.Find(Of T)(_program.Screen, name)
    End Function

    ''' <summary>
    ''' Fills every input of a road lift, so the results depend only on the pick load and the outer
    ''' radius: no attachment load, radius from 3 m, height 0 to 2 m, slew arc 0 to 90.
    ''' </summary>
    Private Sub SetRoadLift(ByVal load As String, ByVal radiusMax As String)
        Control(Of RadioButton)("btnRoadUse").Checked = True
        Control(Of TextBox)("txtPickLoad").Text = load
        Control(Of TextBox)("txtAttachLoad").Text = "0"
        Control(Of TextBox)("txtMinLiftRadius").Text = "3"
        Control(Of TextBox)("txtMaxLiftRadius").Text = radiusMax
        Control(Of TextBox)("txtHeightMin").Text = "0"
        Control(Of TextBox)("txtHeightMax").Text = "2"
        Control(Of TextBox)("txtSlewMinLeft").Text = "0"
        Control(Of TextBox)("txtSlewMaxRight").Text = "90"
    End Sub

    ''' <summary>
    ''' This runs on the window's own thread inside Run, so the wait has to pump messages; a
    ''' blocking wait would stop the window from handling anything until the button came back.
    ''' </summary>
    Private Sub Calculate()
        Control(Of Button)("btnCalc").PerformClick()
        StartedProgram.WaitFor(Function() Control(Of Button)("btnCalc").Enabled)
    End Sub

    ''' <summary>
    ''' The labels come from the shipped machine data. The remaining checks read what StartedProgram
    ''' captured while it started, so they sit outside Run.
    ''' </summary>
    <Fact>
    Public Sub StartShowsTheMachineAfterTheStartupCheck()
        _program.Run(
            Sub()
                Assert.Equal("Garner", Control(Of Label)("LblMachine").Text)
                Assert.Equal("RR14", Control(Of Label)("LblModel").Text)
                Assert.Equal("0420", Control(Of Label)("LblSerNo").Text)
                Assert.Equal("1,435 mm", Control(Of Label)("lblRailGauge").Text)
            End Sub)
        Assert.StartsWith("NORVINIX Capacity Planner", _program.StartupText)
        ' Messages.First() is the earliest message of the shared program, recorded at startup,
        ' when the fresh working folder has no planner file to read; after that the file is
        ' expected to have been written there.
        Assert.StartsWith("No file planner.dat to read", _program.Messages.First())
        Assert.True(File.Exists(Path.Combine(_program.WorkingFolder, "planner.dat")))
    End Sub

    ''' <summary>
    ''' Only typing the inputs, without Calculate, should refill the four max boxes; they fill
    ''' later, so the test pumps messages until the radius box shows 5.00 and the height box is no
    ''' longer empty.
    ''' </summary>
    <Fact>
    Public Sub InputChangeFillsTheMaxBoxesAndGetMaxHeightCopiesOnYes()
        _program.Run(
            Sub()
                SetRoadLift("1", "5")
                StartedProgram.WaitFor(Function() Control(Of TextBox)("txtMaxGivenRadius").Text = "5.00" AndAlso Control(Of TextBox)("txtMaxHeightGivenRadius").Text <> "")
                Assert.Equal("8.30", Control(Of TextBox)("txtMaxHeightGivenRadius").Text)
                Assert.Equal("2.00", Control(Of TextBox)("txtMaxGivenHeight").Text)
                Assert.Equal("8.30", Control(Of TextBox)("txtMaxRadiusGivenHeight").Text)

                ' Any confirmation shown here is answered Yes by the AnswerMessages timer from
                ' inside its modal loop, so the 8.30 max height is copied into the height input.
                Control(Of Button)("BtnGetMaxHeight").PerformClick()
                ' Val reads the leading number, so "8.3" and "8.30" both compare as 8.3.
                Assert.Equal(8.3, Val(Control(Of TextBox)("txtHeightMax").Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub CalculateGivesTheCapacityArcsAndClipboardReport()
        _program.Run(
            Sub()
                SetRoadLift("1", "5")
                Control(Of Button)("btnClipText").PerformClick()
                ' Before any calculation there is no result to copy, and the button says so.
                Assert.Equal("Nothing in clipboard", _program.Messages.Last())

                Calculate()
                ' With a 1 t pick the 38% matches load over capacity: 1 / 2.62 ≈ 0.38.
                Assert.Equal("2.62", Control(Of Label)("lblMinRatedCapacity").Text)
                Assert.Equal("38%", Control(Of Label)("lblLiftOk").Text)
                Assert.StartsWith("Min available capacity in lift range 2.62", _program.Messages.Last())
                Assert.True(Control(Of Button)("btnViewMachine").Enabled)

                ' Clipboard calls need an STA thread, which Run gives. The image copy then
                ' replaces the text copy on the clipboard.
                Control(Of Button)("btnClipText").PerformClick()
                Assert.StartsWith("Result text has been saved", _program.Messages.Last())
                Assert.Contains("Rated Min. Capacity 2.62 t", Clipboard.GetText())
                Control(Of Button)("btnClipImage").PerformClick()
                Assert.True(Clipboard.ContainsImage())
            End Sub)
    End Sub

    <Fact>
    Public Sub HeightRestrictionLimitsTheMaxBoxesAndCalculates()
        _program.Run(
            Sub()
                SetRoadLift("1", "5")
                ' A 6 m restriction lowers the max height at 5 m radius from 8.30 to 2.80, while
                ' the max radius at the 2 m lift height stays 8.30.
                Control(Of CheckBox)("chkHeightRestrict").Checked = True
                Control(Of TextBox)("txtHeightRestriction").Text = "6"
                StartedProgram.WaitFor(Function() Control(Of TextBox)("txtMaxHeightGivenRadius").Text = "2.80")
                Assert.Equal("8.30", Control(Of TextBox)("txtMaxRadiusGivenHeight").Text)

                Calculate()
                ' 1 / 4.61 ≈ 0.22, which gives the 22% shown.
                Assert.Equal("4.61", Control(Of Label)("lblMinRatedCapacity").Text)
                Assert.Equal("22%", Control(Of Label)("lblLiftOk").Text)
                ' Unticked again so the shared window is left as the other tests expect it.
                Control(Of CheckBox)("chkHeightRestrict").Checked = False
            End Sub)
    End Sub

    <Fact>
    Public Sub OutOfReachShowsItsReason()
        _program.Run(
            Sub()
                ' 9 m is beyond the 8.30 m max radius that the input test found at 2 m height, so
                ' Calculate reports the reason instead of a capacity.
                SetRoadLift("1", "9")
                Calculate()
                Assert.Equal("Out Of Reach", Control(Of Label)("LblNotOk").Text)
                Assert.StartsWith("Radius 9.00m, Height 2.00m, out of reach.", _program.Messages.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub InvalidSlewDegreesAreRefused()
        _program.Run(
            Sub()
                ' 400 is refused as a slew angle. ValidateChildren runs the Validating handlers of
                ' the input control's children and returns False while any of them cancels.
                ' Setting 0 again shows that the input recovers and leaves the shared window
                ' valid.
                Control(Of TextBox)("txtSlewMinLeft").Text = "400"
                Assert.False(Control(Of UserControl)("CtlMainFormInput").ValidateChildren())
                Control(Of TextBox)("txtSlewMinLeft").Text = "0"
                Assert.True(Control(Of UserControl)("CtlMainFormInput").ValidateChildren())
            End Sub)
    End Sub

    <Fact>
    Public Sub ViewMachineDrawsTheArmAndInfoPanelsSwitch()
        _program.Run(
            Sub()
                SetRoadLift("1", "5")
                Calculate()
                Control(Of Button)("btnViewMachine").PerformClick()
                ' The arm window is found among the open forms. DrawToBitmap renders it off
                ' screen, and counting non-white pixels along the middle row checks that something
                ' was drawn without pinning exact geometry.
                Dim plot = StartedProgram.OpenForm(Of PlotArm)()
                Assert.NotNull(plot)
                Using drawing As New Bitmap(plot.ClientSize.Width, plot.ClientSize.Height)
                    plot.DrawToBitmap(drawing, New Rectangle(Point.Empty, plot.ClientSize))
                    Dim drawn = Enumerable.Range(0, drawing.Width).Count(Function(x) drawing.GetPixel(x, drawing.Height \ 2).ToArgb() <> Color.White.ToArgb())
                    Assert.True(drawn > 0)
                End Using
                plot.Close()

                Dim info = Control(Of Panel)("pnlinfo")
                Dim shown = info.Visible
                ' The button switches between the info and arcs panels: the info panel's
                ' visibility flips, and the arcs panel now has the visibility that info had
                ' before.
                Control(Of Button)("btnAdditionalInfo").PerformClick()
                Assert.NotEqual(shown, info.Visible)
                Assert.Equal(shown, Control(Of Panel)("pnlArcs").Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub TandemCalculatorFillsThePickLoad()
        _program.Run(
            Sub()
                ' Choosing tandem is expected to open the calculator form. In both the even and
                ' the uneven case its result is written back as the main window's pick load.
                Control(Of RadioButton)("btntandem").Checked = True
                Dim tandem = StartedProgram.OpenForm(Of TandemLiftCalculator)()
                StartedProgram.Find(Of RadioButton)(tandem, "rdoEven").Checked = True
                StartedProgram.Find(Of TextBox)(tandem, "txtLoad").Text = "10"
                StartedProgram.Find(Of TextBox)(tandem, "txtAttachmentWeight").Text = "2"
                StartedProgram.Find(Of Button)(tandem, "btnCalc").PerformClick()
                Assert.Equal(9, Val(Control(Of TextBox)("txtPickLoad").Text))
                tandem.Close()

                ' This button is expected to bring the calculator back for the uneven case.
                Control(Of Button)("btncop008").PerformClick()
                tandem = StartedProgram.OpenForm(Of TandemLiftCalculator)()

                StartedProgram.Find(Of RadioButton)(tandem, "rdoUneven").Checked = True
                StartedProgram.Find(Of TextBox)(tandem, "txtWeightToBeLiftedLeftMc").Text = "4"
                StartedProgram.Find(Of TextBox)(tandem, "txtWeightToBeLiftedRightMc").Text = "6"
                StartedProgram.Find(Of Button)(tandem, "btnCalc").PerformClick()
                Assert.Equal(9, Val(Control(Of TextBox)("txtPickLoad").Text))

                ' Equal weights under the uneven option are refused, and the message is read from
                ' the log kept by AnswerMessages.
                StartedProgram.Find(Of TextBox)(tandem, "txtWeightToBeLiftedLeftMc").Text = "5"
                StartedProgram.Find(Of TextBox)(tandem, "txtWeightToBeLiftedRightMc").Text = "5"
                StartedProgram.Find(Of Button)(tandem, "btnCalc").PerformClick()
                Assert.Equal("Please select Yes option at the top of this form for even load.", _program.Messages.Last())
                tandem.Close()
                ' Single-machine mode is restored for the tests that follow.
                Control(Of RadioButton)("btnsingle").Checked = True
            End Sub)
    End Sub

    <Fact>
    Public Sub MachinePictureFollowsTheInputs()
        _program.Run(
            Sub()
                ' Each option's picture is checked after the previous checkbox is cleared, so only
                ' one option is on at a time; the test ends back in road mode.
                Control(Of RadioButton)("btnRoadUse").Checked = True
                Assert.True(Control(Of PictureBox)("picroad").Visible)
                Control(Of CheckBox)("chkStabiliser").Checked = True
                Assert.True(Control(Of PictureBox)("pictracksout").Visible)
                Control(Of CheckBox)("chkStabiliser").Checked = False
                Control(Of CheckBox)("chkCwtOut").Checked = True
                Assert.True(Control(Of PictureBox)("piccwout").Visible)
                Control(Of CheckBox)("chkCwtOut").Checked = False
                Control(Of CheckBox)("chkAxleLockFront").Checked = True
                Assert.True(Control(Of PictureBox)("picAxleFrontLocked").Visible)
                Control(Of CheckBox)("chkAxleLockFront").Checked = False

                Control(Of RadioButton)("btnRailUse").Checked = True
                Assert.True(Control(Of Label)("lblRailGauge").Visible)
                Assert.True(Control(Of UserControl)("CtlRailCant").Visible)
                Assert.True(Control(Of CheckBox)("chkAxleLockRear").Enabled)
                Control(Of RadioButton)("btnRoadUse").Checked = True
            End Sub)
    End Sub

    <Fact>
    Public Sub EachRequestIsWorkedOutWithItsOwnConditions()
        ' Drives LiftPlanWorker directly, without the window. The countdown of 2 waits for both
        ' the lift result and the max height event.
        Dim worker As New LiftPlanWorker()
        Dim lift As LiftPlanTypes.LiftResult
        Dim done As New CountdownEvent(2)
        AddHandler worker.LiftResult, Sub(result)
                                          lift = result
                                          done.Signal()
                                      End Sub
        AddHandler worker.MaxHeightRadius, Sub(result) done.Signal()
        Dim conditions As New LiftPlanTypes.LiftConditions With {
            .IsRoad = True, .RadStandardDipperChecked = True, .BpChecked = True,
            .RadiusMin = 3000, .RadiusMax = 5000, .HeightMax = 2000, .PickLoad = 1000, .TotalLoad = 1000,
            .RequestedArcs = New List(Of LiftPlanTypes.SlewArcStruct) From {New LiftPlanTypes.SlewArcStruct(0, 90)}}
        worker.FindLifts(conditions)
        ' The conditions change after FindLifts is called, yet the lift must still report 5.0 m
        ' and in reach, so each request is expected to work with the conditions it was given.
        conditions.RadiusMax = 9000
        worker.GetMaxHeightRadius(conditions)
        ' A 60 second bound makes an event that never arrives fail the test instead of hanging it.
        Assert.True(done.Wait(60000))
        Assert.True(lift.InReachResult.InReach)
        Assert.Equal("5.0", lift.RadText)
    End Sub

    <Fact>
    Public Sub AlteredMachineDataIsNotRead()
        ' The shipped folder's own settings file is altered, because the worker loads from there;
        ' Finally restores the original text so later loads see the unaltered data.
        Dim settings = Path.Combine(MachineData.Folder, "ERCISettings.dat")
        Dim original = File.ReadAllText(settings)
        Try
            ' Replace alters the content, so loading is expected to refuse the file and the
            ' constructor to throw with the message users see before the program closes.
            File.WriteAllText(settings, original.Replace("71 ", "91 "))
            Dim e = Assert.Throws(Of DataFileLoadException)(Function() New LiftPlanWorker())
            Assert.Equal("Could not read machine data, the program will close.", e.Message)
        Finally
            File.WriteAllText(settings, original)
        End Try
    End Sub

End Class
