Public Module Math
    'complex multiply.  the idea is that (xr,yr)=(x1,y1)*(x2,y2) with complex multiplication
    Public Sub Imul(ByRef xr As Double, ByRef yr As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        xr = x1 * x2 - y1 * y2
        yr = x1 * y2 + x2 * y1
    End Sub

    'Modulus 360
    Public Function Mod360(ByRef theVal As Integer) As Integer
        If theVal < 0 Then
            Return theVal + 360
        ElseIf theVal >= 360 Then
            Return theVal - 360
        Else
            Return theVal
        End If
    End Function

    'Modulus 180
    Public Function Mod180(ByRef theVal As Integer) As Integer
        If theVal < -180 Then
            Return theVal + 360
        ElseIf theVal >= 180 Then
            Return theVal - 360
        Else
            Return theVal
        End If
    End Function

    ' Traps Error - Checks for infinity or error
    Public Sub TrapOflo(ByRef parm As Double)
        If Double.IsNaN(parm) = True Then parm = 0 'if error return 0
        If Double.IsInfinity(parm) = True Then parm = 0 ' if conversion is infinity return 0
    End Sub

    'returns the difference between two slew angles
    Public Function GetSlewDiff(slew As Double, slewPrev As Double) As Double
        If slew > 180.0 Then slew -= 360.0
        If slewPrev > 180.0 Then slewPrev -= 360.0
        Return slew - slewPrev
    End Function

    ' translate from standard.  Convert 3C into 3.C hex string
    Public Function Vers(ByVal value As Byte) As String
        If value = &H0 Then
            Vers = ""
        Else
            Vers = Hex(value \ 16) & "." & Hex(value And &HF)
        End If
    End Function


    'cant angle in degrees returned as mm
    Public Function GetCantmm(cantAngle As Double, dwGauge As Integer) As Double
        Return System.Math.Round(System.Math.Sin(cantAngle * (System.Math.PI / 180)) * dwGauge)
    End Function

    'determines the cant angle in degrees based on the cant mm parameter
    Public Function GetCantAngle(cantmm As Double, dwgauge As Integer) As Double
        Return System.Math.Asin(cantmm / dwgauge) * (180.0 / System.Math.PI)
    End Function

    'determines the gradient ratio for a given gradient angle
    Public Function GetGradRatio(ByVal gradAngle As Double, levelMessage As String, Optional isBritish As Boolean = True) As String
        Dim newgradAngle As Double = gradAngle * (System.Math.PI / 180)
        Dim sinGrad As Double = System.Math.Sin(newgradAngle)
        Dim nSin As Integer = CInt(1000.0 * sinGrad)
        Dim gradRatio As Integer
        Dim tanGrad As Double = System.Math.Tan(newgradAngle)

        If isBritish = True Then ''if shown in british formatting
            If tanGrad > 0.0001 Or tanGrad < -0.0001 Then 'the gradRatio is only calculated if it is impossible for the tangent gradient to be determined once it is too high - so 1/tan is made for precision.
                gradRatio = CInt(1 / tanGrad)
            End If
            If nSin < -3 Then
                Return "-1:" & Format(-gradRatio, "##0") 'the first colon is part that denotes the ratio - it is neccessary here
            ElseIf nSin < 4 Then
                Return levelMessage 'if the level can be established with the level message
            Else
                Return "1:" & Format(gradRatio, "##0") 'the first deniominator for the ratio is 1 - it doesn't go down
            End If
        Else
            Return If(gradAngle < 0, "-", "") & Format(System.Math.Tan(System.Math.Abs(gradAngle) / (180.0 / System.Math.PI)) * 100, "0")
        End If
    End Function

    'This shows the gradient angle in the respective format
    Function GetGradDegrees(ByVal isBritishFormat As Boolean, ByVal gradVal As Double) As Double
        If isBritishFormat = True Then
            If gradVal <> 0 Then
                Return System.Math.Atan(1 / gradVal) * (180 / System.Math.PI)
            Else
                Return 0
            End If
        Else
            Return System.Math.Atan(gradVal / 100) * (180 / System.Math.PI)
        End If
    End Function

    'public method to work out the point of intersection of two lines.  It is not in the line class as there were
    'as some additional calculations that would not have been in the class.  The lines will be passed as 4 vertical
    'points, two points forming the first line and two points forming the second.
    Public Function LineLineIntersection(ByVal a As VerticalPoint, ByVal b As VerticalPoint, ByVal c As VerticalPoint, ByVal d As VerticalPoint) As VerticalPoint
        'working out the equation of the first line
        Dim A1 As Double = b.Y - a.Y
        Dim B1 As Double = a.X - b.X
        Dim C1 As Double = A1 * a.X + B1 * a.Y

        'working out equation of second line
        Dim A2 As Double = d.Y - c.Y
        Dim B2 As Double = c.X - d.X
        Dim C2 As Double = A2 * c.X + B2 * c.Y

        'working out the determinant
        Dim det As Double = A1 * B2 - A2 * B1

        'if the determinant has been calculated to be zero, then the lines do not intersect - report a high value
        'for the coordinates that will identify an error has occured
        If det = 0 Then
            Return New VerticalPoint(Double.MaxValue, Double.MaxValue)
        Else

            'calculating the x coordiante where the lines meet
            Dim xVal As Double = (B2 * C1 - B1 * C2) / det

            'calculating the z coordinate where the lines meet
            Dim yVal As Double = (A1 * C2 - A2 * C1) / det

            'creating a new vertical point to represent the intersection
            Return New VerticalPoint(xVal, yVal)
        End If

    End Function

    ' Determine if one arc is contained in another - with a collar system, you may have a gap but the areas appear to be
    ' shared - so this helps to identify this
    ' The parameters are described as the following: is the A coming in from counter clockwise to clockwise
    ' Then the B is if it contained completely inside A. This will give you the ability to create a succesful method on the
    ' predicament of collars 
    Public Function IsArcContainedInAnotherArc(ByVal ccwa As Double, ByVal cwa As Double, ByVal ccwb As Double, ByVal cwb As Double) As Boolean
        'special case - if each arc is perfectly equal it is taken that each of the arcs are both contained inside each other
        If ccwb = cwb Then
            Return True
        End If

        'special case, where there is no arc, you cannot have a contained arc
        If ccwa = cwa And ccwb <> cwb Then
            Return False
        End If

        '' The first step is figuring out if the arc that you are testing uses the zero point
        'the first if statement is to deal with this - if the counter clockwise points from arcb is less than the clockwise point from arcb
        'then it can be said that there is no use of the zero point.  The elseif is if the case that the arc uses the zero point
        If ccwb < cwb Then
            ' For the arc B to be contained inside arc A, the counter clockwise end of B needs to be between the ccw and CW points of A
            ' and the clockwise point of arc b needs to be between the cw point of A and the ccw point of A
            Return cwa >= ccwa And ccwa >= ccwb And cwa <= cwb
        Else
            Return (cwa < ccwa And cwa <= cwb And ccwa >= ccwb) Or (cwa > ccwa And ccwa >= ccwb) Or (cwa > ccwa And ccwa < cwb And cwa <= cwb)
        End If
    End Function

    'This method basically takes a min and max and makes them fit a 180 degree system, so if the variables are between -90 to 90 degrees instead of between 0 and 360 degrees.
    Public Sub ReflectSlewRange(ByRef slewMin As Integer, ByRef slewMax As Integer)
        'tidying up the slewMin and slewMax - as any number outside the 360 range can be set to be inside the 360 range
        Dim lessThanSlewMax As Integer = Mod360(slewMax)
        Dim lessThanSlewMin As Integer = Mod360(slewMin)

        'special case.  If you have a slew min of 0 and a SlewMax of 360 - you can reflect this for a 90 degree range.
        'This is done as the general equation will not work here
        If lessThanSlewMin = 0 And slewMax = 360 Then
            slewMin = 0
            slewMax = 360
        ElseIf lessThanSlewMin = 0 And lessThanSlewMax = 0 Then
            'special case.  If you have slew min at 0 and slew max at 0, then you have a sector of 90 degrees based on a 180
            'degree system.
            slewMin = 180
            slewMax = 180
        ElseIf lessThanSlewMin = 180 And lessThanSlewMax = 180 Then
            'special case.  If you have a cantilever fitter, then you may want only to have an arm range with no sector
            'allowed.  slewMin should be 0 and slewMax will be 180
            slewMin = 0
            slewMax = 0
        ElseIf lessThanSlewMax < lessThanSlewMin Then
            'if the vital axle is to the left of the non vital axle then try this
            slewMin = 180 - lessThanSlewMax
            slewMax = 360 - lessThanSlewMin + 180
        ElseIf lessThanSlewMax < 180 And lessThanSlewMin = 0 Then
            ' an exception for when the lower limit of slew is 0 and the higher limit of slew is < 180
            slewMin = 0
            slewMax = 180 - lessThanSlewMax + 180
        ElseIf lessThanSlewMax > 180 And lessThanSlewMin = 0 Then
            ' an exception for when the lower limit of slew is 0 and the higher limit of slew is between 180 and 360
            slewMin = 0
            slewMax = 180 - (lessThanSlewMax - 180)
        ElseIf lessThanSlewMin = 180 And lessThanSlewMax > 180 Then
            ' an exception for when the higher limit of slew is higher than the lower limit of slew but both are between 180 and 360
            slewMin = 180 - (lessThanSlewMax - 180)
            slewMax = 180
        ElseIf lessThanSlewMax > 180 And lessThanSlewMin < 180 Then
            'exception for when the higher limit of slew is between 180 and 360 and the lower limit of slew is again lower than 180
            slewMax = 180 - lessThanSlewMin
            slewMin = 360 - (lessThanSlewMax - 180)
        Else
            ' a more general form of reflecting, to work out the max form the min and to work out the min from the max
            slewMax = 360 - lessThanSlewMin
            slewMin = 180 - lessThanSlewMax + 180
        End If
    End Sub

    'this method calculates and returns the slew difference between the start slew and the end slew
    Public Function GetSlewAngleDifference(ByVal startAngle As Double, ByVal endAngle As Double) As Double
        'if the start angle is greater than the end angle then for example the change in angle CWas expected
        If startAngle > endAngle Then
            Return 360.0 - (startAngle - endAngle) 'for example 357 to 2 is 360-(357-2) = 360-355 = +5(so CW slew increment)
        Else
            Return endAngle - startAngle 'for example 10 to 12 is 12-10=+2(so CW slew increment)
        End If
    End Function

    'This method helps to get a long from 3 bytes.
    Public Function GetLong(byte1 As Byte, byte2 As Byte, byte3 As Byte) As Long
        Return (((CInt(byte3) << 8) + byte2) << 8) + byte1
    End Function

End Module
