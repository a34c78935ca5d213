Imports System.Math
''' <summary>
''' This class describes a horizontal point
''' </summary>
''' <remarks></remarks>
Public Class HorizontalPoint
    Private ReadOnly _z As Double
    Private ReadOnly _x As Double

    ''' <summary>
    ''' This is the Z coordinate of the horizontal point - it is also regarded as being the height
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Z As Double
        Get
            Return _z
        End Get
    End Property

    ''' <summary>
    ''' This is the X coordiante of the horizontal point - it is also regarded as being the distance away from the turret centre
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property X As Double
        Get
            Return _x
        End Get
    End Property

    ''' <summary>
    ''' This is the value of the radius - just determined by Pythagoras' theorem
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Radius As Double
        Get
            If (_radius Is Nothing) Then
                _radius = Sqrt(_z ^ 2 + _x ^ 2)
            End If
            Return _radius.Value
        End Get
    End Property
    Private _radius As Double?

    ''' <summary>
    ''' This is the angle which the point is at - measuring from the positive X axis
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Angle As Double
        Get
            If (_angle Is Nothing) Then
                _angle = 0
                If Radius > 0 Then
                    _angle = Acos(_x / Radius) * (180 / PI)
                End If
                If _z < 0 Then
                    _angle = 360 - _angle
                End If
            End If
            Return _angle.Value
        End Get
    End Property
    Private _angle As Double?

    ''' <summary>
    ''' This constructor takes the z and x coordinates and positions itself based on these two variables
    ''' </summary>
    ''' <param name="zval"></param>
    ''' <param name="xval"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal zval As Double, ByVal xval As Double)
        MyBase.New()
        _z = zval
        _x = xval
    End Sub

    ''' <summary>
    ''' This method takes an angle in degrees and creates a new horizontal point that is rotated the given amount about the origin of the object.
    ''' </summary>
    ''' <param name="angleInDegrees"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RotateHorizontally(angleInDegrees As Double) As HorizontalPoint
        'converting to radians
        Dim angleInRadians As Double = angleInDegrees * (PI / 180.0)

        'calculating sin and cosine of the angle
        Dim sinVal As Double = Sin(angleInRadians)
        Dim cosVal As Double = Cos(angleInRadians)

        'calculating the new z position
        Dim newZVal = X * sinVal + Z * cosVal

        'calculating new x position
        Dim newXVal = X * cosVal - Z * sinVal

        'returning a new horizontal point based on the new parameters
        Return New HorizontalPoint(newZVal, newXVal)
    End Function


    ''' <summary>
    ''' This function defines the + function between horizontal points.  It's only purpose is to add on vectors.  It creates a new
    ''' horizontal point based upon the two input horizontal points
    ''' </summary>
    ''' <param name="pt1">The first horizontal point</param>
    ''' <param name="pt2">The second horizontal point</param>
    ''' <returns>A new horizontal point based on the two input horizontal points are being added together.</returns>
    ''' <remarks></remarks>
    Public Shared Operator +(ByVal pt1 As HorizontalPoint, ByVal pt2 As HorizontalPoint) As HorizontalPoint
        Return New HorizontalPoint(pt1.Z + pt2.Z, pt1.X + pt2.X)
    End Operator

    ''' <summary>
    ''' This function defines the - function between horizontal points.  It's only purpose is to subtract vectors.  It creates a new
    ''' horizontal point based upon the two input horizontal points
    ''' </summary>
    ''' <param name="pt1">The first horizontal point</param>
    ''' <param name="pt2">The second horizontal point</param>
    ''' <returns>A new horizontal point based on the two input horizontal points are being subtracted.</returns>
    ''' <remarks></remarks>
    Public Shared Operator -(ByVal pt1 As HorizontalPoint, ByVal pt2 As HorizontalPoint) As HorizontalPoint
        Return New HorizontalPoint(pt1.Z - pt2.Z, pt1.X - pt2.X)
    End Operator

    ''' <summary>
    ''' This method helps to get a scaling version of a horizontal point.  This method is used upon it to create a new object that is scaled.
    ''' </summary>
    ''' <param name="scaling">How much scaling of the horizontal point is to be done</param>
    ''' <returns>A new scaled horizontal point version of the original horizontal point</returns>
    ''' <remarks></remarks>
    Public Function Scale(ByVal scaling As Double) As HorizontalPoint
        Return New HorizontalPoint(Z * scaling, X * scaling)
    End Function


    ''' <summary>
    ''' This method helps to determine whether two horizontal points are equal.  If the coordinates of both horizontal 
    ''' points are the same then this function will return true
    ''' </summary>
    ''' <param name="leftHandSide">The first horizontal point to look at.</param>
    ''' <param name="rightHandSide">The second horizontal point to look at.</param>
    ''' <returns>A boolean value determining whether two horizontal objects are equal</returns>
    ''' <remarks></remarks>
    Public Shared Operator =(ByVal leftHandSide As HorizontalPoint, ByVal rightHandSide As HorizontalPoint) As Boolean
        Return (leftHandSide.X = rightHandSide.X And leftHandSide.Z = rightHandSide.Z)
    End Operator

    ''' <summary>
    ''' This method helps to determine whether two horizontal points are not equal.  If the coordinates of both horizontal 
    ''' points differ in any way then this function will return true
    ''' </summary>
    ''' <param name="leftHandSide">The first horizontal point to look at.</param>
    ''' <param name="rightHandSide">The second horizontal point to look at.</param>
    ''' <returns>A boolean value determining whether two horizontal objects are not equal</returns>
    ''' <remarks></remarks>
    Public Shared Operator <>(ByVal leftHandSide As HorizontalPoint, ByVal rightHandSide As HorizontalPoint) As Boolean
        Return (leftHandSide.X <> rightHandSide.X Or leftHandSide.Z <> rightHandSide.Z)
    End Operator

    'This gets the unit vector that is needed for the arm module to work with two points that are specified
    Public Shared Function GetUnitVect(startHorizontalPoint As HorizontalPoint, endHorizontalPoint As HorizontalPoint) As HorizontalPoint
        'getting horizontal coordinates
        Dim horizontalCoor As Double = endHorizontalPoint.Z - startHorizontalPoint.Z
        Dim xHorizontalCoor As Double = endHorizontalPoint.X - startHorizontalPoint.X
        Dim lenH As Double = Sqrt(horizontalCoor ^ 2 + xHorizontalCoor ^ 2)

        Return New HorizontalPoint(horizontalCoor / lenH, xHorizontalCoor / lenH)

    End Function


End Class
