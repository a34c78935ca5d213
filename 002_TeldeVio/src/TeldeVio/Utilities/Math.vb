Namespace TeldeVio.Utilities
''' <summary>
''' Angles are in degrees unless a name says radians; Degtorad and Radtodeg convert between them.
''' </summary>
Public Module Math

#Region " Constants "

    Public Const Degtorad As Double = System.Math.PI / 180.0#
    Public Const Radtodeg As Double = 180.0# / System.Math.PI

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Multiplies the complex numbers x1+iy1 and x2+iy2, e.g. (1,2) times (3,4) gives (-5,10).
    ''' Inputs are ByVal, so xr may be the same variable as x1.
    ''' </summary>
    Public Sub Imul(ByRef xr As Double, ByRef yr As Double, _
                    ByVal x1 As Double, ByVal y1 As Double, _
                    ByVal x2 As Double, ByVal y2 As Double)
        ' store the real + imaginary parts of the result
        xr = x1 * x2 - y1 * y2
        yr = x1 * y2 + x2 * y1
    End Sub

    ''' <summary>
    ''' Combines two masses into their total and mass-weighted centre, e.g. 2 at (0,0) and 2 at
    ''' (4,2) give 4 at (2,1).
    ''' </summary>
    Public Sub DoCog(ByRef mc As Double, ByRef xc As Double, ByRef yc As Double, _
                     ByVal m1 As Double, ByVal x1 As Double, ByVal y1 As Double, _
                     ByVal m2 As Double, ByVal x2 As Double, ByVal y2 As Double)
        mc = m1 + m2
        ' Point 1 is the result whenever the total mass is zero, including opposite masses such as
        ' 5 and -5.
        xc = x1
        yc = y1
        If mc <> 0 Then
            Try
                xc = (m1 * x1 + m2 * x2) / mc
                yc = (m1 * y1 + m2 * y2) / mc
            Catch
                xc = x1
                yc = y1
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Wraps only once, so inputs must lie in -360..719: -90 gives 270 and 370 gives 10, but 800
    ''' gives 440.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension>
    Public Function Mod360(ByRef theVal As Integer) As Integer
        ' calculate r modulus 360
        If theVal < 0 Then
            Return theVal + 360
        ElseIf theVal >= 360 Then
            Return theVal - 360
        Else
            Return theVal
        End If
    End Function

    ''' <summary>
    ''' Maps -540..539 into -180..179 with one wrap, e.g. 190 gives -170.
    ''' </summary>
    Public Function Mod180(ByRef theVal As Integer) As Integer
        ' calculate the modulus of +- 180
        If theVal < -180 Then
            Return theVal + 360
        ElseIf theVal >= 180 Then
            Return theVal - 360
        Else
            Return theVal
        End If
    End Function

    ''' <summary>
    ''' Replaces NaN or either infinity with 0 in place, so later sums stay finite.
    ''' </summary>
    Public Sub TrapOflo(ByRef parm As Double)
        ' trap overflow
        If Double.IsNaN(parm) Then
            parm = 0
        End If

        If Double.IsInfinity(parm) Then
            parm = 0
        End If
    End Sub
    ''' <summary>
    ''' Both angles are shifted toward -180..180 first, so crossing zero counts as a small move: 10
    ''' after 350 gives 20.
    ''' </summary>
    Public Function GetSlewDiff(ByVal slew As Double, ByVal slewPrev As Double) As Double
        If slew > 180 Then
            slew -= 360
        End If

        If slewPrev > 180 Then
            slewPrev -= 360
        End If

        Return slew - slewPrev
    End Function

    ''' <summary>
    ''' Shows the high and low nibbles in hex as major.minor, e.g. 35 gives "2.3". Zero gives no
    ''' text.
    ''' </summary>
    Public Function Vers(ByVal value As Byte) As String
        If value Then
            Return Hex(value \ 16) & "." & Hex(value And 15)
        Else
            Return ""
        End If
    End Function

    Public Function CheckWithinLimits(ByVal value As Double, ByVal ccwLimit As Double, ByVal cwLimit As Double) As Boolean
        ''' --------------------------------------------------------------
        ''' <comments>check if a value is within two limits allowing for wrap around at 360.
        ''' if both limits are equal then only the value specified is permitted.</comments>
        ''' <param name="value">The value to be tested.</param>
        ''' <param name="ccwLimit">The counter clockwise limit.</param>
        ''' <param name="cwLimit">The clockwise limit.</param>
        ''' <returns>true if the value is considered to be within the limits.</returns>
        ''' --------------------------------------------------------------
        Dim ret As Boolean = False

        ' Values outside the range from 0 up to, but not including, 360 are never within limits.
        If value >= 0 And value < 360 Then
            If ccwLimit = 0 And cwLimit = 0 Then
                If value = 0 Then ret = True
            ElseIf ccwLimit <= cwLimit And cwLimit <> 0 Then
                If value >= ccwLimit And value <= cwLimit Then
                    ret = True
                End If
            Else
                ' The range wraps through zero, e.g. 300 to 60 admits 350 and 30 but not 180. A
                ' clockwise limit of 0 with a nonzero counterclockwise limit also lands here.
                If value >= ccwLimit Or value <= cwLimit Then
                    ret = True
                End If
            End If
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Rail height difference across the gauge, rounded to whole mm: 2 degrees on a 1435 gauge
    ''' gives 50.
    ''' </summary>
    Public Function GetCantmm(ByVal cantAngle As Double, ByVal dwGauge As Integer) As Double
        Return System.Math.Round(TrigCache.Sine(cantAngle * Degtorad) * dwGauge)
    End Function


    ''' <summary>
    ''' Inverse of GetCantmm: 50 on a 1435 gauge gives about 2.0 degrees. A cant larger than the
    ''' gauge, or a zero gauge, gives NaN.
    ''' </summary>
    Public Function GetCantAngle(ByVal cantmm As Double, ByVal dwgauge As Integer) As Double
        Return System.Math.Asin(cantmm / dwgauge) * Radtodeg
    End Function

    Public Function GetGradRatio(ByVal gradAngle As Double, ByVal levelMessage As String, Optional ByVal isBritish As Boolean = True) As String
        Dim gradRad As Double, sinVal As Double, tanVal As Double, gradmm As Integer
        Dim gradratio As Integer
        Dim levelText As String

        gradRad = gradAngle * Degtorad
        sinVal = TrigCache.Sine(gradRad)   ' Translate angle into mm per meter
        ' Assigning to an Integer rounds, so 1 degree gives 17 mm per metre.
        gradmm = sinVal * 1000
        tanVal = System.Math.Tan(gradRad)    ' Translate angle into 1 : xxx
        If isBritish Then
            If tanVal > 0.0001 Or tanVal < -0.0001 Then
                ' Near-level slopes skip the division and keep a ratio of 0, but they always fall
                ' in the level band below. 1 degree gives 57.
                gradratio = 1 / tanVal
            End If
            ' Readings from -3 to 3 mm per metre are shown as level.
            If gradmm < -3 Then
                levelText = "-1:" & Format(gradratio * -1, "##0")   ' Negative direction
            ElseIf gradmm < 4 Then
                levelText = levelMessage ' The angle is zero
            Else
                levelText = "1:" & Format(gradratio, "##0")        ' Positive direction
            End If
        Else
            Dim absTanVal As Double
            ' Dividing by Radtodeg converts to radians. The figure shown is 100 times the tangent,
            ' so 1 degree gives "2".
            absTanVal = System.Math.Abs(gradAngle) / Radtodeg
            absTanVal = System.Math.Tan(absTanVal)
            absTanVal *= 100
            levelText = If(gradAngle < 0, "-", "") & Format(absTanVal, "0")
        End If

        Return levelText
    End Function

    ''' <summary>
    ''' For a British ratio, 57 gives about 1.0 degree and 0 gives level. Otherwise the value is
    ''' read as 100 times the tangent, so 1.75 gives 1.0 degree.
    ''' </summary>
    Public Function GetGradDegrees(ByVal isBritishFormat As Boolean, ByVal gradVal As Double) As Double
        If isBritishFormat Then
            If gradVal <> 0 Then
                Return System.Math.Atan(1 / gradVal) * Radtodeg
            Else
                Return 0
            End If
        Else
            ' calculate gradient angle in degrees
            Return (System.Math.Atan(gradVal / 100) * Radtodeg)
        End If
    End Function

    ''' <summary>
    ''' Gets line line intersection point.
    ''' </summary>
    ''' <param name="a">First Point of first line.</param>
    ''' <param name="b">Second Point of first line.</param>
    ''' <param name="c">First Point of second line.</param>
    ''' <param name="d">Second Point of second line.</param>
    ''' <returns>The intersection Point. If the two lines are parallel the returned Point will contain
    ''' doubles set to their maximum value.</returns>
    Public Function LineLineIntersection(ByVal a As VerticalPoint, ByVal b As VerticalPoint, ByVal c As VerticalPoint, ByVal d As VerticalPoint) As VerticalPoint

        ' Line 1 has the formula a1x + b1y = c1
        Dim a1 As Double = b.Y - a.Y
        Dim b1 As Double = a.X - b.X
        Dim c1 As Double = a1 * a.X + b1 * a.Y

        ' Line 2 has the formula a2x + b2y = c2
        Dim a2 As Double = d.Y - c.Y
        Dim b2 As Double = c.X - d.X
        Dim c2 As Double = a2 * c.X + b2 * c.Y

        ' Determinant of the two lines. It is zero when they are parallel or coincident, or when
        ' the two points of either line coincide.
        Dim delta As Double = a1 * b2 - a2 * b1

        ' If the lines are parallel return with the maximum doubles
        If delta = 0 Then Return New VerticalPoint(Double.MaxValue, Double.MaxValue)

        ' Lines are treated as infinite, so the point may lie off both segments. (0,0)-(2,2) with
        ' (0,2)-(2,0) gives (1,1).
        Dim intersectionx As Double = (b2 * c1 - b1 * c2) / delta
        Dim intersectiony As Double = (a1 * c2 - a2 * c1) / delta

        Return (New VerticalPoint(intersectionx, intersectiony))

    End Function

    ''' <summary>
    ''' Determines if an arc is completely contained in another arc.
    ''' </summary>
    ''' <param name="ccwa">Arc A starting point.</param>
    ''' <param name="cwa">Arc A end point.</param>
    ''' <param name="ccwb">Arc B starting point.</param>
    ''' <param name="cwb">Arc B end point.</param>
    ''' <returns>True if the specified arc is contained in the arc.</returns>
    Public Function IsArcContainedInAnotherArc(ByVal ccwa As Double, ByVal cwa As Double, ByVal ccwb As Double, ByVal cwb As Double) As Boolean
        ' if ccwb and cwb are equal then full circle
        If ccwb = cwb Then
            Return True
        End If

        ' A zero-length arc A is never contained unless B is the full circle handled above.
        If ccwa = cwa And ccwb <> cwb Then
            Return False
        End If

        ' if ccwb is less than cwb this arc does not pass through zero degrees
        If ccwb < cwb Then
            ' B does not wrap, so A must not wrap either: A 20 to 80 fits B 10 to 100, but A 350
            ' to 20 does not.
            Return (cwa >= ccwa And ccwa >= ccwb And cwa <= cwb)
        End If

        ' B wraps through zero. With B 300 to 60, A 330 to 30 passes the first test and A 10 to 50
        ' passes the last.
        Return (cwa < ccwa And cwa <= cwb And ccwa >= ccwb) Or _
                (cwa > ccwa And ccwa >= ccwb) Or _
                (cwa > ccwa And ccwa < cwb And cwa <= cwb)
    End Function

    ''' <summary>
    ''' The limits are reduced by one Mod360 into locals first, so each branch may overwrite slewMin
    ''' and slewMax in any order.
    ''' </summary>
    Public Sub ReflectSlewRange(ByRef slewMin As Integer, ByRef slewMax As Integer)
        Dim redCwLimit As Integer = Mod360(slewMax)
        Dim redCcwLimit As Integer = Mod360(slewMin)

        ' The full circle 0 to 360 is kept. 0 to 0 and 180 to 180 swap with each other.
        If redCcwLimit = 0 And slewMax = 360 Then
            slewMin = 0
            slewMax = 360
        ElseIf redCcwLimit = 0 And redCwLimit = 0 Then
            slewMin = 180
            slewMax = 180
        ElseIf redCcwLimit = 180 And redCwLimit = 180 Then
            slewMin = 0
            slewMax = 0
        ElseIf redCwLimit < redCcwLimit Then
            slewMin = 180 - redCwLimit
            slewMax = 360 - redCcwLimit + 180
        ElseIf redCwLimit < 180 And redCcwLimit = 0 Then
            slewMin = 0
            slewMax = 180 - redCwLimit + 180
        ElseIf redCwLimit > 180 And redCcwLimit = 0 Then
            slewMin = 0
            slewMax = 180 - (redCwLimit - 180)
        ElseIf redCcwLimit = 180 And redCwLimit > 180 Then
            slewMin = 180 - (redCwLimit - 180)
            slewMax = 180
        ElseIf redCwLimit > 180 And redCcwLimit < 180 Then
            slewMax = 180 - redCcwLimit
            slewMin = 360 - (redCwLimit - 180)
        Else
            ' Remaining case, e.g. 30 to 90 becomes 270 to 330.
            slewMax = 360 - redCcwLimit
            slewMin = 180 - redCwLimit + 180
        End If
    End Sub

    ''' <summary>
    ''' Clockwise sweep from start to end in 0..360: 350 to 10 gives 20, 10 to 350 gives 340, and
    ''' equal angles give 0.
    ''' </summary>
    Public Function GetSlewAngleDifference(ByVal startAngle As Double, ByVal endAngle As Double) As Double
        If startAngle > endAngle Then
            Return 360 - (startAngle - endAngle)
        Else
            Return endAngle - startAngle
        End If
    End Function

    ''' <summary>
    ''' Uses Z as x and X as y, with the circle centred at zero in the frame of pA and pB. Results
    ''' are then shifted by minus origin. Returns Nothing when the infinite line misses or only
    ''' touches the circle, and two points otherwise.
    ''' </summary>
    Public Function IntersectLineWithCircle(ByVal pA As HorizontalPoint, ByVal pB As HorizontalPoint, ByVal r As Double, ByVal origin As HorizontalPoint) As HorizontalPoint()
        Dim x1, x2, y1, y2, dy, dx, dr, d, discriminant As Double
        Dim intersectionPoints As HorizontalPoint() = Nothing
        ' Make sure that the circle and line intersection - only return points if they do intersect
        ' note that the line needs to be infinite in length and extended beyond the end of the defining points


        x1 = pA.Z
        x2 = pB.Z
        y1 = pA.X
        y2 = pB.X
        ' The origin terms cancel, so dx and dy are plain differences between pB and pA.
        dy = y2 + origin.X - (y1 + origin.X)
        dx = x2 + origin.Z - (x1 + origin.Z)
        dr = System.Math.Sqrt((dx) ^ 2 + (dy) ^ 2)
        d = x1 * y2 - x2 * y1
        discriminant = (r) ^ 2 * (dr) ^ 2 - (d) ^ 2
        ' pA (-2,0), pB (2,0), r 1 and a zero origin give a discriminant of 16 and the points
        ' (1,0) and (-1,0). Identical pA and pB give zero and no points.
        If discriminant > 0 Then
            Dim intx, inty As Double
            ' two intersect points
            intx = (d * dy + If(dy < 0, -1, 1) * dx * System.Math.Sqrt(r ^ 2 * dr ^ 2 - d ^ 2)) / (dr ^ 2)
            inty = (-d * dx + If(dy < 0, -1, 1) * dy * System.Math.Sqrt(r ^ 2 * dr ^ 2 - d ^ 2)) / dr ^ 2
            intx -= origin.Z
            inty -= origin.X
            ReDim intersectionPoints(0)
            intersectionPoints(0) = New HorizontalPoint(intx, inty)
            intx = (d * dy - If(dy < 0, -1, 1) * dx * System.Math.Sqrt(r ^ 2 * dr ^ 2 - d ^ 2)) / (dr ^ 2)
            inty = (-d * dx - If(dy < 0, -1, 1) * dy * System.Math.Sqrt(r ^ 2 * dr ^ 2 - d ^ 2)) / dr ^ 2
            ReDim Preserve intersectionPoints(1)
            intx -= origin.Z
            inty -= origin.X
            intersectionPoints(1) = New HorizontalPoint(intx, inty)
        End If
        Return intersectionPoints
    End Function

    ''' <summary>
    ''' Three bytes, least significant first: 1, 2, 3 give &amp;H030201 = 197121. The result never
    ''' exceeds 16777215.
    ''' </summary>
    Public Function GetLong(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal byte3 As Byte) As Long
        Return ((((CInt(byte3) << 8) + byte2) << 8) + byte1)
    End Function

    Public Enum ESlewLimitDirection
        None
        CounterClockwise
        ClockWise
        Both
    End Enum

    Public Function SlewLimiting(ByVal slewAngle As Double, ByVal counterClockwiseLimit As Double, ByVal clockWiseLimit As Double, Optional ByVal margin As Double = 0) As ESlewLimitDirection
        ' Mod360 takes an Integer, so limits and slew are rounded to whole degrees. The margin
        ' shrinks the half-width and is added back into the centre, which stays at ccw plus the
        ' half-width. Limits 300 and 60 give a half-width of 60 and a centre of 0. Equal limits,
        ' or a margin of at least the half-width, return Both.
        Dim limitAngle As Double = Mod360(clockWiseLimit - counterClockwiseLimit) \ 2 - margin
        Dim lim1 As Double = Mod360(limitAngle + counterClockwiseLimit + margin)
        ' Signed offset of the slew from the centre: slew 70 returns ClockWise, slew 290 gives -70
        ' and returns CounterClockwise, and slew 50 returns None.
        Dim angleDiff As Double = Mod180(CInt(slewAngle) - lim1)

        ' if the angle is zero
        If limitAngle <= 0 Then Return ESlewLimitDirection.Both

        If angleDiff > limitAngle Then Return ESlewLimitDirection.ClockWise

        If -angleDiff > limitAngle Then Return ESlewLimitDirection.CounterClockwise

        ' no need to limit slewing at all
        Return ESlewLimitDirection.None
    End Function

#End Region

End Module

End Namespace
