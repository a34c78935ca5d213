' A point with fixed Z and X coordinates in the horizontal plane. Its polar radius and angle are
' computed lazily and cached. It also offers rotation about the vertical axis, component-wise
' arithmetic and a unit-vector helper. Transformations return new points, and the constructor
' takes Z before X.
Imports TeldeVio.Utilities

Namespace TeldeVio.Utilities
    Public Class HorizontalPoint
        Private ReadOnly _z As Double
        Private ReadOnly _x As Double
        ''' <summary>
        ''' Computed on the first read of Radius or Angle and reused afterwards, which holds because
        ''' Z and X never change.
        ''' </summary>
        Private _radius, _angle As Nullable(Of Double)


        Public ReadOnly Property Z() As Double
            Get
                Return _z
            End Get
        End Property

        Public ReadOnly Property X() As Double
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property Radius() As Double
            Get
                If Not _radius.HasValue Then
                    _radius = System.Math.Sqrt(System.Math.Pow(_z, 2) + System.Math.Pow(_x, 2))
                End If
                Return _radius.Value
            End Get
        End Property

        ''' <summary>
        ''' Degrees measured from +X toward +Z, in the range 0 to under 360: Acos gives 0 to 180,
        ''' and a negative Z mirrors it. For example, Z=-1, X=0 gives 90 from Acos, then 360 - 90 =
        ''' 270. At the origin the angle is 0.
        ''' </summary>
        Public ReadOnly Property Angle() As Double
            Get
                If Not _angle.HasValue Then
                    _angle = 0
                    If Radius > 0 Then
                        _angle = System.Math.Acos(_x / Radius) * 180 / (System.Math.PI)
                    End If
                    If _z < 0 Then
                        _angle = 360 - _angle
                    End If
                End If
                Return _angle.Value
            End Get
        End Property

        ''' <summary>
        ''' Takes Z first, then X, and every method here keeps that argument order.
        ''' </summary>
        Public Sub New(ByVal zval As Double, ByVal xval As Double)
            Me._z = zval
            Me._x = xval
        End Sub

        ''' <summary>
        ''' Rotating by an angle adds that angle to Angle while keeping Radius. For example, Z=0,
        ''' X=1 rotated by 90 degrees gives Z=1, X=0.
        ''' </summary>
        Public Function RotateHorizontally(ByVal angleInDegrees As Double) As Utilities.HorizontalPoint
            Dim cosine As Double
            Dim sine As Double
            cosine = TrigCache.Cosine(angleInDegrees * (System.Math.PI / 180))
            sine = TrigCache.Sine(angleInDegrees * (System.Math.PI / 180))
            RotateHorizontally = New Utilities.HorizontalPoint(Me.X * sine + Me.Z * cosine, Me.X * cosine - Me.Z * sine)
        End Function


        Public Shared Operator +(ByVal pt1 As Utilities.HorizontalPoint, ByVal pt2 As Utilities.HorizontalPoint) As Utilities.HorizontalPoint
            Return New Utilities.HorizontalPoint(pt1.Z + pt2.Z, pt1.X + pt2.X)
        End Operator

        Public Shared Operator -(ByVal pt1 As Utilities.HorizontalPoint, ByVal pt2 As Utilities.HorizontalPoint) As Utilities.HorizontalPoint
            Return New Utilities.HorizontalPoint(pt1.Z - pt2.Z, pt1.X - pt2.X)
        End Operator

        Public Function Scale(ByVal scaling As Double) As Utilities.HorizontalPoint
            Return New Utilities.HorizontalPoint(Z * scaling, X * scaling)
        End Function

        ''' <summary>
        ''' Exact Double comparison of both coordinates, with no tolerance.
        ''' </summary>
        Public Shared Operator =(ByVal leftHandSide As Utilities.HorizontalPoint, _
                                 ByVal rightHandSide As Utilities.HorizontalPoint) As Boolean
            Return leftHandSide.X = rightHandSide.X And leftHandSide.Z = rightHandSide.Z
        End Operator


        Public Shared Operator <>(ByVal leftHandSide As Utilities.HorizontalPoint, _
                                  ByVal rightHandSide As Utilities.HorizontalPoint) As Boolean
            Return Not (leftHandSide.X = rightHandSide.X) Or Not (leftHandSide.Z = rightHandSide.Z)
        End Operator

        Public Shared Function GetUnitVect(ByVal startHorizontalPoint As Utilities.HorizontalPoint, ByVal endHorizontalPoint As Utilities.HorizontalPoint) As Utilities.HorizontalPoint
            'Returns the horizontal point to be the unit vector between start to end of the arguments.
            'This is useful for extending the arm by an incremental unit vector distance.
            'The assumption is made that we are interested in the unit vertical vector but this could 
            'easily be genearlized to both the vertical and horizontal cases.
            Dim dZ As Double = endHorizontalPoint.Z - startHorizontalPoint.Z
            Dim dX As Double = endHorizontalPoint.X - startHorizontalPoint.X
            ' Zero when the two points coincide, which makes both components NaN. For example,
            ' start Z=0, X=0 and end Z=3, X=4 gives R=5 and the point Z=0.6, X=0.8.
            Dim R = System.Math.Sqrt(System.Math.Pow(dZ, 2) + System.Math.Pow(dX, 2))
            Return New Utilities.HorizontalPoint(dZ / R, dX / R)
        End Function

    End Class
End Namespace
