' Draws a slew-arc diagram as a cream disc 310 pixels wide, with slew angle 0 at the top.
' Requested arcs are filled pink, safe arcs green over them, and backward-stability arcs orange on
' a slightly smaller disc. Dotted outlines follow, then optional vertical wall or hook-distance
' lines. A caller sets Draw to store the conditions and repaint, or calls Clear for an empty disc;
' both call MyBase.Refresh, because Refresh itself is overridden to do nothing. PaintAfter lets
' subscribers draw on top after each paint.
Imports System.Drawing.Drawing2D
Imports TeldeVio.Protection
Public Class CtlSafeArcs
  ''' <summary>
  ''' Raised at the end of each paint with the same Graphics, so handlers draw over the finished
  ''' diagram.
  ''' </summary>
  Public Event PaintAfter(ByVal sender As Object, ByVal e As PaintEventArgs)
  Private ReadOnly _distanceToHookPen As New Pen(Color.Black, 3)
  Private ReadOnly _arcCream As Color = Color.FromArgb(250, 245, 225)
  Private ReadOnly _arcFillCream As New SolidBrush(_arcCream)
  Private ReadOnly _arcPink As Color = Color.FromArgb(255, 192, 203)
  Private ReadOnly _arcFillPink As New SolidBrush(_arcPink)
  Private ReadOnly _arcOrange As Color = Color.FromArgb(248, 191, 45)
  Private ReadOnly _arcFillOrange As New SolidBrush(_arcOrange)
  Private ReadOnly _arcGreen As Color = Color.FromArgb(109, 192, 140)
  Private ReadOnly _arcFillGreen As New SolidBrush(_arcGreen)
  Private ReadOnly _walldot As New Pen(Color.Black, 3)
  Private ReadOnly _dotted As New Pen(Color.Black, 1.5)
  ''' <summary>
  ''' The outer disc; its centre is at x 167, y 187, and the wall lines are placed from that x.
  ''' </summary>
  Private ReadOnly _picBox As New Rectangle(12, 32, 310, 310)
  ''' <summary>
  ''' Inset 8 pixels on each side of _picBox (12 + 8 = 20, 310 - 16 = 294), so the orange stability
  ''' sectors leave a ring of the colours beneath them visible.
  ''' </summary>
  Private ReadOnly _picBoxStab As New Rectangle(20, 40, 294, 294)
  Public Structure DrawConditionsStruct
    Public RequestedArcs As List(Of LiftPlan.LiftPlanTypes.SlewArcStruct)
    Public SafeArcs As List(Of LiftPlan.LiftPlanTypes.SlewArcStruct)
    Public BackwardsStabilityArcs As List(Of LiftPlan.LiftPlanTypes.SlewArcStruct?)
    Public WallLeftChecked As Boolean
    Public WallRightChecked As Boolean
    Public LeftDistanceToHook As Boolean
    Public RightDistanceToHook As Boolean
    Public LeftWallAngle As Integer
    Public RightWallAngle As Integer
  End Structure

  ''' <summary>
  ''' Left empty so that ordinary Refresh calls do not repaint; only Draw and Clear trigger a paint.
  ''' </summary>
  Public Overrides Sub Refresh()
  End Sub
  Private _drawConditions As DrawConditionsStruct
  Public WriteOnly Property Draw() As DrawConditionsStruct
    Set(ByVal value As DrawConditionsStruct)
      _drawConditions = value
      ' Removing before adding keeps MePaint attached once, however often Draw is set.
      RemoveHandler Paint, AddressOf MePaint
      AddHandler Paint, AddressOf MePaint
      MyBase.Refresh()
    End Set
  End Property
  Public Sub Clear()
    RemoveHandler Paint, AddressOf MePaint
    ' MeClear detaches itself after its first paint, so the blank disc is drawn once.
    AddHandler Paint, AddressOf MeClear
    MyBase.Refresh()
  End Sub

  Private Sub MeClear(ByVal sender As Object, ByVal e As PaintEventArgs)
    e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
    e.Graphics.Clear(BackColor)
    e.Graphics.FillEllipse(_arcFillCream, _picBox)
    ' The width is reset because DrawSurround leaves this shared pen at 2.5.
    _dotted.Width = 1.5F
    e.Graphics.DrawEllipse(_dotted, _picBox)
    RaiseEvent PaintAfter(sender, e)
    RemoveHandler Paint, AddressOf MeClear
  End Sub

  Private Sub MePaint(ByVal sender As Object, ByVal e As PaintEventArgs)
    e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
    e.Graphics.Clear(BackColor)
    e.Graphics.FillEllipse(_arcFillCream, _picBox)
    ' Order matters because each fill covers the ones before: green safe arcs show over pink
    ' requested arcs, orange over both, and outlines and wall lines go last.
    DrawRequestedSectors(e)
    DrawSafeSectors(e)
    DrawBackStabiltySectors(e)
    DrawSurround(e)
    DrawWallsOrDistances(e)
    RaiseEvent PaintAfter(sender, e)
  End Sub

  Private Sub DrawRequestedSectors(ByVal e As PaintEventArgs)
    For Each arc In _drawConditions.RequestedArcs
      DrawPie(_arcFillPink, arc.MinAngle, arc.MaxAngle, e)
    Next
  End Sub

  Private Sub DrawSafeSectors(ByVal e As PaintEventArgs)
    ' SafeArcs may be Nothing, in which case no green is drawn.
    If _drawConditions.SafeArcs IsNot Nothing Then
      For Each arc In _drawConditions.SafeArcs
        DrawPie(_arcFillGreen, arc.MinAngle, arc.MaxAngle, e)
      Next
    End If
  End Sub

  Private Sub DrawBackStabiltySectors(ByVal e As PaintEventArgs)
    For Each sectArc In _drawConditions.BackwardsStabilityArcs
      ' Each nullable entry is converted to its structure value before drawing.
      Dim arc = CType(sectArc, LiftPlan.LiftPlanTypes.SlewArcStruct)
      ' Same angle mapping and wrap rule as DrawSurround, but drawn on the inset rectangle.
      e.Graphics.FillPie(_arcFillOrange, _picBoxStab, arc.MinAngle - 90, If(arc.MaxAngle < arc.MinAngle, arc.MaxAngle - arc.MinAngle + 360, arc.MaxAngle - arc.MinAngle))
    Next
  End Sub

  Private Sub DrawSurround(ByVal e As PaintEventArgs)
    _dotted.Width = 1.5F
    e.Graphics.DrawEllipse(_dotted, _picBox)
    _dotted.Width = 2.5F
    For Each arc In _drawConditions.RequestedArcs
      ' GDI+ measures angles from 3 o'clock going clockwise, so subtracting 90 puts slew 0 at the
      ' top. An arc whose MaxAngle is below MinAngle wraps through 0: for example, 300 to 30 gives
      ' start 210 and sweep 30 - 300 + 360 = 90.
      If arc.MaxAngle < arc.MinAngle Then
        e.Graphics.DrawPie(_dotted, 12, 32, 310, 310, arc.MinAngle - 90, arc.MaxAngle - arc.MinAngle + 360)
      Else
        e.Graphics.DrawPie(_dotted, 12, 32, 310, 310, arc.MinAngle - 90, arc.MaxAngle - arc.MinAngle)
      End If
    Next
  End Sub
  Private Sub DrawWallsOrDistances(ByVal e As PaintEventArgs)
    ' The pens are fields kept between paints, so their width and dash settings are set again on
    ' every paint.
    _walldot.Width = 3
    _walldot.DashStyle = Drawing2D.DashStyle.Custom
    _walldot.DashPattern = New Single() {8, 4}
    _distanceToHookPen.DashStyle = Drawing2D.DashStyle.Solid
    _distanceToHookPen.Width = 3
    Dim pen As Pen
    If _drawConditions.WallLeftChecked Or _drawConditions.LeftDistanceToHook Then
      ' A checked wall takes precedence: the dashed pen is used for a wall, and the solid pen only
      ' when hook distance is set alone.
      If _drawConditions.WallLeftChecked Then : pen = _walldot : Else : pen = _distanceToHookPen : End If
      ' The line sits at x 167 plus sin(angle) times 150. For example, 30 degrees gives 167 + 75 =
      ' 242 and -30 gives 92, so the sign of the angle picks the side.
      Dim radiusOffset = CInt((Math.Sin(_drawConditions.LeftWallAngle * (Math.PI / 180))) * 150)
      ' Spans y 32 to 342, the full height of the disc.
      e.Graphics.DrawLine(pen, 149 + 18 + radiusOffset, 32, 149 + 18 + radiusOffset, 30 + 312)
    End If

    If _drawConditions.WallRightChecked Or _drawConditions.RightDistanceToHook Then
      If _drawConditions.WallRightChecked Then : pen = _walldot : Else : pen = _distanceToHookPen : End If
      Dim radiusOffset = CInt((Math.Sin(_drawConditions.RightWallAngle * (Math.PI / 180))) * 150)
      e.Graphics.DrawLine(pen, 149 + 18 + radiusOffset, 32, 149 + 18 + radiusOffset, 30 + 312)
    End If
  End Sub


  Private Sub DrawPie(ByVal brush As Brush, ByVal startAngle As Integer, ByVal endAngle As Integer, ByVal e As PaintEventArgs)
    ' Rotated by -90 like the other sectors; the sweep comes from GetSlewAngleDifference applied
    ' to the two slew angles.
    e.Graphics.FillPie(brush, _picBox, startAngle - 90, TeldeVio.Utilities.Math.GetSlewAngleDifference(startAngle, endAngle))
  End Sub

End Class
