Imports TeldeVio.Protection.CounterWeight
Imports TeldeVio.Protection.LiftPlan.LiftPlanTypes
Imports TeldeVio.Protection.MaxCapacity
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Utilities

''' <summary>
''' Capacity Planner main window
''' </summary>
''' <remarks>
''' This class should only contain code that is specifically related to the UI. Methods that do database calls or perform calculations
''' should contained in LiftPlanWorker
''' </remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PlanningScreen
    Inherits System.Windows.Forms.Form

#Region "Constants"

    Private Const EnglishBritish As String = "en-GB"

#End Region


    ' A variable to indicate whether the 'additional info' is visible


    ''' <summary>
    ''' Holds the machine image bitmap
    ''' </summary>
    Private _bmOrient As Bitmap

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClipText As System.Windows.Forms.Button
    Friend WithEvents CtlRailCant As GarneRo.CtlRailCant
    Friend WithEvents pnlinfo As System.Windows.Forms.Panel
    Friend WithEvents txtinfo As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents pnlMaxDistanceToCentreLineBoth As System.Windows.Forms.Panel
    Friend WithEvents lblMaxRightDistanceArm As System.Windows.Forms.Label
    Friend WithEvents lblMaxLeftDistanceArm As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents lblLetterM_OfMaxPanel As System.Windows.Forms.Label
    Friend WithEvents lblLetterM As System.Windows.Forms.Label
    Friend WithEvents lblMaxRightDistanceLiftPoint As System.Windows.Forms.Label
    Friend WithEvents lblMaxLeftDistanceLiftPoint As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblwallcl1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAdditionalInfo As System.Windows.Forms.Button
    Friend WithEvents BtnGetMaxHeight As System.Windows.Forms.Button
    Friend WithEvents BtnGetMaxRadius As System.Windows.Forms.Button
    Friend WithEvents btnViewMachine As System.Windows.Forms.Button
    Friend WithEvents MaxHeightAndRadiusTimer As System.Windows.Forms.Timer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


