Namespace TeldeVio.Utilities
''' <remarks>It won't be necessary to dispose of instances of this type of object.</remarks>
Public Class VerticalPoint

    ''' <summary>
    ''' Coordinates are ReadOnly, so every operation returns a new point.
    ''' </summary>
    Public ReadOnly X, Y As Double

    ''' <summary>
    ''' One cache is shared by all instances. The angle, cosine and sine must always be updated
    ''' together.
    ''' </summary>
    Private Shared _lastAngleInDegrees As Double = 0
    Private Shared _lastCosine As Double = 1
    Private Shared _lastSine As Double = 0

    ''' <summary>
    ''' Creates a new VerticalPoint object.
    ''' </summary>
    ''' <param name="valx">The x coordinate.</param>
    ''' <param name="valy">The y coordinate.</param>
    Public Sub New(ByVal valx As Double, ByVal valy As Double)
        X = valx
        Y = valy
    End Sub


    Public Shared Function Convert(ByVal verticalCoordinate As SharedSystemTypes.VerticalCoordinate) As VerticalPoint
        Return New VerticalPoint(verticalCoordinate.X, verticalCoordinate.Y)
    End Function

    Public Shared Function Convert(ByVal verticalPoint As VerticalPoint) As SharedSystemTypes.VerticalCoordinate
        Dim verticalCoordinate As New SharedSystemTypes.VerticalCoordinate(verticalPoint.X, verticalPoint.Y)
        Return verticalCoordinate
    End Function

    ''' <summary>
    ''' Creates a new VerticalPoint rotated by the specified angle anticlockwise.
    ''' </summary>
    ''' <param name="angleInDegrees">The angle in degrees in an anticlockwise direction.</param>
    Public Function RotateVertically(ByVal angleInDegrees As Double) As VerticalPoint

        ' Use the previous cosine and sine if the angle is different by less than one ten thousandth of a degree
        If System.Math.Abs(_lastAngleInDegrees - angleInDegrees) > 0.0001 Then
            ' A change of more than 0.0001 degree refreshes all three cached values. Smaller
            ' changes reuse the previous cosine and sine.
            _lastCosine = Cosine(angleInDegrees * Degtorad)
            _lastSine = Sine(angleInDegrees * Degtorad)
            _lastAngleInDegrees = angleInDegrees
        End If

        ' Rotate the coordinates using the rotation matrix
        Return New VerticalPoint(X * _lastCosine - Y * _lastSine, X * _lastSine + Y * _lastCosine)
    End Function

    Public Shared Operator +(ByVal pt1 As VerticalPoint, ByVal pt2 As VerticalPoint) As VerticalPoint
        Return New VerticalPoint(pt1.X + pt2.X, pt1.Y + pt2.Y)
    End Operator

    ''' <summary>
    ''' (0,0) to (3,4) gives (0.6,0.8). Identical points give a zero distance and NaN components.
    ''' </summary>
    Public Shared Function GetUnitVect(ByVal startVerticalPoint As VerticalPoint, ByVal endVerticalPoint As VerticalPoint) As VerticalPoint
        Dim xdiff, ydiff, distance As Double
        xdiff = endVerticalPoint.X - startVerticalPoint.X
        ydiff = endVerticalPoint.Y - startVerticalPoint.Y
        distance = System.Math.Sqrt((xdiff) ^ 2 + (ydiff) ^ 2)
        Return New VerticalPoint(xdiff / distance, ydiff / distance)
    End Function

    ''' <summary>
    ''' Foot of the perpendicular from point onto the infinite line: start (0,0), end (4,0) and
    ''' point (2,3) give (2,0). The result can lie beyond either end.
    ''' </summary>
    Public Shared Function GetIntersect(ByVal startVerticalPoint As VerticalPoint, ByVal endVerticalPoint As VerticalPoint, ByVal point As VerticalPoint) As VerticalPoint
        Dim unit As VerticalPoint
        Dim lenApproach As Double
        unit = GetUnitVect(startVerticalPoint, endVerticalPoint)
        lenApproach = (unit.X * (point.X - startVerticalPoint.X) + unit.Y * (point.Y - startVerticalPoint.Y))
        Return New VerticalPoint((unit.X * lenApproach) + startVerticalPoint.X, (unit.Y * lenApproach) + startVerticalPoint.Y)
    End Function

End Class
End Namespace
