' Turns a requested radius and height into arm boom angles. CalculateBoomAnglesForRadiusHeight
' stores its inputs in fields and shifts the target into stub pin coordinates. It then builds
' per-member lengths and included angle limits from the arm configuration and hands them to a
' BoomAngleCalculator. Lift points, the quick hitch and the jib change the effective dipper or jib
' length and add angle offsets. These offsets are folded into the limits so the calculator can
' treat each member as a straight line.
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection.Arm

    Public Class BoomAngleSolutions
        Private ReadOnly _armConfigurations As IArmConfigurations

        Public Sub New(ByVal armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub

        ''' <summary>
        ''' Every call overwrites the fields, so one instance should handle one request at a time.
        ''' Example: radius 6000 and height 1000, with the stub pin at (500, 1500) and a quick hitch
        ''' of 400, give a target of (5100, -500). The fore boom flag picks the two-member or
        ''' three-member path, and Nothing is returned when the point is unreachable.
        ''' </summary>
        Public Function CalculateBoomAnglesForRadiusHeight(ByVal pradiusmm As Integer, ByVal pheightmm As Integer,
                                                           ByVal altDipperFitted As Boolean, ByVal jibFitted As Boolean,
                                                           ByVal dipperExtension As Double, ByVal jibExtension As Double,
                                                           ByVal stubMin As Double, ByVal stubMax As Double,
                                                           ByVal stubPin As VerticalPoint,
                                                           ByVal pitch As Double,
                                                           ByVal hookPoint As EnumHookOn) As Double()
            _altDipperFitted = altDipperFitted
            _jibFitted = jibFitted
            _dipperExtension = dipperExtension
            _jibExtension = jibExtension
            _pitch = pitch
            _stubMin = stubMin
            _stubMax = stubMax
            _hookPoint = hookPoint
            _stubX = pradiusmm - stubPin.X
            If _hookPoint = EnumHookOn.QH Then
                _stubX -= _armConfigurations.QuickHitchLength
            End If
            _stubY = pheightmm - stubPin.Y

            If Not _armConfigurations.HasForeBoom Then
                Me.ComputeStubDipperPlusOptionalJib()
            Else
                Me.ComputeStubForeDipperPlusOptionalJib()
            End If
            Return _boomAngleResults
        End Function

        ''' <summary>
        ''' Extends the member array to a fourth jib entry while keeping the first three, so it must
        ''' run after PrepareStubForeDipperData. The jib is treated as the straight line from its
        ''' pivot to its end, including extension and Y step. For example, length 1000 with no
        ''' extension and a step of 1000 gives 1414 at 45 degrees. The limits are reduced by that
        ''' offset, and Calculate4BoomAngles adds the returned offset back.
        ''' </summary>
        Private Function PrepareJibData() As Double
            ReDim Preserve _boomDetails(3)
            Dim jibEndFixedPoint As Double = System.Math.Sqrt((_armConfigurations.AltDipJibLength + _jibExtension) ^ 2 + _armConfigurations.AltDipJibOffsetStepY ^ 2)
            Dim jibOffsetAngle As Double = System.Math.Atan2(_armConfigurations.AltDipJibOffsetStepY, (_armConfigurations.AltDipJibLength + _jibExtension)) * SharedSystemTypes.Radtodeg
            _boomDetails(3).BoomLength = jibEndFixedPoint
            _boomDetails(3).MinIncludedAngle = _armConfigurations.AltDipJibMinAngleRelativeToStubFore - jibOffsetAngle
            _boomDetails(3).MaxIncludedAngle = _armConfigurations.AltDipJibMaxAngleRelativeToStubFore - jibOffsetAngle
            Return jibOffsetAngle
        End Function

        Private Sub PrepareLiftPoints(ByRef l3 As Double, ByRef alpToDipperAngle As Double,
                                      ByRef dipperMin As Double, ByRef dipperMax As Double)
            ' The alt dipper and the normal dipper differ in their lift point geometry and in
            ' which configured limits bound the dipper.
            If _altDipperFitted Then
                Me.AltDipperLiftPoints(l3, alpToDipperAngle)
                dipperMin = _armConfigurations.AltDipJibMinAngleRelativeToStubFore
                dipperMax = _armConfigurations.AltDipJibMaxAngleRelativeToStubFore
            Else
                Me.DipperLiftPoints(l3, alpToDipperAngle)
                dipperMin = _armConfigurations.DipperBoomMinAngleRelativeToStubFore
                dipperMax = _armConfigurations.DipperBoomMaxAngleRelativeToStubFore
            End If
        End Sub

        ''' <summary>
        ''' For ALP1 or ALP2, the member length is the distance from the dipper pivot to the lift
        ''' point, and the offset angle is that point's direction. Otherwise it is the dipper end,
        ''' including extension and Y step. Example: length 3000, extension 1000 and step 0 give
        ''' 4000 at 0 degrees.
        ''' </summary>
        Private Sub DipperLiftPoints(ByRef l3 As Double, ByRef alpToDipperAngle As Double)
            If _hookPoint = EnumHookOn.ALP1 Then
                l3 = System.Math.Sqrt(_armConfigurations.LiftPointDipperAlpX * _armConfigurations.LiftPointDipperAlpX +
                               _armConfigurations.LiftPointDipperAlpY * _armConfigurations.LiftPointDipperAlpY)
                alpToDipperAngle = System.Math.Atan2(_armConfigurations.LiftPointDipperAlpY, _armConfigurations.LiftPointDipperAlpX) * SharedSystemTypes.Radtodeg
            ElseIf _hookPoint = EnumHookOn.ALP2 Then
                l3 = System.Math.Sqrt(_armConfigurations.LiftPointDipperAlp2X * _armConfigurations.LiftPointDipperAlp2X +
                               _armConfigurations.LiftPointDipperAlp2Y * _armConfigurations.LiftPointDipperAlp2Y)
                alpToDipperAngle = System.Math.Atan2(_armConfigurations.LiftPointDipperAlp2Y, _armConfigurations.LiftPointDipperAlp2X) * SharedSystemTypes.Radtodeg
            Else
                l3 = System.Math.Sqrt((_armConfigurations.DipperLength + _dipperExtension) ^ 2 + _armConfigurations.DipperOffsetStepY ^ 2)
                alpToDipperAngle = System.Math.Atan2(_armConfigurations.DipperOffsetStepY, _armConfigurations.DipperLength + _dipperExtension) * SharedSystemTypes.Radtodeg
            End If
        End Sub

        Private Sub AltDipperLiftPoints(ByRef l3 As Double, ByRef alpToDipperAngle As Double)
            If _hookPoint = EnumHookOn.ALP1 Then
                l3 = System.Math.Sqrt(_armConfigurations.LiftPointAltDipperAlpX * _armConfigurations.LiftPointAltDipperAlpX +
                               _armConfigurations.LiftPointAltDipperAlpY * _armConfigurations.LiftPointAltDipperAlpY)
                alpToDipperAngle = System.Math.Atan2(_armConfigurations.LiftPointAltDipperAlpY, _armConfigurations.LiftPointAltDipperAlpX) * SharedSystemTypes.Radtodeg
            ElseIf _hookPoint = EnumHookOn.ALP2 Then
                l3 = System.Math.Sqrt(_armConfigurations.LiftPointAltDipperAlp2X * _armConfigurations.LiftPointAltDipperAlp2X +
                               _armConfigurations.LiftPointAltDipperAlp2Y * _armConfigurations.LiftPointAltDipperAlp2Y)
                alpToDipperAngle = System.Math.Atan2(_armConfigurations.LiftPointAltDipperAlp2Y, _armConfigurations.LiftPointAltDipperAlp2X) * SharedSystemTypes.Radtodeg
            Else
                ' No extension is added here, and the offset angle uses the negated Y step, so a
                ' positive step gives a negative angle.
                l3 = System.Math.Sqrt(_armConfigurations.AltDipJibLength ^ 2 + _armConfigurations.AltDipJibOffsetStepY ^ 2)
                alpToDipperAngle = System.Math.Atan2(-_armConfigurations.AltDipJibOffsetStepY, _armConfigurations.AltDipJibLength) * SharedSystemTypes.Radtodeg
            End If
        End Sub

        ''' <summary>
        ''' Stub limits are shifted by the machine pitch, so absolute stub angles are compared
        ''' against a tilted base.
        ''' </summary>
        Private Function GetStubMin() As Double
            Return _stubMin + _pitch
        End Function

        Private Function GetStubMax() As Double
            Return _stubMax + _pitch
        End Function

        ''' <summary>
        ''' Request inputs and intermediate results shared by the compute and prepare methods;
        ''' CalculateBoomAnglesForRadiusHeight sets each input before it is used.
        ''' </summary>
        Private _altDipperFitted As Boolean
        Private _jibFitted As Boolean
        Private _dipperExtension As Double
        Private _jibExtension As Double
        Private _pitch As Double
        Private _stubMin As Double
        Private _stubMax As Double
        Private _hookPoint As EnumHookOn
        Private _stubX As Double
        Private _stubY As Double
        Private _boomDetails() As BoomAngleCalculator.BoomDetailsStruct
        Private _boomAngleResults() As Double
        Private _dipperLength As Double
        Private _alpToDipperAngle As Double = 0
        Private _dipperMin As Double
        Private _dipperMax As Double

        Private Sub ComputeStubForeDipperPlusOptionalJib()
            Me.PrepareStubForeDipperData()
            Dim boomAngleCalculator As BoomAngleCalculator
            If _jibFitted Then
                Dim jibOffsetAngle As Double = PrepareJibData()
                ' The calculator is built after PrepareJibData because ReDim Preserve replaces the
                ' array, and the calculator keeps the array it was given.
                boomAngleCalculator = New BoomAngleCalculator(_boomDetails)
                ' CInt rounds the target to whole units.
                _boomAngleResults = boomAngleCalculator.Calculate4BoomAngles(CInt(_stubX), CInt(_stubY), _alpToDipperAngle, jibOffsetAngle)
            Else
                boomAngleCalculator = New BoomAngleCalculator(_boomDetails)
                _boomAngleResults = boomAngleCalculator.Calculate3BoomAngles(CInt(_stubX), CInt(_stubY), _alpToDipperAngle)
            End If
        End Sub

        Private Sub ComputeStubDipperPlusOptionalJib()
            Me.PrepareStubForeDipperData()
            ' A zero fore length makes Calculate4BoomAngles use the two-member solve for the arm
            ' under the jib.
            _boomDetails(1).BoomLength = 0
            Dim boomAngleCalculator As BoomAngleCalculator
            If _jibFitted Then
                Dim jibOffsetAngle As Double = PrepareJibData()
                boomAngleCalculator = New BoomAngleCalculator(_boomDetails)
                _boomAngleResults = boomAngleCalculator.Calculate4BoomAngles(CInt(_stubX), CInt(_stubY), _alpToDipperAngle, jibOffsetAngle)
            Else
                boomAngleCalculator = New BoomAngleCalculator(_boomDetails)
                _boomAngleResults = boomAngleCalculator.Calculate2BoomAngles(CInt(_stubX), CInt(_stubY), _alpToDipperAngle)
            End If
        End Sub

        Private Sub PrepareStubForeDipperData()
            ' Without Preserve this starts a fresh three-entry array, dropping any jib entry left
            ' from an earlier request.
            ReDim _boomDetails(2)
            _boomDetails(0).BoomLength = _armConfigurations.StubLength
            _boomDetails(0).MinIncludedAngle = Me.GetStubMin
            _boomDetails(0).MaxIncludedAngle = Me.GetStubMax
            _boomDetails(1).BoomLength = _armConfigurations.ForeLength
            _boomDetails(1).MinIncludedAngle = _armConfigurations.ForeBoomMinAngleRelativeToStub
            _boomDetails(1).MaxIncludedAngle = _armConfigurations.ForeBoomMaxAngleRelativeToStub
            Me.PrepareLiftPoints(_dipperLength, _alpToDipperAngle, _dipperMin, _dipperMax)
            _boomDetails(2).BoomLength = _dipperLength
            ' The dipper limits are shifted by the lift point offset because the calculator
            ' measures the included angle of the line to the lift point. The two- and three-member
            ' solves subtract the offset from the dipper result again.
            _boomDetails(2).MinIncludedAngle = _dipperMin + _alpToDipperAngle
            _boomDetails(2).MaxIncludedAngle = _dipperMax + _alpToDipperAngle
        End Sub

    End Class

End Namespace
