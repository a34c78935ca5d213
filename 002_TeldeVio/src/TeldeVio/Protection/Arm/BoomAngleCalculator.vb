' Solves the arm's inverse kinematics for two, three or four members. Given a target relative to
' the stub pin, it finds absolute boom angles in degrees whose included angles fall within each
' member's limits. Each method applies the law of cosines to triangles formed by member lengths
' and straight lines to the target. Intermediate sides and angles are written into shared fields,
' so one instance must not serve overlapping calls. Results are four angles for stub, fore, dipper
' and jib, or Nothing when nothing within limits reaches the target.
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection.Arm

    Public Class BoomAngleCalculator

        ''' <summary>
        ''' Index 0 is the stub, 1 the fore, 2 the dipper and 3 the jib; limits are included angles
        ''' in degrees.
        ''' </summary>
        Public Structure BoomDetailsStruct
            Public BoomLength As Double
            Public MinIncludedAngle As Double
            Public MaxIncludedAngle As Double
        End Structure
        Private ReadOnly _boomDetails() As BoomDetailsStruct

        Private l1 As Double
        Private l2 As Double
        Private l3 As Double
        Private l12 As Double
        Private l22 As Double
        Private l32 As Double
        Private a1 As Double
        Private a2 As Double
        Private a3 As Double
        Private b1 As Double
        Private b2 As Double
        Private b3 As Double
        Private s2 As Double
        Private s22 As Double
        Private s3 As Double
        Private s32 As Double
        Private c3 As Double
        Private c4 As Double
        Private c5 As Double

        Public Sub New(ByVal boomDetails() As BoomDetailsStruct)
            _boomDetails = boomDetails
        End Sub

        ''' <summary>
        ''' Solves with the stub and dipper only, and the fore slot returns 0. Example: stub and
        ''' dipper both 1000 and target (1000, 1000) give s3 = 1414, c3 = 90, b2 = 45 and b3 = 45,
        ''' so the stub sits at a1 = 90 and the dipper at a3 = 0. Only the elbow solution that adds
        ''' b2 to b3 is tried.
        ''' </summary>
        Public Function Calculate2BoomAngles(ByVal stubX As Integer, ByVal stubY As Integer, ByVal alpToDipperAngle As Double) As Double()
            l1 = _boomDetails(0).BoomLength
            l12 = l1 * l1
            l3 = _boomDetails(2).BoomLength
            l32 = l3 * l3
            s32 = stubX * stubX + stubY * stubY
            s3 = System.Math.Sqrt(s32)
            b3 = System.Math.Atan2(stubY, stubX) * SharedSystemTypes.Radtodeg
            Dim x As Double = 2 * l1 * l3
            If x = 0 Then
                Return Nothing
            End If
            x = (l12 + l32 - s32) / x
            If x < -1 And x > 1 Then
                Return Nothing
            End If
            ' c3 is the included angle at the stub tip between the stub and the dipper.
            c3 = System.Math.Acos(x) * SharedSystemTypes.Radtodeg
            x = 2 * l1 * s3
            If x = 0 Then
                Return Nothing
            End If
            x = (l12 + s32 - l32) / x
            If x < -1 And x > 1 Then
                Return Nothing
            End If
            ' b2 is the angle at the stub pin between the stub and the straight line to the
            ' target.
            b2 = System.Math.Acos(x) * SharedSystemTypes.Radtodeg
            a1 = b2 + b3
            a3 = a1 + c3 - 180
            ' Limits are rounded to whole degrees by CInt before the comparison.
            If a1 >= CInt(_boomDetails(0).MinIncludedAngle) And a1 <= CInt(_boomDetails(0).MaxIncludedAngle) And
                        c3 >= CInt(_boomDetails(2).MinIncludedAngle) And c3 <= CInt(_boomDetails(2).MaxIncludedAngle) Then
                Return New Double() {a1, 0, a3 - alpToDipperAngle, 0}
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Sweeps the fore included angle from its maximum down to its minimum, one whole degree at
        ''' a time. It returns the first angle set that passes every limit, so the most open fore
        ''' angle that fits is chosen.
        ''' </summary>
        Public Function Calculate3BoomAngles(ByVal stubX As Integer, ByVal stubY As Integer, ByVal alpToDipperAngle As Double) As Double()
            SetupBoomLengthsAndArmAngle(stubX, stubY)
            For foreBoomAngle As Integer = CInt(_boomDetails(1).MaxIncludedAngle) To CInt(_boomDetails(1).MinIncludedAngle) Step -1
                Dim angles() As Double = CalculateStubAndDipperAngle(foreBoomAngle)
                If angles IsNot Nothing AndAlso angles.Length > 0 Then
                    ' The dipper angle is turned back by the lift point offset, so it describes
                    ' the dipper's own axis rather than the line to the lift point.
                    angles(2) -= alpToDipperAngle
                    Return angles
                End If
            Next
            Return Nothing
        End Function

        Private Sub SetupBoomLengthsAndArmAngle(ByVal stubX As Integer, ByVal stubY As Integer)
            l1 = _boomDetails(0).BoomLength
            l12 = l1 * l1
            l2 = _boomDetails(1).BoomLength
            l22 = l2 * l2
            l3 = _boomDetails(2).BoomLength
            l32 = l3 * l3
            s32 = stubX * stubX + stubY * stubY
            s3 = System.Math.Sqrt(s32)
            b3 = System.Math.Atan2(stubY, stubX) * SharedSystemTypes.Radtodeg
        End Sub

        Private Function CalculateStubAndDipperAngle(ByVal foreBoomAngle As Integer) As Double()
            ' Each step relies on fields set by the step before: first s2 and b2, then b1, then
            ' the included and absolute angles. The limits are checked only when all three report
            ' success.
            If Me.CalculateAngleS2S3(foreBoomAngle) _
                    And CalculateAngleL2S2() _
                    And CalculateIncludedStubAndDipperAngles(foreBoomAngle) Then
                If a1 >= CInt(_boomDetails(0).MinIncludedAngle) And a1 <= CInt(_boomDetails(0).MaxIncludedAngle) And c5 >= CInt(_boomDetails(2).MinIncludedAngle) And c5 <= CInt(_boomDetails(2).MaxIncludedAngle) Then
                    Return New Double() {a1, a2, a3, 0}
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' From s2 and the dipper length, the triangle to the target gives c3 at the fore tip. c4 =
        ''' 180 - foreBoomAngle - b1 closes the stub-fore triangle, so c5 = c4 + c3 is the dipper's
        ''' included angle against the fore. The stub sits at b1 + b2 + b3, and the fore at the stub
        ''' angle plus its included angle less 180.
        ''' </summary>
        Private Function CalculateIncludedStubAndDipperAngles(ByVal foreBoomAngle As Integer) As Boolean
            Dim x As Double = 2 * s2 * l3
            If x = 0 Then
                Return False
            End If
            x = (s22 + l32 - s32) / x
            If x < -1 Or x > 1 Then
                Return False
            End If
            c3 = System.Math.Acos(x) * SharedSystemTypes.Radtodeg
            a3 = b2 + b3 + c3 - 180
            a1 = b1 + b2 + b3
            a2 = a1 + foreBoomAngle - 180
            c4 = 180 - foreBoomAngle - b1
            c5 = c4 + c3
            Return True
        End Function

        ''' <summary>
        ''' b1 is the angle at the stub pin between the stub and the line s2 to the fore tip.
        ''' </summary>
        Private Function CalculateAngleL2S2() As Boolean
            Dim x As Double = 2 * l1 * s2
            If x = 0 Then
                Return False
            End If
            x = (l12 + s22 - l22) / x
            If x < -1 Or x > 1 Then
                Return False
            End If
            b1 = System.Math.Acos(x) * SharedSystemTypes.Radtodeg
            Return True
        End Function

        Private Function CalculateAngleS2S3(ByVal foreBoomAngle As Integer) As Boolean
            ' s2 spans the stub-fore triangle. Example:
            ' both booms 1000 at 90 degrees gives s2 = 1414.
            s22 = l12 + l22 - 2 * l1 * l2 * TrigCache.Cosine(foreBoomAngle * SharedSystemTypes.Degtorad)
            If s22 < 0 Then
                Return False
            End If
            s2 = System.Math.Sqrt(s22)
            Dim x As Double = 2 * s2 * s3
            If x = 0 Then
                Return False
            End If
            x = (s32 + s22 - l32) / x
            If x < -1 Or x > 1 Then
                Return False
            End If
            ' b2 is the angle at the stub pin between s2 and the line s3 to the target.
            b2 = System.Math.Acos(x) * SharedSystemTypes.Radtodeg
            Return True
        End Function

        ''' <summary>
        ''' Sweeps the jib angle from -90 to 90 degrees. For each angle it subtracts the jib vector
        ''' from the target and solves the arm to that jib pivot, using the two-member solve when
        ''' the fore length is zero. Example: a jib of 1000 at 0 degrees and a target of (3000, 500)
        ''' ask the arm to reach (2000, 500). The first angle whose jib included angle (jibAngle
        ''' minus the dipper angle plus 180) lies within limits is kept.
        ''' </summary>
        Public Function Calculate4BoomAngles(ByVal stubX As Integer, ByVal stubY As Integer, ByVal alpToDipperAngle As Double, ByVal jibOffsetAngle As Double) As Double()
            Dim result() As Double = Nothing
            Dim jibLength As Integer = CInt(_boomDetails(3).BoomLength)
            Dim jibMinAngle As Double = _boomDetails(3).MinIncludedAngle
            Dim jibMaxAngle As Double = _boomDetails(3).MaxIncludedAngle
            Dim jibAngle As Double
            For jibAngle = -90 To 90
                Dim jibEndFixedPoint As VerticalPoint = (New VerticalPoint(jibLength, 0)).RotateVertically(jibAngle)
                If _boomDetails(1).BoomLength <> 0 Then
                    result = Me.Calculate3BoomAngles(CInt(stubX - jibEndFixedPoint.X), CInt(stubY - jibEndFixedPoint.Y), alpToDipperAngle)
                Else
                    result = Me.Calculate2BoomAngles(CInt(stubX - jibEndFixedPoint.X), CInt(stubY - jibEndFixedPoint.Y), alpToDipperAngle)
                End If
                If result IsNot Nothing Then
                    Dim includedAngle As Double = jibAngle - result(2) + 180
                    If includedAngle >= jibMinAngle And includedAngle <= jibMaxAngle Then
                        Exit For
                    Else
                        result = Nothing
                    End If
                End If
            Next
            ' If the sweep ends without a fit, result is Nothing and jibAngle is not used. The
            ' returned jib angle adds the offset back, so it refers to the jib's own axis.
            If result IsNot Nothing Then
                ReDim Preserve result(3)
                result(3) = jibAngle + jibOffsetAngle
            End If
            Return result
        End Function

    End Class

End Namespace