#Region "Private methods"

    ''' <summary>
    ''' Initialise the machine model labels
    ''' </summary>
    Private Sub InitialiseMachineModelLabels()
        ' Make, Model and Serial Number labels
        LblMachine.Text = _liftPlanWorker.PlannerDataAccess.Make
        LblModel.Text = _liftPlanWorker.PlannerDataAccess.Model
        LblSerNo.Text = _liftPlanWorker.PlannerDataAccess.SerialNumber
        ' Rail gauge label
        lblRailGauge.Text = CInt(_liftPlanWorker.PlannerDataAccess.RailGauge).ToString("N0") + " mm"
    End Sub

    ''' <summary>
    ''' Initialise the counter weight and track images
    ''' </summary>
    Private Sub InitialiseCwtAndTracksImages()
        ' Cwt
        If _liftPlanWorker.PlannerDataAccess.CounterWeightOptions <> ECounterWeightOptions.None _
          AndAlso _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.ExtendingTracks Then
            ' Both counterweight-capable stabiliser options start with the counterweight drawn in.
            ' The out image is hidden in every branch, so the screen always opens with the
            ' counterweight in or not shown at all.
            piccwin.Visible = True
            piccwout.Visible = False
        ElseIf _liftPlanWorker.PlannerDataAccess.CounterWeightOptions <> ECounterWeightOptions.None _
          AndAlso _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.None Then
            piccwin.Visible = True
            piccwout.Visible = False
        Else
            ' Any other combination, including CounterWeightOptions = None, shows neither
            ' counterweight image until a CwtChange event arrives.
            piccwin.Visible = False
            piccwout.Visible = False
        End If
        ' Tracks
        If _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.Plc Or _
         _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.Uc Then
            ' Only Prop2TracksYes starts with the tracks drawn in. pictracksout is not set here
            ' and is left as the designer set it.
            pictracksin.Visible = False
        ElseIf _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.ExtendingTracks Then
            pictracksin.Visible = True
        Else
            pictracksin.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Initialise the rail cant angle, stabiliser change, counter weight change, axle lock, road / rail and cant / grad event handlers.
    ''' Hide the rear axle images when twin unlocked rail axles are not enabled.
    ''' </summary>
    Private Sub InitialiseAnimationHandlers()
        ' Initialise all of the event handlers for switches to animate the machine
        Me.CtlRailCant.CantAngleDegrees = -6
        ' Each handler is added once per call, so calling this method a second time would run
        ' every animation handler twice per event.
        AddHandler CtlMainFormInput.StabiliserEvent, AddressOf StabiliserDutyChange
        AddHandler CtlMainFormInput.CounterweightEvent, AddressOf CwtChange
        AddHandler CtlMainFormInput.FrontAxleLockEvent, AddressOf FrontAxleLockChange
        If _liftPlanWorker.PlannerDataAccess.TwinUnlockRailAxlesEnabled Then
            ' Rear axle lock events are only listened to when twin unlocked rail axles are
            ' enabled. Otherwise both rear axle images stay hidden whatever the input control
            ' reports.
            AddHandler CtlMainFormInput.RearAxleLockEvent, AddressOf RearAxleLockChange
        Else
            picAxleRearUnLocked.Visible = False
            picAxleRearLocked.Visible = False
        End If
        AddHandler CtlMainFormInput.RoadRailEvent, AddressOf RoadRailChange
        AddHandler CtlMainFormInput.CantGradEvent, AddressOf CantGradChange
    End Sub

    ''' <summary>
    ''' Refresh the window and the result graphics when the form is clicked
    ''' </summary>
    Private Sub Form1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' RefreshWindow runs first, then the Activated handler redraws the results. The
        ' MouseEventArgs is passed on as a plain EventArgs.
        RefreshWindow()
        Form1_Activated(sender, e)
    End Sub

    ''' <summary>
    ''' Show additional information text box or hide it based on the status of flag _infoshown
    ''' </summary>
    Private Sub btnAdditionalInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdditionalInfo.Click
        ' pnlArcs and pnlinfo are always swapped together, so exactly one of them is visible, and
        ' _infoshown must keep matching pnlinfo.Visible.
        If _infoshown = True Then
            Me.btnAdditionalInfo.Text = "Show Additional Info"
            pnlArcs.Visible = True
            pnlinfo.Visible = False
            _infoshown = False
        Else
            Me.btnAdditionalInfo.Text = "Hide Additional Info"
            pnlArcs.Visible = False
            pnlinfo.Visible = True
            _infoshown = True
        End If
    End Sub

    ''' <summary>
    ''' Used to refresh the window when clicking anywhere in the form
    ''' </summary>
    Private Sub RefreshWindow()
        Me.Refresh()
        ' Every click on the form re-centres it on the screen, so a window the user has moved
        ' snaps back.
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Calls UpdatePicResult if a lift has been done. Called from Form1_Activated.
    ''' </summary>
    Private Sub UpdateResultGraphics()
        ' UpdatePicResult reads _liftResult and _liftConditions, so it may only run once a
        ' calculation has filled them in.
        If _calculationDone Then
            UpdatePicResult()
        Else
            ' No lift done, reset results
            picResult.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Window activated, make sure page is up to date. Calls UpdateResultGraphics.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        UpdateResultGraphics()
    End Sub

    ''' <summary>
    ''' Update the diagram
    ''' </summary>
    Private Sub UpdatePicResult()
        ' Every field used by the diagram is filled in before the struct is handed to
        ' picResult.Draw.
        Dim drawInfo As New CtlSafeArcs.DrawConditionsStruct

        drawInfo.RequestedArcs = _liftConditions.RequestedArcs
        ' Arcs from the first and second arc requests are merged into one list, with the first
        ' request's arcs ahead of the second's.
        drawInfo.SafeArcs = _liftResult.SafeArcsFirstArcRequest.Concat(_liftResult.SafeArcsSecondArcRequest).ToList()

        ' Only sides that actually have a backwards instability arc are added, right side before
        ' left. The list is empty when neither side tips backwards.
        drawInfo.BackwardsStabilityArcs = New List(Of SlewArcStruct?)
        If _liftResult.BackwardsInstability.RightHandArc.HasValue Then
            drawInfo.BackwardsStabilityArcs.Add(_liftResult.BackwardsInstability.RightHandArc)
        End If

        If _liftResult.BackwardsInstability.LeftHandArc.HasValue Then
            drawInfo.BackwardsStabilityArcs.Add(_liftResult.BackwardsInstability.LeftHandArc)
        End If

        drawInfo.WallLeftChecked = _liftConditions.WallLeftChecked
        drawInfo.WallRightChecked = _liftConditions.WallRightChecked

        drawInfo.LeftDistanceToHook = _liftConditions.LeftDistanceToHook
        drawInfo.RightDistanceToHook = _liftConditions.RightDistanceToHook

        drawInfo.LeftWallAngle = _liftResult.LeftWallOrDistanceAngle
        drawInfo.RightWallAngle = _liftResult.RightWallOrDistanceAngle

        ' Draw is assigned only once the struct is complete, so the control never receives a
        ' half-filled set of conditions.
        picResult.Draw = drawInfo
    End Sub

    ''' <summary>
    ''' Initialise the machine image 'bitmap'
    ''' </summary>
    Private Sub InitialiseMachineImage()

        ' The machine image is copied so that MakeTransparent alters the copy and not the image
        ' shown by picOrient. Every pixel with the same colour as the top-left pixel becomes
        ' transparent, including any such pixels inside the machine outline.
        _bmOrient = New Bitmap(Me.picOrient.Image)
        ' Remove background
        _bmOrient.MakeTransparent(_bmOrient.GetPixel(0, 0))

    End Sub

    ''' <summary>
    ''' Paint the orientation diagram
    ''' </summary>
    Private Sub picResult_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picResult.PaintAfter
        ' The slew angle labels run clockwise: 0 at the top, 90 at the right, 180 at the bottom
        ' and 270 at the left. Their pixel positions assume the current size of picResult and must
        ' move with it.
        e.Graphics.DrawString("0", Me.lblArcTop.Font, Brushes.Black, 160, 40)
        e.Graphics.DrawString("90", Me.lblArcTop.Font, Brushes.Black, 290, 180)
        e.Graphics.DrawString("180", Me.lblArcTop.Font, Brushes.Black, 150, 316)
        e.Graphics.DrawString("270", Me.lblArcTop.Font, Brushes.Black, 20, 180)

        ' The machine is drawn last, on top of the labels. _bmOrient must be set by
        ' InitialiseMachineImage before the first paint, because DrawImage throws when the image
        ' is Nothing.
        e.Graphics.DrawImage(_bmOrient, 137, 132)
    End Sub

#End Region

    ''' <summary>
    ''' Reset the orientation diagram
    ''' </summary>
    Private Sub ResetResult()
        picResult.Clear()
    End Sub


    ''' <summary>
    ''' Handles the event associated with a stabiliser change-over
    ''' </summary>
    ''' <param name="stabiliserDuty">Stabiliser duty activated (TRUE) / deactivated (FALSE)</param>
    Private Sub StabiliserDutyChange(ByVal stabiliserDuty As Boolean)
        'show correct image according to the track layout (in or out)  according to the stabiliser option (2 track requires special case)
        If stabiliserDuty = True Then
            ' duty asked has been activated 
            If _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.Plc Or _
             _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.Uc Then
                ' For the prop options without tracks, the stabiliser duty is shown by the yellow
                ' stabiliser image, and both track images stay hidden.
                picStabiliserYellow.Visible = True
                pictracksin.Visible = False
                pictracksout.Visible = False
            ElseIf _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.ExtendingTracks Then
                ' With Prop2TracksYes, the duty swaps the tracks from drawn in to drawn out. Any
                ' other stabiliser option leaves the images unchanged.
                pictracksin.Visible = False
                pictracksout.Visible = True
            End If
        Else
            ' duty asked has been deactivated, come back to former state 
            If _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.Plc Or _
             _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.Uc Then
                ' Deactivating puts back the same images that InitialiseCwtAndTracksImages set for
                ' this stabiliser option.
                picStabiliserYellow.Visible = False
                pictracksin.Visible = False
                pictracksout.Visible = False
            ElseIf _liftPlanWorker.PlannerDataAccess.StabiliserOption = EStabiliserOption.ExtendingTracks Then
                pictracksin.Visible = True
                pictracksout.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the event associated with the counterweight change-over
    ''' </summary>
    ''' <param name="cwtOut">Counterweight out (TRUE) / in (FALSE)</param>
    Private Sub CwtChange(ByVal cwtOut As Boolean)
        ' This ignores CounterWeightOptions, so the first event always makes one of the two
        ' counterweight images visible.
        If cwtOut = True Then
            piccwin.Visible = False
            piccwout.Visible = True
        Else
            piccwin.Visible = True
            piccwout.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the event associated with the front axle locking change 
    ''' </summary>
    ''' <param name="locked">Locked value (TRUE) / unlocked value (FALSE)</param>
    Private Sub FrontAxleLockChange(ByVal locked As Boolean)
        If locked = True Then
            picAxleFrontUnLocked.Visible = False
            picAxleFrontLocked.Visible = True
        Else
            picAxleFrontUnLocked.Visible = True
            picAxleFrontLocked.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the event associated with the rear axle locking change 
    ''' </summary>
    ''' <param name="locked">Locked value (TRUE) / unlocked value (FALSE)</param>
    Private Sub RearAxleLockChange(ByVal locked As Boolean)
        If locked = True Then
            picAxleRearUnLocked.Visible = False
            picAxleRearLocked.Visible = True
        Else
            picAxleRearUnLocked.Visible = True
            picAxleRearLocked.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the event associated with a change between road or rail
    ''' </summary>
    ''' <param name="isRail">Rail state reported by the input control</param>
    Private Sub RoadRailChange(ByVal isRail As Boolean)
        If isRail Then
            Me.picroad.Visible = False
            Me.picRailGauge.Visible = True
            lblRailGauge.Visible = True
            Me.CtlRailCant.Visible = True
            Me.lblCant.Visible = True
        Else
            Me.picroad.Visible = True
            Me.picRailGauge.Visible = False
            lblRailGauge.Visible = False
            Me.CtlRailCant.Visible = False
            Me.lblCant.Visible = False
            ' Leaving this state also resets the gradient display to LEVEL without waiting for a
            ' CantGradChange event. The grade masks keep whatever visibility they had.
            Me.picDoubleArrow.Visible = False
            Me.lblUpGrad.Text = "LEVEL"
        End If
    End Sub

    ''' <summary>
    ''' Handles the event associated with a gradient or cant change 
    ''' </summary>
    ''' <param name="cantSlope">Cant Slope Direction</param>
    ''' <param name="strCantmm">Rail cant data in mm for the current position</param>
    ''' <param name="gradSlope">Grad direction; Up = Down Mask shown, Down = Up Mask shown</param>
    ''' <param name="strGradInput">Gradient input (%) for current position.</param>
    Private Sub CantGradChange(ByVal cantSlope As GarneRo.CtlMainFormInput.Slope, ByVal strCantmm As String, ByVal gradSlope As GarneRo.CtlMainFormInput.Slope, ByVal strGradInput As String)

        Dim CntAngle As Double

        ' The raw cant text is set first, and the sign prefix below is added to it, so the text
        ' must not already carry a sign.
        Me.lblCant.Text = strCantmm

        ' Set the arrow direction for the cant and increment the rail cant control
        If cantSlope = GarneRo.CtlMainFormInput.Slope.Both Then
            lblCant.Text = "±" & lblCant.Text
            ' For Both, the angle is computed from the positive cant and the label shows ±. CDbl
            ' parses the text with the current culture and throws InvalidCastException on
            ' non-numeric text. CInt rounds the rail gauge to whole millimetres.
            CntAngle = TeldeVio.Utilities.Math.GetCantAngle(CDbl(strCantmm), CInt(_liftPlanWorker.PlannerDataAccess.RailGauge))
            CtlRailCant.CantAngleDegrees = CntAngle

        ElseIf cantSlope = GarneRo.CtlMainFormInput.Slope.Down Then
            ' Cant radio button is on 'down' position
            lblCant.Text = "-" & lblCant.Text

            ' Negating the cant before the angle is computed tilts the rail cant control the other
            ' way from the Up case.
            CntAngle = TeldeVio.Utilities.Math.GetCantAngle(-CDbl(strCantmm), CInt(_liftPlanWorker.PlannerDataAccess.RailGauge))
            CtlRailCant.CantAngleDegrees = CntAngle

        Else
            ' Cant for 'up' (or neither 'up' or 'down)'
            CntAngle = TeldeVio.Utilities.Math.GetCantAngle(CDbl(strCantmm), CInt(_liftPlanWorker.PlannerDataAccess.RailGauge))
            CtlRailCant.CantAngleDegrees = CntAngle
        End If


        ' CInt rounds the gradient text before the zero test, using round-half-to-even. For
        ' example, "0.4" and "0.5" both give 0 and show LEVEL, while "0.6" gives 1 and shows the
        ' arrow. Non-numeric text throws InvalidCastException.
        If CInt(strGradInput) = 0 Then
            Me.picDoubleArrow.Visible = False
            lblUpGrad.Text = "LEVEL"
        Else
            Me.picDoubleArrow.Visible = True
            ' Each mask covers one half of the double arrow. Down shows only the down half, Up
            ' shows only the up half, and Both leaves both masks hidden so the full double arrow
            ' shows.
            Me.pnlUpMask.Visible = (gradSlope = GarneRo.CtlMainFormInput.Slope.Down)
            Me.pnlDownMask.Visible = (gradSlope = GarneRo.CtlMainFormInput.Slope.Up)
            ' The label reads UP GRAD for every non-zero gradient. The direction is given only by
            ' which half of the arrow is masked.
            lblUpGrad.Text = "UP" & vbCrLf & "GRAD"
        End If

    End Sub

    ' Result of the last lift calculation
    Private _liftResult As LiftResult

    ' Holds all of the data needed for a lift to be done
    Private _liftConditions As LiftConditions

    ' Handles calculations, databases and anything not specifically UI related
    Private ReadOnly _liftPlanWorker As LiftPlanWorker

    ' True if the form is completely loaded and can be accessed

    ' True once a lift calculation has been done

    ' Used to show capacity planner support
    Private _helpProcess As Process

End Class
