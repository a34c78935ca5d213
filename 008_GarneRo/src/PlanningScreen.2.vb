' Drives the main lift planning window: it builds a LiftPlanWorker and an input control, wires the
' worker's events to display routines, and turns each result into labels, text boxes, popups and
' clipboard text. Startup has two stages: the constructor and Load prepare the form, and a
' one-shot PowerUpTimer tick attaches the handlers and asks for the first maximum height and
' radius. Input changes clear the results and restart a one-second timer, so a max height and
' radius request is sent only after editing pauses. A Calculate click locks the inputs until the
' worker's LiftResult event comes back, and that handler unlocks them again. Worker events may
' arrive on another thread, so each handler re-posts itself to the UI thread before touching
' controls.
Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Threading
Imports TeldeVio.Protection.LiftPlan

Partial Public Class PlanningScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts True and is set False only when the LiftPlanWorker constructor throws; Load reads it
    ''' to decide between normal startup and closing the program.
    ''' </summary>
    Private _loaded As Boolean = True
    ''' <summary>
    ''' Set True only when a lift result passes ValidInput, and reset to False whenever results are
    ''' cleared or a new calculation starts.
    ''' </summary>
    Private _calculationDone As Boolean = False

    Private _infoshown As Boolean = False

    ''' <summary>
    ''' Created in CreateInputControl rather than the designer, because it needs the worker's data
    ''' access; its InputChanged handler is attached with AddHandler in PowerUpTimer_Tick.
    ''' </summary>
    Private WithEvents CtlMainFormInput As CtlMainFormInput

    ''' <summary>
    ''' Initialise Form and create the maximum capacity calculator
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()

        'Create the maximum capacity calculator
        Try
            ' The constructor may throw; the exception is swallowed and only recorded through
            ' _loaded, so the form still opens and Load reports the problem.
            _liftPlanWorker = New LiftPlanWorker()
        Catch ex As Exception
            ' With this False the input control is never created and CtlMainFormInput stays
            ' Nothing, so later code must not run on this path.
            _loaded = False
        End Try

        If _loaded Then
            ' Must come after the worker is built, since the control takes the worker's
            ' PlannerDataAccess.
            CreateInputControl()

            'Change culture to english GB
            Try
                ' Sets both the formatting culture and the UI culture of the current thread only;
                ' work done on other threads keeps their own culture.
                Dim ci As CultureInfo = CultureInfo.CreateSpecificCulture(EnglishBritish)
                Thread.CurrentThread.CurrentCulture = ci
                Thread.CurrentThread.CurrentUICulture = ci
            Catch ex As ArgumentException
                ' A failed culture change is reported but does not stop the form from loading.
                MessageBox.Show(Me, ex.Message, "Could not change Current Culture into English (en-GB)")
            End Try

        End If

    End Sub
    Private Sub CreateInputControl()

        ' Sizes and offsets here take the place of designer layout; the negative location shifts
        ' the control slightly up and left of the form's client area.
        CtlMainFormInput = New CtlMainFormInput(_liftPlanWorker.PlannerDataAccess)
        CtlMainFormInput.BackColor = System.Drawing.SystemColors.ScrollBar
        CtlMainFormInput.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        CtlMainFormInput.Location = New System.Drawing.Point(-10, -8)
        CtlMainFormInput.Margin = New System.Windows.Forms.Padding(4)
        CtlMainFormInput.Name = "CtlMainFormInput"
        CtlMainFormInput.Size = New System.Drawing.Size(610, 730)
        CtlMainFormInput.TabIndex = 357
        Me.Controls.Add(CtlMainFormInput)
    End Sub

    ''' <summary>
    ''' Form load event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PlanningScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' On failure to build the worker the form never starts the power-up timer, so none of the
        ' worker handlers are attached before the program exits.
        If _loaded Then
            Me.CenterToScreen()
            InitialiseMachineImage()
            ' The heavier setup is deferred to the timer tick so the form can be shown first;
            ' Shown disables the form while this timer is still enabled.
            PowerUpTimer.Enabled = True
            ' The development labels show only when the version text contains a "d".
            If "10.9.0".Contains("d") Then
                lblDevelopmentBottom.Visible = True
                lblDevelopmentTop.Visible = True
            End If
        Else
            Msg.Show("Could not read machine data, the program will close.", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
            Me.Close()
            ' Closing this form alone is followed by Application.Exit so that any other forms end
            ' too.
            Application.Exit()
        End If

    End Sub

    ''' <summary>
    ''' The form stays disabled until PowerUpTimer_Tick has attached the worker handlers and
    ''' initialised the input control. It is disabled once shown, not in the designer or Load,
    ''' because Mono does not enable again a form that was disabled before it was first shown.
    ''' </summary>
    Private Sub PlanningScreen_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Checking the timer keeps the form enabled if the tick has already run and re-enabled it.
        If PowerUpTimer.Enabled Then Me.Enabled = False
    End Sub

    Private Sub PowerUpTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerUpTimer.Tick
        ' Disabled first so the tick runs only once.
        PowerUpTimer.Enabled = False
        Me.Text = Me.Text + "10.9.0"
        InitialiseCwtAndTracksImages()
        InitialiseMachineModelLabels()

        ' Shown modeless, so the main form carries on its setup while the startup form is open.
        Dim startup As New StartupForm(_liftPlanWorker.PlannerDataAccess)
        startup.Show()

        InitialiseAnimationHandlers()

        ' Handlers are attached before CtlMainFormInput.Initialize, so any InputChanged it raises
        ' already reaches ClearAndUpdateMaxHeightAndRadius.
        AddHandler CtlMainFormInput.InputChanged, AddressOf ClearAndUpdateMaxHeightAndRadius
        AddHandler _liftPlanWorker.Progress, AddressOf Progress
        AddHandler _liftPlanWorker.MaxHeightRadius, AddressOf DisplayMaxRadiusHeight
        AddHandler _liftPlanWorker.LiftResult, AddressOf DisplayLiftResult

        CtlMainFormInput.Initialize()

        ' Re-enables the form that PlanningScreen_Shown disabled.
        Me.Enabled = True
        ResetResult()
        ClearResults()
        ' The first request is sent directly, not through the one-second timer used for later
        ' input changes.
        RequestMaxRadiusHeight()

    End Sub

    ''' <summary>
    ''' Delegate types like this one let a handler pass itself to BeginInvoke with the same argument
    ''' when called off the UI thread.
    ''' </summary>
    Private Delegate Sub ProgressDelegate(ByVal percentage As Integer)
    Private Sub Progress(ByVal percentage As Integer)

        If Me.InvokeRequired Then

            ' BeginInvoke queues the call and returns at once, so the worker thread is not held
            ' while the UI updates; the re-posted call then takes the Else branch.
            Me.BeginInvoke(New ProgressDelegate(AddressOf Progress), percentage)
        Else
            ProgressBar.Value = percentage
        End If

    End Sub
    Private Delegate Sub DisplayMaxRadiusHeightDelegate(ByVal maxHeightRadius As LiftPlanTypes.MaxHeightRadius)
    Private Sub DisplayMaxRadiusHeight(ByVal maxHeightRadius As LiftPlanTypes.MaxHeightRadius)

        If Me.InvokeRequired Then

            Me.BeginInvoke(New DisplayMaxRadiusHeightDelegate(AddressOf DisplayMaxRadiusHeight), maxHeightRadius)
        Else
            ' The four results are copied into the text boxes as they stand, with no formatting
            ' here.
            txtMaxGivenRadius.Text = maxHeightRadius.MaxGivenRadius
            txtMaxGivenHeight.Text = maxHeightRadius.MaxGivenHeight

            txtMaxHeightGivenRadius.Text = maxHeightRadius.MaxHeightGivenRadius
            txtMaxRadiusGivenHeight.Text = maxHeightRadius.MaxRadiusGivenHeight
        End If

    End Sub
    Private Delegate Sub DisplayLiftResultDelegate(ByVal liftResult As LiftPlanTypes.LiftResult)
    ''' <summary>
    ''' Runs when a calculation started by btnCalc_Click finishes; its last lines undo the locking
    ''' done by that click.
    ''' </summary>
    Private Sub DisplayLiftResult(ByVal liftResult As LiftPlanTypes.LiftResult)

        If Me.InvokeRequired Then

            Me.BeginInvoke(New DisplayLiftResultDelegate(AddressOf DisplayLiftResult), liftResult)
        Else
            ' Stored in a field because ValidInput and every display routine below read
            ' _liftResult rather than taking it as an argument.
            _liftResult = liftResult
            If ValidInput() Then

                _calculationDone = True

                'Display Image w/results
                UpdatePicResult()

                ' Lets the result picture repaint before popups are shown over it.
                System.Windows.Forms.Application.DoEvents()

                'Clipboard
                If _liftResult.LiftOk Then
                    ' Clipboard text and the extra buttons are offered only for a lift that is OK;
                    ' a valid but failed lift leaves them cleared as btnCalc_Click set them.
                    AddSafeLiftToClipBoard()
                    ButtonEnable = True
                End If

                'Display Results
                UpdateFormWithResults()
                ' Popups come after the form has been filled, so the figures are on screen while
                ' the messages are read.
                DisplayPopups()
            End If

            ' Runs whether or not the input was valid, so the user can always try again.
            btnCalc.Enabled = True
            CtlMainFormInput.Enabled = True

        End If

    End Sub


    ''' <summary>
    ''' Start a timer to update the max height and radius
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MaxHeightAndRadiusTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxHeightAndRadiusTimer.Tick

        ' Sends the request and then disables the timer, making each start of it a single delayed
        ' request.
        RequestMaxRadiusHeight()
        MaxHeightAndRadiusTimer.Enabled = False

    End Sub

    ''' <summary>
    ''' Each input change stops and restarts the timer, so a request goes out one second after the
    ''' last change; for example, edits at 0.0 s and 0.6 s give one request at about 1.6 s.
    ''' </summary>
    Private Sub ClearAndUpdateMaxHeightAndRadius()

        ClearResults()

        MaxHeightAndRadiusTimer.Stop()
        MaxHeightAndRadiusTimer.Interval = 1000
        MaxHeightAndRadiusTimer.Enabled = True

    End Sub
    Private Sub ClearResults()

        ClearLabelsAndTextboxes()
        ' Old clipboard text is removed so it cannot be pasted as if it matched the new inputs.
        PlannerClipboard.ClearClipboard()
        _calculationDone = False
        ' Redraws the result graphics after _calculationDone has been reset.
        UpdateResultGraphics()
        ButtonEnable = False

    End Sub

    ''' <summary>
    ''' Button Calculate click event.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click

        'Stop any calculations for max radius or max height.
        MaxHeightAndRadiusTimer.Stop()

        ' Does the same clearing as ClearResults except the graphics redraw; picResult is cleared
        ' further down instead.
        ClearLabelsAndTextboxes()
        PlannerClipboard.ClearClipboard()
        _calculationDone = False
        ButtonEnable = False

        ' The conditions are kept in a field so the same set is used for the warning and for the
        ' worker call.
        _liftConditions = CtlMainFormInput.GetLiftConditions
        ' Only warns; the calculation still goes ahead with these conditions.
        WarnDistanceToHookExceedsRadius(_liftConditions)

        btnCalc.Enabled = False
        ' Both stay disabled until DisplayLiftResult re-enables them when the worker reports back.
        CtlMainFormInput.Enabled = False

        'Clear the image
        picResult.Clear()

        ' The result comes back through the LiftResult event, not as a return value.
        _liftPlanWorker.FindLifts(_liftConditions)

    End Sub
    Private Function ValidInput() As Boolean

        ' An out-of-reach result fills the failure labels, shows the error text and returns False,
        ' so DisplayLiftResult skips every result display.
        If Not _liftResult.InReachResult.InReach Then

            LblNotOk.Visible = True
            LblNotOk.Text = _liftResult.ErrorReason

            lblLiftOk.BackColor = System.Drawing.Color.Red
            ' The height-restricted label is set only here; on valid results DisplayMaxHeight
            ' always resets it to green "NO".
            If _liftResult.InReachResult.HeightRestricted Then
                lblHeightRestrict.BackColor = System.Drawing.Color.Orange
                lblHeightRestrict.Text = "YES"
            End If

            Msg.Show(_liftResult.ErrorText, MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
            Return False

        End If

        ' The null-conditional gives Nothing for a null ErrorText, which the If treats as False,
        ' so no message is shown; a non-empty text is shown but still counts as valid input.
        If _liftResult.ErrorText?.Length > 0 Then
            Msg.Show(_liftResult.ErrorText, MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
        End If

        Return True

    End Function

    ''' <summary>
    '''  Warn user if the hook distance is set to a value that is imposible to reach
    ''' </summary>
    Private Sub WarnDistanceToHookExceedsRadius(ByVal liftConditions As LiftPlanTypes.LiftConditions)
        ' Each side warns only when its hook-distance flag is set and its wall distance exceeds
        ' RadiusMax; for example, left flag set, wall distance 12 and RadiusMax 10 gives 12 > 10,
        ' so the warning shows.
        If (liftConditions.LeftDistanceToHook And liftConditions.LeftWallDistance > liftConditions.RadiusMax) Or
            (liftConditions.RightDistanceToHook And liftConditions.RightWallDistance > liftConditions.RadiusMax) Then

            Msg.Show("Distance To Hook Beyond Max Radius", MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")

        End If
    End Sub

    ''' <summary>
    ''' Enables or disables buttons depending on whether a lift plan has been made
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private WriteOnly Property ButtonEnable() As Boolean
        Set(ByVal value As Boolean)
            ' Both buttons follow the value, and any open arm plot window is closed whichever
            ' value is set, so it never shows a previous result.
            btnAdditionalInfo.Enabled = value
            btnViewMachine.Enabled = value
            If Not _frmPlotArm Is Nothing Then
                _frmPlotArm.Close()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Display all results in Res Info and the results part of the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateFormWithResults()

        ' The order matters for shared controls: DisplayLiftResult may overwrite LblNotOk set by
        ' ValidInput, and UpdateInfoPanel rebuilds txtinfo after DisplayBackWardsStabilityState
        ' has written to it.
        DisplayMaxHeight()
        ' This is the overload with no arguments, which reads _liftResult; the one taking a
        ' LiftResult is the worker event handler.
        DisplayLiftResult()

        DisplayDataFoundAtLowestCapacity()

        DisplaySafeArcLabels()

        'backwards instability
        DisplayBackWardsStabilityState()

        UpdateInfoPanel()
        DisplayMaxDistances()

        'Display how many calculations were done
        lblcalcount.Text = CStr(_liftResult.CalculationCounter) + " Calculations performed to achieve result"

        ' The capacity label's tooltip carries the same summary that DisplayPopups shows first.
        ToolTip1.SetToolTip(lblMinRatedCapacity, _liftResult.MinRatedCapacitySummary)

    End Sub

    Private Sub DisplayPopups()
        'Result popup messages and summary

        'Min Rated Capacity Summary
        Msg.Show(_liftResult.MinRatedCapacitySummary, MsgBoxStyle.OkOnly, 20000, "Ok", "Cancel")
        ' DoEvents between messages lets the form repaint after each popup.
        Application.DoEvents()

        'Higher Than COP Standard message
        If _liftResult.AvailableLiftAboveCopStandard Then
            Msg.Show(_liftResult.AvailableLiftAboveCopStandardWarning, MsgBoxStyle.OkOnly, 20000, "Ok", "Cancel")
            Application.DoEvents()
        End If

        'Backwards Instbility Message
        If _liftResult.BackwardsInstability.Activated Then

            Msg.Show(_liftResult.BackwardsInstability.Warning, MsgBoxStyle.OkOnly, 10000, "Ok", "Cancel")
            Application.DoEvents()
        End If

    End Sub

#Region "UpdateFormWithResults"


    Private Sub DisplayMaxHeight()
        lblMaxArmHeight.Text = _liftResult.MaxArmHeight

        lblHeightRestrict.BackColor = System.Drawing.Color.LimeGreen
        lblHeightRestrict.Text = "NO"

        lblMaxHeight.Text = _liftResult.MaxHeight

    End Sub
    ''' <summary>
    ''' LblNotOk text is decided by the last branch that sets it; for example, a pressure-limited
    ''' lift that is OK but above the COP standard shows "Authorisation Req", not "Hydraulics Lmtd".
    ''' </summary>
    Private Sub DisplayLiftResult()

        lblMinRatedCapacity.Text = _liftResult.MinRatedCapacity

        If _liftResult.PressureLtd Then

            ' The asterisk marks a capacity limited by pressure, shown next to the figure.
            lblMinRatedCapacity.Text += "*"

            LblNotOk.Visible = True
            LblNotOk.Text = "Hydraulics Lmtd"

        End If

        If _liftResult.LiftOk Then

            lblLiftOk.BackColor = System.Drawing.Color.LimeGreen
            lblLiftOk.Text = _liftResult.Loading

            lblNoLiftAvailable.Visible = False
            lblLiftOKAt.Visible = True

            If _liftResult.AvailableLiftAboveCopStandard Then
                LblNotOk.Visible = True
                LblNotOk.Text = "Authorisation Req"

                ' Orange replaces the green set above, so a lift needing authorisation does not
                ' look fully OK.
                lblLiftOk.BackColor = System.Drawing.Color.Orange
            End If


        Else
            ' A failed lift overwrites any "Hydraulics Lmtd" text set above.
            LblNotOk.Visible = True
            LblNotOk.Text = "Out of Capacity"
            lblNoLiftAvailable.Visible = True
            lblLiftOKAt.Visible = False


        End If

    End Sub

#End Region

    Private Sub AddSafeLiftToClipBoard()

        ' Cleared first so the clipboard holds only this result's text, in a fixed order of four
        ' sections, each followed by a new line.
        PlannerClipboard.ClearClipboard()
        PlannerClipboard.Add(_liftResult.ClipboardInputSettings)
        PlannerClipboard.NewLine()
        PlannerClipboard.Add(_liftResult.ClipboardMinCapacityHeightLoad)
        PlannerClipboard.NewLine()
        PlannerClipboard.Add(_liftResult.ClipboardNumberOfSafeArcsAtHeight)
        PlannerClipboard.NewLine()
        PlannerClipboard.Add(_liftResult.ClipboardSafeArcs)
        PlannerClipboard.NewLine()
        If _liftResult.BackwardsInstability.Activated Then
            ' The backwards-instability warning is added last and only when activated, with no
            ' line after it.
            PlannerClipboard.Add(_liftResult.BackwardsInstability.Warning)
        End If

    End Sub

#Region "Display Results"
    Private Sub ClearMaxDistances()

        ' The placeholders mark values not yet calculated, matching the other cleared labels.
        lblMaxLeftDistanceLiftPoint.Text = "-.--"
        lblMaxRightDistanceLiftPoint.Text = "-.--"
        lblMaxLeftDistanceArm.Text = "-.--"
        lblMaxRightDistanceArm.Text = "-.--"

    End Sub
    Private Sub DisplayMaxDistances()
        'Max. Distances
        lblMaxLeftDistanceLiftPoint.Text = _liftResult.MaxLeftDistanceLiftPoint
        lblMaxLeftDistanceArm.Text = _liftResult.MaxLeftDistanceArm
        lblMaxRightDistanceLiftPoint.Text = _liftResult.MaxRightDistanceLiftPoint
        lblMaxRightDistanceArm.Text = _liftResult.MaxRightDistanceArm
    End Sub

    ''' <summary>
    ''' Initiates request to update max height and radius
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RequestMaxRadiusHeight()

        ' Reads the current conditions from the input control at request time; the answer arrives
        ' later through the MaxHeightRadius event.
        _liftPlanWorker.GetMaxHeightRadius(CtlMainFormInput.GetLiftConditions)

    End Sub

    Private Sub DisplayBackWardsStabilityState()

        If _liftResult.BackwardsInstability.Activated Then
            lblBackRestrict.BackColor = System.Drawing.Color.Orange
            lblBackRestrict.Text = "YES"
            ' This addition to txtinfo is replaced when UpdateInfoPanel runs next and adds the
            ' warning itself.
            txtinfo.Text += _liftResult.BackwardsInstability.Warning

            ' If both arcs are present the left-hand condition is written last, so it is the one
            ' shown.
            If _liftResult.BackwardsInstability.RightHandArc IsNot Nothing Then
                lblBackstabCondition.Text = _liftResult.BackwardsInstability.BackstabConditionRightHandArc
            End If

            If _liftResult.BackwardsInstability.LeftHandArc IsNot Nothing Then
                lblBackstabCondition.Text = _liftResult.BackwardsInstability.BackstabConditionLeftHandArc
            End If

        Else
            lblBackRestrict.BackColor = System.Drawing.Color.LimeGreen
            lblBackRestrict.Text = "NO"
            lblBackstabCondition.Text = "NO BACKWARDS RESTRICTION"

        End If
    End Sub

    Private Sub UpdateInfoPanel()

        txtinfo.Text = ""

        ' The assignment replaces the text just cleared, so the panel always starts with the
        ' capacity summary.
        txtinfo.Text = _liftResult.MinRatedCapacitySummary + vbNewLine

        If _liftResult.AvailableLiftAboveCopStandard Then
            txtinfo.Text += _liftResult.AvailableLiftAboveCopStandardWarning + vbNewLine
        End If

        ' The arm height line is always included, between the optional COP warning and the
        ' optional backwards warning.
        txtinfo.Text += _liftResult.MaxArmHeight + vbNewLine

        'Backwards instability message
        If _liftResult.BackwardsInstability.Activated Then

            txtinfo.Text += _liftResult.BackwardsInstability.Warning + vbNewLine

        End If

    End Sub
    Private Sub DisplayDataFoundAtLowestCapacity()
        'Col 8
        txtSlew.Text = _liftResult.SlewText
        txtRad.Text = _liftResult.RadText
        txtHgt.Text = _liftResult.HeightText

        'Col 9
        txtCant2.Text = _liftResult.CantText
        txtGrad2.Text = _liftResult.GradText

        'Col 10
        txtStub.Text = _liftResult.StubText

        txtFore.Text = _liftResult.ForeText
        ' The fore and jib boxes are enabled per result, so a result can grey them out while still
        ' showing their text.
        txtFore.Enabled = _liftResult.ForeEnabled
        txtDipp.Text = _liftResult.DippText

        'Col 11
        txtJib.Text = _liftResult.JibText
        txtJib.Enabled = _liftResult.JibEnabled

    End Sub

#End Region

#Region "Safe Arc Display"


    Private Sub DisplaySafeArcLabels()

        lblArcTop.Text = _liftResult.ArcTop
        lblArcBot.Text = _liftResult.ArcBot

        ' Top and bottom arc labels and the arc count come straight from the result; the summary
        ' goes to the Extra Info text box.
        lblSafeArcs.Text = _liftResult.SafeArcs

        txtSafeArcs.Text = _liftResult.SafeArcsSummary

    End Sub

#End Region

#Region "Clear Displays"
    ''' <summary>
    ''' Hides LblNotOk because ValidInput and DisplayLiftResult only ever make it visible.
    ''' </summary>
    Private Sub ClearLabelsAndTextboxes()

        ClearResultControls()
        ClearMaxPanel()
        ClearExtraPanel()
        LblNotOk.Visible = False

    End Sub
    Private Sub ClearResultControls()
        lblLiftOk.Text = "−−%"
        txtinfo.Text = ""
        lblMaxHeight.Text = "-.--"
        ClearMaxDistances()
        lblMinRatedCapacity.Text = "--.--"


        lblSafeArcs.Text = ""
        lblArcTop.Text = ""
        lblArcBot.Text = ""

        ' Red is the neutral "no result" colour for the lift label; a valid OK lift turns it green
        ' or orange.
        lblLiftOk.BackColor = System.Drawing.Color.Red
        lblLiftOk.Text = "−−%"
    End Sub
    Private Sub ClearMaxPanel()

        lblMaxArmHeight.Text = "Arm Height yet to be calculated"

    End Sub
    ''' <summary>
    ''' Clears the 'ExtraInfo' panel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearExtraPanel()
        'Extra Info
        lblcalcount.Text = ""
        ' Sets the same placeholder text as ClearMaxPanel, so either call alone resets the arm
        ' height label.
        lblMaxArmHeight.Text = "Arm Height yet to be calculated"
        txtSafeArcs.Text = ""

        'Col 8
        txtSlew.Text = "--.--"
        txtRad.Text = "--.--"
        txtHgt.Text = "--.--"

        'Col 9
        txtCant2.Text = "--.--"
        txtGrad2.Text = "--.--"

        'Col 10
        txtStub.Text = "--.--"
        txtFore.Text = "--.--"
        txtDipp.Text = "--.--"

        'Col 11
        txtJib.Text = "--.--"

    End Sub

#End Region

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The help process is closed first, because killing the current process ends this handler
        ' and everything after it at once.
        CloseHelpProcess()
        ' Ends the whole process immediately, so other open windows such as the startup form and
        ' any work the worker is still doing stop without further events.
        Diagnostics.Process.GetCurrentProcess.Kill()
    End Sub

End Class
