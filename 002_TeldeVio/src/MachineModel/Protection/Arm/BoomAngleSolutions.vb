' Converts a target radius and height in millimetres into boom angles for a chain of stub, fore
' boom, dipper and an optional jib. CalculateBoomAnglesForRadiusHeight copies its inputs into
' fields and moves the target so it is measured from the stub pin. It then picks a chain: stub,
' fore and dipper when the arm has a fore boom, otherwise stub and dipper with a zero-length fore
' link. The Prepare methods fill the shared _boomDetails array with link lengths and angle limits,
' and BoomAngleCalculator solves from that array. Its Results are copied out only when it reports
' success.
Imports MachineModel.Interfaces.Protection
Imports StaticDataInterfaces
Imports Support
Imports Support.Sensors.CantGrad
Imports Support.Protection
Imports Support.Sensors.BoomAngles
Imports Support.SharedSystemTypes
Imports Support.Sensors.Slew
Imports Support.Sensors

Namespace MachineModel.Protection.Arm
    Public Class BoomAngleSolutions
        Private ReadOnly _armConfigurations As IArmConfigurations
        Private ReadOnly _boomAngleCalculator As BoomAngleCalculator


#Region "Constructor"
        Public Sub New(armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
            _boomAngleCalculator = New BoomAngleCalculator
        End Sub
#End Region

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
        ''' <summary>
        ''' Four slots: 0 stub, 1 fore, 2 dipper (pin to lift point), 3 jib; slot 3 is only
        ''' refreshed when a jib is fitted.
        ''' </summary>
        Private ReadOnly _boomDetails(3) As BoomAngleCalculator.BoomDetailsStruct
        Private _dipperLength As Double
        Private _alpToDipperAngle As Double = 0
        Private _dipperMin As Double
        Private _dipperMax As Double

        ''' <summary>
        ''' Every call overwrites the fields below, and the helper methods read them, so the helpers
        ''' always see the latest call's inputs; returns Nothing when the chosen solve fails.
        ''' </summary>
        Public Function CalculateBoomAnglesForRadiusHeight(pradiusmm As Integer, pheightmm As Integer, _
            altDipperFitted As Boolean, jibFitted As Boolean, dipperExtension As Double, jibExtension As Double, _
            ByVal stubMin As Double, ByVal stubMax As Double, stubPin As VerticalPoint, _
            pitch As Double, hookPoint As EnumHookOn) As Double()
            Dim answers(3) As Double
            _altDipperFitted = altDipperFitted
            _jibFitted = jibFitted
            _dipperExtension = dipperExtension
            _jibExtension = jibExtension
            _pitch = pitch
            _stubMin = stubMin
            _stubMax = stubMax
            _hookPoint = hookPoint
            ' Example: radius 5000 with stubPin.X 800 gives 4200; on QuickHitch with
            ' QuickHitchLength 300 the target moves back to 3900.
            _stubX = pradiusmm - stubPin.X
            If _hookPoint = EnumHookOn.QuickHitch Then _stubX -= _armConfigurations.QuickHitchLength

            _stubY = pheightmm - stubPin.Y
            If Not _armConfigurations.HasForeBoom Then
                If ComputeStubDipperPlusOptionalJib() Then
                    ' Copying four values gives the caller its own array, so a later solve does
                    ' not change answers already returned.
                    Array.Copy(_boomAngleCalculator.Results, answers, 4)
                    Return answers
                End If
            ElseIf ComputeStubForeDipperPlusOptionalJib() Then
                Array.Copy(_boomAngleCalculator.Results, answers, 4)
                Return answers
            End If
            Return Nothing
        End Function

        Private Function ComputeStubForeDipperPlusOptionalJib() As Boolean
            PrepareStubForeDipperData()
            If _jibFitted Then
                Dim angJibFudge As Double = PrepareJibData()
                Return _boomAngleCalculator.Calculate4BoomAngles(_boomDetails, _stubX, _stubY, _alpToDipperAngle, angJibFudge)
            Else
                Return _boomAngleCalculator.Calculate3BoomAngles(_boomDetails, _stubX, _stubY, _alpToDipperAngle)
            End If
        End Function

        ''' <summary>
        ''' The fore slot is filled by the shared prepare step and then zeroed, so the chain acts as
        ''' stub plus dipper; with a jib the four-angle solve still runs over the zero-length fore
        ''' link.
        ''' </summary>
        Private Function ComputeStubDipperPlusOptionalJib() As Boolean
            PrepareStubForeDipperData()
            _boomDetails(1).BoomLength = 0
            If _jibFitted Then
                Dim angJibFudge As Double = PrepareJibData()
                Return _boomAngleCalculator.Calculate4BoomAngles(_boomDetails, _stubX, _stubY, _alpToDipperAngle, angJibFudge)
            Else
                Return _boomAngleCalculator.Calculate2BoomAngles(_boomDetails, _stubX, _stubY, _alpToDipperAngle)
            End If
        End Function

        Private Sub PrepareStubForeDipperData()
            _boomDetails(0).BoomLength = _armConfigurations.StubLength
            _boomDetails(0).MinIncludedAngle = GetStubMin()
            _boomDetails(0).MaxIncludedAngle = GetStubMax()

            _boomDetails(1).BoomLength = _armConfigurations.ForeLength
            _boomDetails(1).MinIncludedAngle = _armConfigurations.ForeBoomMinAngleRelativeToStub
            _boomDetails(1).MaxIncludedAngle = _armConfigurations.ForeBoomMaxAngleRelativeToStub

            ' Fills the dipper fields through ByRef before slot 2 reads them, so this must come
            ' before the three assignments below.
            PrepareLiftPoints(_dipperLength, _alpToDipperAngle, _dipperMin, _dipperMax)
            _boomDetails(2).BoomLength = _dipperLength
            ' The solved link runs from the dipper pin to the lift point rather than along the
            ' dipper, so the limits are shifted by that offset angle; e.g. dipperMin 20 with an
            ' offset of 5 gives 25.
            _boomDetails(2).MinIncludedAngle = _dipperMin + _alpToDipperAngle
            _boomDetails(2).MaxIncludedAngle = _dipperMax + _alpToDipperAngle
        End Sub

        Private Function PrepareJibData() As Double
            ' The effective jib length is the hypotenuse of the extended length and the Y step,
            ' e.g. 3000 and 400 give about 3026.5.
            Dim jibLength as Double = Math.Sqrt((_armConfigurations.AltDipJibLength + _jibExtension) ^ 2 + _armConfigurations.AltDipJibOffsetStepY ^ 2)
            ' Math.Atan2 returns radians and the factor turns them into degrees; the negated step
            ' gives a negative angle for a positive step, and subtracting it below raises both
            ' limits by the same amount.
            Dim angJibFudge As Double = Math.Atan2(-_armConfigurations.AltDipJibOffsetStepY, (_armConfigurations.AltDipJibLength + _jibExtension)) * 57.29577951308232
            _boomDetails(3).BoomLength = jibLength
            _boomDetails(3).MinIncludedAngle = _armConfigurations.AltDipJibMinAngleRelativeToStubFore - angJibFudge
            _boomDetails(3).MaxIncludedAngle = _armConfigurations.AltDipJibMaxAngleRelativeToStubFore - angJibFudge
            Return angJibFudge
        End Function

        ''' <summary>
        ''' An alternate dipper takes its angle limits from the AltDipJib range, the same range the
        ''' jib slot uses.
        ''' </summary>
        Private Sub PrepareLiftPoints(ByRef l3 As Double, ByRef alpToDipperAngle As Double, ByRef dipperMin As Double, ByRef dipperMax As Double)
            If _altDipperFitted Then
                AltDipperLiftPoints(l3, alpToDipperAngle)
                dipperMin = _armConfigurations.AltDipJibMinAngleRelativeToStubFore
                dipperMax = _armConfigurations.AltDipJibMaxAngleRelativeToStubFore
            Else
                DipperLiftPoints(l3, alpToDipperAngle)
                dipperMin = _armConfigurations.DipperBoomMinAngleRelativeToStubFore
                dipperMax = _armConfigurations.DipperBoomMaxAngleRelativeToStubFore
            End If
        End Sub

#Region "Lift point functions"
        Private Sub DipperLiftPoints(ByRef l3 As Double, ByRef alpToDipperAngle As Double)
            ' Hook points 1 and 2 use the fixed lift-point offsets; any other hook value,
            ' QuickHitch included, falls to the extended dipper tip with its Y step.
            If _hookPoint = EnumHookOn.Hook_Point1 Then
                l3 = Math.Sqrt(_armConfigurations.LiftPointDipperAlpX * _armConfigurations.LiftPointDipperAlpX + _armConfigurations.LiftPointDipperAlpY * _armConfigurations.LiftPointDipperAlpY)
                ' Example: AlpX 3000 and AlpY 400 give l3 about 3026.5 and an angle of about 7.6
                ' degrees.
                alpToDipperAngle = Math.Atan2(_armConfigurations.LiftPointDipperAlpY, _armConfigurations.LiftPointDipperAlpX) * 57.29577951308232
            ElseIf _hookPoint = EnumHookOn.Hook_Point2 Then
                l3 = Math.Sqrt(_armConfigurations.LiftPointDipperAlp2X * _armConfigurations.LiftPointDipperAlp2X + _armConfigurations.LiftPointDipperAlp2Y * _armConfigurations.LiftPointDipperAlp2Y)
                alpToDipperAngle = Math.Atan2(_armConfigurations.LiftPointDipperAlp2Y, _armConfigurations.LiftPointDipperAlp2X) * 57.29577951308232
            Else
                l3 = Math.Sqrt((_armConfigurations.DipperLength + _dipperExtension) ^ 2 + _armConfigurations.DipperOffsetStepY ^ 2)
                alpToDipperAngle = Math.Atan2(_armConfigurations.DipperOffsetStepY, (_armConfigurations.DipperLength + _dipperExtension)) * 57.29577951308232
            End If
        End Sub

        Private Sub AltDipperLiftPoints(ByRef l3 As Double, ByRef alpToDipperAngle As Double)
            If _hookPoint = EnumHookOn.Hook_Point1 Then
                l3 = Math.Sqrt(_armConfigurations.LiftPointAltDipperAlpX * _armConfigurations.LiftPointAltDipperAlpX + _armConfigurations.LiftPointAltDipperAlpY * _armConfigurations.LiftPointAltDipperAlpY)
                alpToDipperAngle = Math.Atan2(_armConfigurations.LiftPointAltDipperAlpY, _armConfigurations.LiftPointAltDipperAlpX) * 57.29577951308232
            ElseIf _hookPoint = EnumHookOn.Hook_Point2 Then
                l3 = Math.Sqrt(_armConfigurations.LiftPointAltDipperAlp2X * _armConfigurations.LiftPointAltDipperAlp2X + _armConfigurations.LiftPointAltDipperAlp2Y * _armConfigurations.LiftPointAltDipperAlp2Y)
                alpToDipperAngle = Math.Atan2(_armConfigurations.LiftPointAltDipperAlp2Y, _armConfigurations.LiftPointAltDipperAlp2X) * 57.29577951308232
            Else
                ' Unlike the standard dipper, this tip case adds no extension and negates the Y
                ' step, so the offset angle has the opposite sign.
                l3 = Math.Sqrt(_armConfigurations.AltDipJibLength ^ 2 + _armConfigurations.AltDipJibOffsetStepY ^ 2)
                alpToDipperAngle = Math.Atan2(-_armConfigurations.AltDipJibOffsetStepY, _armConfigurations.AltDipJibLength) * 57.29577951308232
            End If
        End Sub
#End Region

        ''' <summary>
        ''' Pitch shifts both stub limits equally, e.g. stubMin 10 with pitch -2 gives 8.
        ''' </summary>
        Private Function GetStubMin() As Double
            Return _stubMin + _pitch
        End Function

        Private Function GetStubMax() As Double
            Return _stubMax + _pitch
        End Function
    End Class
End Namespace
