' An immutable centre of gravity, made of a mass and an X, Y, Z position. It supports
' mass-weighted combining, rotations in the X-Y and X-Z planes, a ground-plane tilt and the
' horizontal radius. Each transformation returns a new CoG. Angles arrive in degrees and are
' converted to radians for TrigCache.
Namespace TeldeVio.Utilities
    Public Class CoG
        Public ReadOnly Mass, X, Y, Z As Double

        Public Sub New(ByVal m As Double, ByVal x As Double, ByVal y As Double, Optional ByVal z As Double = 0)
            Me.Mass = m
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        ''' <summary>
        ''' Gives the mass-weighted average of the two positions, e.g. mass 2 at X=1 plus mass 2 at
        ''' X=3 gives mass 4 at X=2.
        ''' </summary>
        Public Shared Operator +(ByVal coG1 As CoG, ByVal cog2 As CoG) As CoG
            Dim sum As CoG
            Dim totalMass As Double
            totalMass = coG1.Mass + cog2.Mass
            If totalMass > 0 Then
                sum = New CoG(totalMass, _
                              ((coG1.Mass * coG1.X) + (cog2.Mass * cog2.X)) / totalMass, _
                              ((coG1.Mass * coG1.Y) + (cog2.Mass * cog2.Y)) / totalMass, _
                              ((coG1.Mass * coG1.Z) + (cog2.Mass * cog2.Z)) / totalMass)
            Else
                ' With no positive total mass there are no weights, so the first operand's X and Y
                ' are kept.
                sum = New CoG(coG1.Mass + cog2.Mass, coG1.X, coG1.Y)
            End If
            Return sum
        End Operator

        'Overload dot-product for conveniently calculating torque.
        Public Shared Operator *(ByVal cog1 As CoG, ByVal cog2 As CoG) As Double
            ' Uses only X and Z; Y and Mass play no part. For example, X=1, Z=2 with X=3, Z=4
            ' gives 3 + 8 = 11.
            Return cog1.X * cog2.X + cog1.Z * cog2.Z
        End Operator

        Public Shared Operator +(ByVal coG As CoG, ByVal pt As Utilities.VerticalPoint) As CoG
            Return (New CoG(coG.Mass, coG.X + pt.X, coG.Y + pt.Y))
        End Operator

        ''' <summary>
        ''' Rotates in the X-Y plane and leaves Z unchanged, e.g. X=1, Y=0 rotated by 90 degrees
        ''' gives X=0, Y=1.
        ''' </summary>
        Public Function RotateVertically(ByVal angleInDegrees As Double) As CoG
            Dim cosine As Double
            Dim sine As Double
            cosine = TrigCache.Cosine(angleInDegrees * (System.Math.PI / 180))
            sine = TrigCache.Sine(angleInDegrees * (System.Math.PI / 180))
            RotateVertically = New CoG(Me.Mass, Me.X * cosine - Me.Y * sine, _
                                       Me.X * sine + Me.Y * cosine, Me.Z)
        End Function

        ''' <summary>
        ''' Rotates in the X-Z plane with the same sign convention as
        ''' HorizontalPoint.RotateHorizontally, leaving Y unchanged.
        ''' </summary>
        Public Function RotateHorizontally(ByVal angleInDegrees As Double) As CoG
            Dim cosine As Double
            Dim sine As Double
            cosine = TrigCache.Cosine(angleInDegrees * (System.Math.PI / 180))
            sine = TrigCache.Sine(angleInDegrees * (System.Math.PI / 180))
            RotateHorizontally = New CoG(Me.Mass, Me.X * cosine - Me.Z * sine, Me.Y, _
                                         Me.X * sine + Me.Z * cosine)
        End Function

        ''' <summary>
        ''' Grad tilts X and cant tilts Z, each independently through Y, while Y itself is kept. For
        ''' example, grad 10 degrees with X=1, Y=2 gives x1 = 0.985 - 0.347, about 0.638.
        ''' </summary>
        Public Function ProjectToGroundPlane(ByVal cantAngleInDegrees As Double, ByVal gradAngleInDegrees As Double) As CoG
            Dim cosine As Double
            Dim sine As Double
            cosine = TrigCache.Cosine(cantAngleInDegrees * (System.Math.PI / 180))
            sine = TrigCache.Sine(cantAngleInDegrees * (System.Math.PI / 180))
            Dim Cosine2 As Double
            Dim Sine2 As Double
            Cosine2 = TrigCache.Cosine(gradAngleInDegrees * (System.Math.PI / 180))
            Sine2 = TrigCache.Sine(gradAngleInDegrees * (System.Math.PI / 180))

            Dim z1 As Double
            Dim x1 As Double
            Dim y1 As Double
            x1 = Me.X * Cosine2 - (Me.Y * Sine2)
            y1 = Me.Y
            z1 = Me.Z * cosine - Me.Y * sine

            Return New CoG(Me.Mass, x1, y1, z1)
        End Function

        ''' <summary>
        ''' Horizontal distance from the vertical axis, using X and Z only; it is recomputed on
        ''' every read.
        ''' </summary>
        ReadOnly Property Radius() As Double
            Get
                Return (System.Math.Sqrt(System.Math.Pow(Me.Z, 2) + System.Math.Pow(Me.X, 2)))
            End Get
        End Property
    End Class
End Namespace
