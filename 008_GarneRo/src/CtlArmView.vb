' Draws a scaled side view of a lifting arm on a WinForms control from a precomputed
' ArmPlotResult, with turret and body outlines sized from turret data, a 1000-unit grid, the floor
' and hook height and radius annotations. Each BufferedPaint computes one scale and passes it
' through a fixed sequence of draw helpers. Every world point is shifted right by
' DistanceBehindStubPin, divided by the scale and flipped so world Y=0 sits on the bottom edge.
' Pens, brushes and the font are created once, reused on every paint and released when the control
' is disposed.
Option Explicit On
Imports system.drawing
Imports system.drawing.drawing2d
Imports TeldeVio.Utilities
Imports TeldeVio.Protection.Turret
Imports TeldeVio.Protection.LiftPlan.LiftPlanTypes
Imports TeldeVio.SharedSystemTypes

Public Class CtlArmView

    Private ReadOnly _gridMinorPen As Pen = New Pen(Color.LightGray, 1)
    Private ReadOnly _gridMajorPen As Pen = New Pen(Color.Gray, 1)
    Private ReadOnly _boomPen As Pen = New Pen(Color.Black, 3)
    Private ReadOnly _floorPen As Pen = New Pen(Color.DarkGreen, 5)
    ''' <summary>
    ''' These three fields have no declared type, so they are Object; MeDisposed must cast them to
    ''' IDisposable, and the Graphics calls that use them are late-bound.
    ''' </summary>
    Private ReadOnly _pinPen = New Pen(Color.Blue, 2)
    Private ReadOnly _turretColour = New SolidBrush(Color.Gainsboro)
    Private ReadOnly _wheelPen = New Pen(Color.Gray, 2)
    Private ReadOnly _armPlotResult As ArmPlotResult
    Private ReadOnly _dataAccess As TeldeVio.Protection.LiftPlan.IPlannerDataAccess

    ''' <summary>
    ''' World units reserved left of the slew centre, so the turret tail stays on screen; it also
    ''' sets the grid spacing. The draw helpers write this offset as the literal 1000.
    ''' </summary>
    Private Const DistanceBehindStubPin As Integer = 1000
    Private ReadOnly _redPen As Pen = New Pen(Color.Red, 2)
    Private Const TurretThickness As Integer = 800
    ''' <summary>
    ''' Four body corners filled by DrawBody and read by DrawRoadWheels, so DrawBody must run first
    ''' on each paint.
    ''' </summary>
    Private ReadOnly _bodyPoints(3) As Point
    Private ReadOnly _fnt12B As Font = New System.Drawing.Font("Tahoma", 12, System.Drawing.FontStyle.Bold)
    Private ReadOnly _magentaBrush As SolidBrush = New SolidBrush(Color.Magenta)
    Private ReadOnly _darkOrangeBrush As SolidBrush = New SolidBrush(Color.DarkOrange)
    Private ReadOnly _magentaPen As Pen = New Pen(Color.Magenta, 2)
    Private ReadOnly _darkOrangePen As Pen = New Pen(Color.DarkOrange, 2)

    Public Sub New(ByVal armPlotResult As ArmPlotResult, ByVal dataAccess As TeldeVio.Protection.LiftPlan.IPlannerDataAccess)
        ' This call is required by the designer.
        InitializeComponent()
        _armPlotResult = armPlotResult
        _dataAccess = dataAccess
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Releases every drawing object the constructor created; the pens are reused across paints, so
    ''' they must not be freed earlier.
    ''' </summary>
    Private Sub MeDisposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        _gridMinorPen.Dispose()
        _gridMajorPen.Dispose()
        _boomPen.Dispose()
        _floorPen.Dispose()
        DirectCast(_pinPen, IDisposable).Dispose()
        DirectCast(_turretColour, IDisposable).Dispose()
        DirectCast(_wheelPen, IDisposable).Dispose()
        _redPen.Dispose()
        _fnt12B.Dispose()
        _magentaBrush.Dispose()
        _darkOrangeBrush.Dispose()
        _magentaPen.Dispose()
        _darkOrangePen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws back to front, so the floor line drawn last sits on top. Any exception, including a
    ''' failed ITurretDataAccess cast, is swallowed and leaves a partly drawn frame.
    ''' </summary>
    Private Sub MePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.BufferedPaint
        Try
            Dim scale As Double = GetScale(sender)

            ' Written as Not (scale > 0) so that zero, negative and NaN scales all skip painting.
            If Not (scale > 0) Then Exit Sub
            Dim originStubpin As Point = GetOriginStubpin(sender, scale)
            e.Graphics.Clear(Me.BackColor)
            DrawGrid(sender, scale, e, originStubpin.X, originStubpin.Y)
            DrawArm(scale, e, DirectCast(sender, CtlArmView).Height)
            DrawBoomPins(scale, e, DirectCast(sender, CtlArmView).Height)
            DrawTurretBody(sender, scale, e)
            DrawHeightRadiusAnnotation(scale, e, DirectCast(sender, CtlArmView).Height)
            DrawFloor(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives the pixel position of the stub pin on the slew-centre vertical,
    ''' DistanceBehindStubPin/scale from the left edge; results are narrowed to Integer.
    ''' </summary>
    Private Function GetOriginStubpin(ByVal sender As Object, ByVal scale As Double) As Point
        Dim x As Integer = DistanceBehindStubPin / scale
        Return New Point(x, DirectCast(sender, CtlArmView).Height - _armPlotResult.StubPin.Y / scale)
    End Function

    ''' <summary>
    ''' Picks the larger of the world-units-per-pixel needed to fit height and width, then adds 5%
    ''' margin. Example: HighestTarget 20000 on Height 400 gives 50; (30000+1000)/Width 500 gives
    ''' 62; scale = 62 × 1.05 = 65.1.
    ''' </summary>
    Private Function GetScale(ByVal sender As Object) As Double
        Return System.Math.Max(_armPlotResult.HighestTarget / DirectCast(sender, CtlArmView).Height, (_armPlotResult.EndArmToSlewCentreAhead + DistanceBehindStubPin) / DirectCast(sender, CtlArmView).Width) * 1.05
    End Function

    Private Sub DrawFloor(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawLine(_floorPen, 0, DirectCast(sender, CtlArmView).Height - 1, DirectCast(sender, CtlArmView).Width, DirectCast(sender, CtlArmView).Height - 1)
    End Sub

    ''' <summary>
    ''' The pen's dash style is set on each paint because the pen object is shared.
    ''' </summary>
    Private Sub DrawArm(ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal rectangleHeight As Integer)
        _redPen.DashStyle = Drawing2D.DashStyle.Dash

        ' Mono-boom setups get two extra dashed reference segments, each drawn from the first two
        ' entries of its point array.
        If _armPlotResult.IsMonoBoom Then
            e.Graphics.DrawLine(_redPen, CInt((1000 + _armPlotResult.MonoBoomPoints(0).X) / scale), rectangleHeight - CInt(_armPlotResult.MonoBoomPoints(0).Y / scale), CInt((1000 + _armPlotResult.MonoBoomPoints(1).X) / scale), rectangleHeight - CInt(_armPlotResult.MonoBoomPoints(1).Y / scale))
            e.Graphics.DrawLine(_redPen, CInt((1000 + _armPlotResult.MonoBoomIntersection(0).X) / scale), rectangleHeight - CInt(_armPlotResult.MonoBoomIntersection(0).Y / scale), CInt((1000 + _armPlotResult.MonoBoomIntersection(1).X) / scale), rectangleHeight - CInt(_armPlotResult.MonoBoomIntersection(1).Y / scale))
        End If

        ' Joins consecutive Points into one polyline; with fewer than two points nothing is drawn.
        For n As Integer = 0 To _armPlotResult.Points.Count - 2
            e.Graphics.DrawLine(_boomPen, CInt((1000 + _armPlotResult.Points(n).X) / scale), rectangleHeight - CInt(_armPlotResult.Points(n).Y / scale), CInt((1000 + _armPlotResult.Points(n + 1).X) / scale), rectangleHeight - CInt(_armPlotResult.Points(n + 1).Y / scale))
        Next
    End Sub

    Private Sub DrawBoomPins(ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal rectangleHeight As Integer)
        For n As Integer = 0 To _armPlotResult.Pins.Count - 1
            ' Each pin becomes a 10-pixel circle centred on its scaled position, hence the 5-pixel
            ' offset in both axes.
            e.Graphics.DrawEllipse(_pinPen, CInt((1000 + _armPlotResult.Pins(n).X) / scale) - 5, rectangleHeight - CInt(_armPlotResult.Pins(n).Y / scale) - 5, 10, 10)
        Next
    End Sub

    Private Sub DrawGrid(ByVal sender As Object, ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal originStubpinX As Integer, ByVal originStubpinY As Integer)

        ' x steps in world units across the whole visible width (Width × scale); a line on a
        ' multiple of 5000 uses the darker major pen.
        For x As Integer = 0 To DirectCast(sender, CtlArmView).Width * scale Step DistanceBehindStubPin
            Dim p As System.Drawing.Pen = If(x Mod 5000 = 0, _gridMajorPen, _gridMinorPen)
            e.Graphics.DrawLine(p, originStubpinX + CInt(x / scale), 0, originStubpinX + CInt(x / scale), DirectCast(sender, CtlArmView).Height - 1)
        Next

        For y As Integer = 0 To DirectCast(sender, CtlArmView).Height * scale Step DistanceBehindStubPin
            Dim p As System.Drawing.Pen = If(y Mod 5000 = 0, _gridMajorPen, _gridMinorPen)
            ' originY minus (y − StubPin.Y)/scale comes to about Height − y/scale, so horizontal
            ' lines mark world heights measured from the floor, not from the stub pin.
            e.Graphics.DrawLine(p, 0, originStubpinY - CInt((y - _armPlotResult.StubPin.Y) / scale), DirectCast(sender, CtlArmView).Width - 1, originStubpinY - CInt((y - _armPlotResult.StubPin.Y) / scale))
        Next
    End Sub

    Private Sub DrawTurretBody(ByVal sender As Object, ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs)
        DrawTurret(scale, e, DirectCast(sender, CtlArmView).Height)
        DrawBody(scale, e, DirectCast(sender, CtlArmView).Height)
        DrawRoadWheels(scale, e, DirectCast(sender, CtlArmView).Height)
    End Sub

    ''' <summary>
    ''' The turret slab runs from TurretTailx behind the slew centre to TurretHeadx ahead of it. Its
    ''' top is at stub-pin height and it is TurretThickness deep; every corner goes through
    ''' RotateVertically with TurretPitch.
    ''' </summary>
    Private Sub DrawTurret(ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal rectangleHeight As Integer)
        Dim t(3) As Point
        Dim het As VerticalPoint = New VerticalPoint(DirectCast(_dataAccess, ITurretDataAccess).TurretHeadx, _armPlotResult.StubPinHeight).RotateVertically(_armPlotResult.TurretPitch)
        Dim tet As VerticalPoint = New VerticalPoint(-DirectCast(_dataAccess, ITurretDataAccess).TurretTailx, _armPlotResult.StubPinHeight).RotateVertically(_armPlotResult.TurretPitch)
        Dim hbt As VerticalPoint = New VerticalPoint(DirectCast(_dataAccess, ITurretDataAccess).TurretHeadx, _armPlotResult.StubPinHeight - TurretThickness).RotateVertically(_armPlotResult.TurretPitch)
        Dim tbt As VerticalPoint = New VerticalPoint(-DirectCast(_dataAccess, ITurretDataAccess).TurretTailx, _armPlotResult.StubPinHeight - TurretThickness).RotateVertically(_armPlotResult.TurretPitch)

        ' Corners are stored tail-top, head-top, head-bottom, tail-bottom, so the polygon follows
        ' the perimeter without crossing itself.
        t(0).X = (1000.0 + tet.X) / scale
        t(0).Y = rectangleHeight - CInt(tet.Y / scale)

        t(1).X = (1000.0 + het.X) / scale
        t(1).Y = rectangleHeight - CInt(het.Y / scale)

        t(2).X = (1000.0 + hbt.X) / scale
        t(2).Y = rectangleHeight - CInt(hbt.Y / scale)

        t(3).X = (1000.0 + tbt.X) / scale
        t(3).Y = rectangleHeight - CInt(tbt.Y / scale)

        e.Graphics.FillPolygon(_turretColour, t)
    End Sub

    Private Sub DrawBody(ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal rectangleHeight As Integer)
        ' The body uses the turret's length shifted 600 units back, starts 50 below the turret's
        ' underside and is 700 deep, with the same pitch applied.
        Dim bet As VerticalPoint = New VerticalPoint(DirectCast(_dataAccess, ITurretDataAccess).TurretHeadx - 600, _armPlotResult.StubPinHeight - TurretThickness - 50).RotateVertically(_armPlotResult.TurretPitch)
        Dim tet As VerticalPoint = New VerticalPoint(-DirectCast(_dataAccess, ITurretDataAccess).TurretTailx - 600, _armPlotResult.StubPinHeight - TurretThickness - 50).RotateVertically(_armPlotResult.TurretPitch)
        Dim bbt As VerticalPoint = New VerticalPoint(DirectCast(_dataAccess, ITurretDataAccess).TurretHeadx - 600, _armPlotResult.StubPinHeight - TurretThickness - 50 - 700).RotateVertically(_armPlotResult.TurretPitch)
        Dim tbt As VerticalPoint = New VerticalPoint(-DirectCast(_dataAccess, ITurretDataAccess).TurretTailx - 600, _armPlotResult.StubPinHeight - TurretThickness - 50 - 700).RotateVertically(_armPlotResult.TurretPitch)

        _bodyPoints(0).X = (1000.0 + tet.X) / scale
        _bodyPoints(0).Y = rectangleHeight - CInt(tet.Y / scale)

        _bodyPoints(1).X = (1000.0 + bet.X) / scale
        _bodyPoints(1).Y = rectangleHeight - CInt(bet.Y / scale)

        _bodyPoints(2).X = (1000.0 + bbt.X) / scale
        _bodyPoints(2).Y = rectangleHeight - CInt(bbt.Y / scale)

        _bodyPoints(3).X = (1000.0 + tbt.X) / scale
        _bodyPoints(3).Y = rectangleHeight - CInt(tbt.Y / scale)

        ' Filled with the turret brush, so body and turret read as one shape.
        e.Graphics.FillPolygon(_turretColour, _bodyPoints)
    End Sub

    ''' <summary>
    ''' Both wheels are placed from the body's head-bottom corner; the large one is 1000 world units
    ''' across and the small one 500.
    ''' </summary>
    Private Sub DrawRoadWheels(ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal rectangleHeight As Integer)
        If _armPlotResult.IsRoad Then
            ' Road layout: the large wheel's top is 1000 units up, so it sits on the floor. The
            ' small wheel's top is 850 up, leaving it 350 units clear.
            e.Graphics.DrawEllipse(_wheelPen, _bodyPoints(2).X - CInt(1000 / scale * 0.8), rectangleHeight - CInt(1000 / scale), CInt(1000 / scale), CInt(1000 / scale))
            e.Graphics.DrawEllipse(_wheelPen, _bodyPoints(2).X + CInt(500 / scale * 0.4), rectangleHeight - CInt(500 / scale * 1.7), CInt(500 / scale), CInt(500 / scale))
        Else
            ' Other layout: the large wheel is raised 200 units, and the small wheel, 50 units
            ' right of the corner, rests on the floor.
            e.Graphics.DrawEllipse(_wheelPen, _bodyPoints(2).X - CInt(1000 / scale * 0.8), rectangleHeight - CInt(1000 / scale * 1.2), CInt(1000 / scale), CInt(1000 / scale))
            e.Graphics.DrawEllipse(_wheelPen, _bodyPoints(2).X + CInt(500 / scale * 0.1), rectangleHeight - CInt(500 / scale), CInt(500 / scale), CInt(500 / scale))
        End If
    End Sub

    Private Sub DrawHeightRadiusAnnotation(ByVal scale As Double, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal rectangleHeight As Integer)
        _magentaPen.DashStyle = Drawing2D.DashStyle.Dash
        _darkOrangePen.DashStyle = Drawing2D.DashStyle.Dash
        ' Adding 5 before dividing shifts the shown value up by half a hundredth. Example: Y=12341
        ' gives 12.346, shown as "12.35", where 12.341 alone would show "12.34".
        Dim ht As String = _armPlotResult.HookText & " height " & Format((_armPlotResult.HookToSlewCentre.Y + 5) / 1000, "0.00") & " metres"
        e.Graphics.DrawString(ht, _fnt12B, _magentaBrush, 10, 10)

        ' A dashed magenta horizontal line at hook height runs from the slew centre out to the
        ' hook's radius.
        e.Graphics.DrawLine(_magentaPen, CInt(1000 / scale), rectangleHeight - CInt(_armPlotResult.HookToSlewCentre.Y / scale), CInt((1000 + _armPlotResult.HookToSlewCentre.X) / scale), rectangleHeight - CInt(_armPlotResult.HookToSlewCentre.Y / scale))

        Dim rt As String = _armPlotResult.HookText & " radius " & Format((_armPlotResult.HookToSlewCentre.X + 5) / 1000, "0.00") & " metres"
        ' The second label sits 20 pixels below the first, enough for the 12-point bold font.
        e.Graphics.DrawString(rt, _fnt12B, _darkOrangeBrush, 10, 30)

        ' A dashed orange vertical line drops from the hook to the bottom edge, marking the
        ' radius.
        e.Graphics.DrawLine(_darkOrangePen, CInt((1000 + _armPlotResult.HookToSlewCentre.X) / scale), rectangleHeight - CInt(_armPlotResult.HookToSlewCentre.Y / scale), CInt((1000 + _armPlotResult.HookToSlewCentre.X) / scale), rectangleHeight)

    End Sub

End Class
