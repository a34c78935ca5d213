' Turns one shared arm configuration into per-segment geometry and angle limits for the jib, quick
' hitch and stub. It also picks base and stub-pin heights for the current travel mode, and judges
' back stability from stub angle, cant and slew. The three boom classes expose
' `IBoomConfigurations` and read their values from the same `IArmConfigurations` each time a
' property is read. Only the stub class shifts its angle limits by the current turret pitch.
' `BackStabilities` picks one threshold set by counterweight and axle-lock state on every call and
' passes it to `AngleBackStability`. `AngleBackStability` compares a load-adjusted stub angle
' against cant-banded limits inside a slew window. Every getter builds a new result from live
' inputs, and nothing is cached between reads.
Imports TeldeVio.Utilities
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection.Turret

Namespace TeldeVio.Protection.Arm

''' <summary>
''' Jib segment geometry, taken mostly from the `AltDipJib` fields of the arm configuration. Every
''' getter reads the configuration at call time instead of copying values in the constructor.
''' </summary>
Public Class JibBoomConfiguration
Implements IBoomConfigurations

    Private ReadOnly _armConfigurations As IArmConfigurations

    Public Sub New(ByVal armConfigurations As IArmConfigurations)
        _armConfigurations = armConfigurations
    End Sub


    ''' <summary>
    ''' `Alp1` and `Alp2` are not part of `IBoomConfigurations`, so callers reach them only through
    ''' this concrete type.
    ''' </summary>
    Public ReadOnly Property Alp1 As VerticalPoint
        Get
            Return New VerticalPoint(_armConfigurations.LiftPointAltDipperAlpX, _armConfigurations.LiftPointAltDipperAlpY)
        End Get
    End Property

    Public ReadOnly Property Alp2 As VerticalPoint
        Get
            Return New VerticalPoint(_armConfigurations.LiftPointAltDipperAlp2X, _armConfigurations.LiftPointAltDipperAlp2Y)
        End Get
    End Property

    ''' <summary>
    ''' The head length comes from `ArmNoseClearance`, not from an `AltDipJib` field.
    ''' </summary>
    Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
        Get
            Return _armConfigurations.ArmNoseClearance
        End Get
    End Property

    Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
        Get
            Return _armConfigurations.AltDipJibLength
        End Get
    End Property

    ''' <summary>
    ''' This segment has no bend point; it always reports the origin.
    ''' </summary>
    Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Mass and the x/y offsets come from configuration. The fourth `CoG` argument is 0 in every
    ''' `CoG` built in this file.
    ''' </summary>
    Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
        Get
            Return New CoG(_armConfigurations.AltDipJibMass, _armConfigurations.AltDipJibCoGx, _armConfigurations.AltDipJibCoGy, 0)
        End Get
    End Property

    ''' <summary>
    ''' The limits are passed through unchanged. Unlike `StubBoomConfiguration`, no turret pitch is
    ''' added.
    ''' </summary>
    Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
        Get
            Return _armConfigurations.AltDipJibMinAngleRelativeToStubFore
        End Get
    End Property

    Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
        Get
            Return _armConfigurations.AltDipJibMaxAngleRelativeToStubFore
        End Get
    End Property

    ''' <summary>
    ''' The ram's own centre of gravity is exposed only on this class and is not part of the
    ''' interface.
    ''' </summary>
    Public ReadOnly Property AltDipJibRamCoG As CoG
        Get
            Return New CoG(_armConfigurations.AltDipJibRamMass, _armConfigurations.AltDipJibRamCoGx, _armConfigurations.AltDipJibRamCoGy, 0)
        End Get
    End Property

    Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
        Get
            Return _armConfigurations.AltDipJibTailLength
        End Get
    End Property

    ''' <summary>
    ''' The configured step is negated. A configured value of 150 gives the point (0, -150), so a
    ''' positive setting always moves the step toward negative Y.
    ''' </summary>
    Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
        Get
            Return New VerticalPoint(0, -_armConfigurations.AltDipJibOffsetStepY)
        End Get
    End Property

End Class

End Namespace

Namespace TeldeVio.Protection.Arm

''' <summary>
''' Quick hitch segment. Only its length and centre of gravity come from configuration, every other
''' geometric value is fixed at zero, and its angle range covers a full turn.
''' </summary>
Public Class QhBoomConfiguration
    Implements IBoomConfigurations

    Private ReadOnly _armConfigurations As IArmConfigurations

    Public Sub New(ByVal armConfigurations As IArmConfigurations)
        _armConfigurations = armConfigurations
    End Sub


    Public ReadOnly Property Alp1 As VerticalPoint
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

    Public ReadOnly Property Alp2 As VerticalPoint
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

    Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
        Get
            Return _armConfigurations.QuickHitchLength
        End Get
    End Property

    Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

    Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
        Get
            Return New CoG(_armConfigurations.QuickHitchMass, _armConfigurations.QuickHitchCoGx, _armConfigurations.QuickHitchCoGy, 0)
        End Get
    End Property

    ''' <summary>
    ''' -180 to +180 spans the whole circle, so this segment's included angle has no narrower
    ''' configured range.
    ''' </summary>
    Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
        Get
            Return -180
        End Get
    End Property

    Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
        Get
            Return +180
        End Get
    End Property

    Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

End Class
End Namespace

Namespace TeldeVio.Protection.Arm
''' <summary>
''' Stub segment. Its length, bend point and consolidated centre of gravity come from configuration,
''' and its angle limits are converted from base-relative to pitch-adjusted values.
''' </summary>
Public Class StubBoomConfiguration
Implements IBoomConfigurations

    Private ReadOnly _armConfigurations As IArmConfigurations
    ''' <summary>
    ''' The turret is read on every `MinIncludedAngle` and `MaxIncludedAngle` access, so the limits
    ''' follow the current pitch rather than the pitch at construction.
    ''' </summary>
    Private ReadOnly _turret As ITurret

    Public Sub New(ByVal armConfigurations As IArmConfigurations, ByVal turret As ITurret)
        _armConfigurations = armConfigurations
        _turret = turret
    End Sub


    Public ReadOnly Property Alp1 As VerticalPoint
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

    Public ReadOnly Property Alp2 As VerticalPoint
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

    Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
        Get
            Return _armConfigurations.StubLength
        End Get
    End Property

    Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
        Get
            Return New VerticalPoint(_armConfigurations.MonoBoomBendX, _armConfigurations.MonoBoomBendY)
        End Get
    End Property

    Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
        Get
            Return New CoG(_armConfigurations.ConsolidatedStubBoomMass, _armConfigurations.ConsolidatedStubBoomCoGx, _armConfigurations.ConsolidatedStubBoomCoGy, 0)
        End Get
    End Property

    Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
        Get
            ' Base-relative limit plus current pitch. For example, a configured minimum of 10 with
            ' a pitch of 2 yields 12.
            Return _armConfigurations.StubBoomMinAngleRelativeToBase + _turret.Pitch
        End Get
    End Property

    Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
        Get
            Return _armConfigurations.StubBoomMaxAngleRelativeToBase + _turret.Pitch
        End Get
    End Property

    Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
        Get
            Return New VerticalPoint(0, 0)
        End Get
    End Property

End Class
End Namespace

Namespace TeldeVio.Protection.Height
''' <summary>
''' Picks heights by travel mode. `IsRoad` is tested first, then `IsLowRail`, and any other state
''' falls back to the rail values.
''' </summary>
Public Class Heights
    Implements IHeights

    Private ReadOnly _heightDataAccessData As IHeightDataAccess
    Private ReadOnly _systemState As SystemState.ISystemState.IRead

    Public Sub New(ByVal systemstate As SystemState.ISystemState.IRead, ByVal heightDataAccessData As IHeightDataAccess)
        _systemState = systemstate
        _heightDataAccessData = heightDataAccessData
    End Sub

    Public Function GetBaseCoGy() As Double Implements IHeights.GetBaseCoGy
        If _systemState.IsRoad Then
            Return _heightDataAccessData.RoadBaseCoGy
        ElseIf _systemState.IsLowRail Then
            ' The low-rail base centre of gravity is the road value shifted by how far the
            ' low-rail stub pin sits from the road stub pin. For example, a road CoG of 1200, a
            ' low-rail pin of 900 and a road pin of 800 give 1300.
            Return _heightDataAccessData.RoadBaseCoGy + _heightDataAccessData.LowRailStubPinToOrigin - _heightDataAccessData.RoadStubPinYToOrigin
        Else
            Return _heightDataAccessData.RailBaseCoGy
        End If
    End Function

    Public Function GetStubPinHeight() As Double Implements IHeights.GetStubPinHeight
        If _systemState.IsRoad Then
            ' A lowered stabiliser leg changes the pin height only in road mode; low-rail and rail
            ' ignore it.
            If _systemState.OneStabiliserLegDown Then
                Return _heightDataAccessData.StabiliserRoadStubPinYToOrigin
            End If
            Return _heightDataAccessData.RoadStubPinYToOrigin
        ElseIf _systemState.IsLowRail Then
            Return _heightDataAccessData.LowRailStubPinToOrigin
        End If
        Return _heightDataAccessData.RailStubPinYToOrigin
    End Function

End Class
End Namespace

 
Namespace TeldeVio.Protection.BackStability
''' <summary>
''' Back-stability check driven by arm height, stub angle, lift-ram load, slew and cant. Thresholds
''' arrive per call as an `AngleBackStabilityStruct`, and this class holds no state of its own.
''' </summary>
Public Class AngleBackStability

    Private ReadOnly _verticalArm As Arm.IVertical.ITest
    Private ReadOnly _boomAngles As Sensors.BoomAngles.IBoomAngleCurrent
    Private ReadOnly _liftRam As LiftRam.ILiftRam
    Private ReadOnly _slewAngles As Sensors.Slew.ISlewAngles
    Private ReadOnly _cantGradAngles As Sensors.CantGrad.ICantGradAnglesValue


    Public Sub New(ByVal verticalArm As Arm.IVertical.ITest, ByVal boomAngles As Sensors.BoomAngles.IBoomAngleCurrent, ByVal liftRam As LiftRam.ILiftRam, ByVal slewAngles As Sensors.Slew.ISlewAngles, ByVal cantGradAngles As Sensors.CantGrad.ICantGradAnglesValue)
        _verticalArm = verticalArm
        _boomAngles = boomAngles
        _liftRam = liftRam
        _slewAngles = slewAngles
        _cantGradAngles = cantGradAngles
    End Sub

    ''' <summary>
    ''' Returns `Stable` unless the end of the last boom is above the exclusion zone (its Y divided
    ''' by 1000). In that case the load-adjusted stub angle is tested twice: once at the slew angle
    ''' with the measured cant, and once at the mirrored angle (360 minus slew) with the cant
    ''' negated. When both tests fail, the mirrored result is applied last and wins.
    ''' </summary>
    Default Public ReadOnly Property StabilityState(ByVal dataAccess As IBackStabilityDataAccess.AngleBackStabilityStruct) As EStablityState
        Get
            Dim result As EStablityState = EStablityState.Stable

            If _verticalArm.EndLastBoomToSlewCentreCurrent.Y / 1000 > dataAccess.ExclusionZone Then
                ' `stubChk` starts from boom angle index 0 and is then reduced by a load-dependent
                ' margin.
                Dim stubChk As Double = _boomAngles(0)

                ' The nested test assumes `LoadLimit2` is at least `LoadLimit1`. With limits of 5
                ' and 10, a load of 3 takes no margin, 7 takes `StubMargin1`, and 12 takes
                ' `StubMargin2`.
                If _liftRam.LoadMass >= dataAccess.LoadLimit1 Then
                    If _liftRam.LoadMass >= dataAccess.LoadLimit2 Then
                        stubChk -= dataAccess.StubMargin2
                    Else
                        stubChk -= dataAccess.StubMargin1
                    End If
                End If

                ' `CInt` rounds to the nearest integer, with halves going to the even value (10.5
                ' becomes 10, 11.5 becomes 12). Both window bounds are inclusive.
                If CInt(_slewAngles.FilteredCalibratedAngle) >= dataAccess.SlewMinus And CInt(_slewAngles.FilteredCalibratedAngle) <= dataAccess.SlewPlus Then
                    If Not IsStable(stubChk, _cantGradAngles(Protection.SystemTypes.ECantGradType.Cant), dataAccess) Then
                        ' The window is split at its midpoint. With `SlewMinus` 30 and `SlewPlus`
                        ' 150 the midpoint is 90, so an angle of 60 cuts right slew and 120 cuts
                        ' left slew.
                        If CInt(_slewAngles.FilteredCalibratedAngle) < (dataAccess.SlewPlus - dataAccess.SlewMinus) / 2 + dataAccess.SlewMinus Then
                            result = EStablityState.CutRightSlew
                        Else
                            result = EStablityState.CutLeftSlew
                        End If
                    End If
                End If
                ' The mirrored angle covers the other side of the machine; for example, a slew of
                ' 300 maps to 60. The cant sign and the cut directions are swapped here to match.
                Dim slewAngle As Integer = 360 - CInt(_slewAngles.FilteredCalibratedAngle)

                If slewAngle >= dataAccess.SlewMinus And slewAngle <= dataAccess.SlewPlus Then
                    If Not IsStable(stubChk, -_cantGradAngles(Protection.SystemTypes.ECantGradType.Cant), dataAccess) Then
                        If slewAngle < (dataAccess.SlewPlus - dataAccess.SlewMinus) / 2 + dataAccess.SlewMinus Then
                            result = EStablityState.CutLeftSlew
                        Else
                            result = EStablityState.CutRightSlew
                        End If
                    End If
                End If
            End If
            Return result
        End Get
    End Property


    ''' <summary>
    ''' Returns `Nothing` when the hook is below the exclusion zone or the folded slew angle is
    ''' outside the window. Unlike `StabilityState`, it uses the `hookHeight` argument and an
    ''' inclusive `&gt;=` test.
    ''' </summary>
    Public ReadOnly Property MaxStubAngle(ByVal hookHeight As Double, ByVal dataAccess As IBackStabilityDataAccess.AngleBackStabilityStruct) As Double?
        Get
            Dim result As Double?

            result = Nothing

            Dim slewAngle As Integer
            Dim cant As Double


            ' Angles of 180 or more are folded to 360 minus the angle, with the cant negated. The
            ' cant is rounded to one decimal place before banding.
            If _slewAngles.FilteredCalibratedAngle < 180 Then
                slewAngle = CInt(_slewAngles.FilteredCalibratedAngle)
                cant = System.Math.Round(_cantGradAngles(Protection.SystemTypes.ECantGradType.Cant), 1)
            Else
                slewAngle = 360 - CInt(_slewAngles.FilteredCalibratedAngle)
                cant = -System.Math.Round(_cantGradAngles(Protection.SystemTypes.ECantGradType.Cant), 1)
            End If

            If hookHeight / 1000 >= dataAccess.ExclusionZone Then

                If slewAngle >= dataAccess.SlewMinus And slewAngle <= dataAccess.SlewPlus Then

                    ' The bands are tested from the highest cant downward, so they only all work
                    ' if `UpCant2` ≥ `UpCant1` ≥ 0 and `DownCant2` ≥ `DownCant1` ≥ 0. With up
                    ' limits of 2 and 4 and down limits of 2 and 4, a cant of 3 gives `Limit2`, -3
                    ' gives `Limit5`, and -5 gives `Limit6`.
                    If cant >= dataAccess.UpCant2 Then
                        result = dataAccess.Limit1
                    ElseIf cant >= dataAccess.UpCant1 Then
                        result = dataAccess.Limit2
                    ElseIf cant >= 0 Then
                        result = dataAccess.Limit3
                    ElseIf cant >= -dataAccess.DownCant1 Then
                        result = dataAccess.Limit4
                    ElseIf cant >= -dataAccess.DownCant2 Then
                        result = dataAccess.Limit5
                    Else
                        result = dataAccess.Limit6
                    End If
                End If
            End If
            Return result
        End Get
    End Property


    ''' <summary>
    ''' Uses the same cant ladder as `MaxStubAngle`, but without rounding. The stub is stable only
    ''' when `stubChk` is strictly below the band's limit, so equality counts as unstable.
    ''' </summary>
    Private Function IsStable(ByVal stubChk As Double, ByVal fCant As Double, ByVal dataAccess As IBackStabilityDataAccess.AngleBackStabilityStruct) As Boolean
        Dim stability As Double

        If fCant >= dataAccess.UpCant2 Then
            stability = dataAccess.Limit1
        ElseIf fCant >= dataAccess.UpCant1 Then
            stability = dataAccess.Limit2
        ElseIf fCant >= 0 Then
            stability = dataAccess.Limit3
        ElseIf fCant >= -dataAccess.DownCant1 Then
            stability = dataAccess.Limit4
        ElseIf fCant >= -dataAccess.DownCant2 Then
            stability = dataAccess.Limit5
        Else
            stability = dataAccess.Limit6
        End If

        Return stubChk < stability
    End Function
End Class

''' <summary>
''' Looks up the threshold set for the given counterweight and axle-lock state on every call, then
''' delegates to one shared `AngleBackStability`.
''' </summary>
Public Class BackStabilities
    Implements IBackStabilityExecute
    Private ReadOnly _dataAccess As Protection.BackStability.IBackStabilityDataAccess
    Private ReadOnly _angleBackStability As AngleBackStability

    Public Sub New(ByVal dataAccess As Protection.BackStability.IBackStabilityDataAccess, ByVal verticalArm As Arm.IVertical.ITest, ByVal boomAngles As Sensors.BoomAngles.IBoomAngleCurrent, ByVal liftRam As LiftRam.ILiftRam, ByVal slewAngles As Sensors.Slew.ISlewAngles, ByVal cantGradAngles As Sensors.CantGrad.ICantGradAnglesValue)
        _dataAccess = dataAccess
        _angleBackStability = New AngleBackStability(verticalArm, boomAngles, liftRam, slewAngles, cantGradAngles)
    End Sub

    ''' <summary>
    ''' `ForeMLimit` reads the same threshold set but is not part of `IBackStabilityExecute`.
    ''' </summary>
    Public ReadOnly Property ForeMLimit(ByVal cwtState As SharedSystemTypes.ECwtState, ByVal lockState As SharedSystemTypes.EnumAxleLockState) As Integer
        Get
            Return _dataAccess.BackStabilities(cwtState, lockState).ForeMLimit
        End Get
    End Property

    Public ReadOnly Property StabilityState(ByVal cwtState As SharedSystemTypes.ECwtState, ByVal lockState As SharedSystemTypes.EnumAxleLockState) As EStablityState Implements IBackStabilityExecute.StabilityState
        Get
            Return _angleBackStability.StabilityState(_dataAccess.BackStabilities(cwtState, lockState))
        End Get
    End Property


    Public ReadOnly Property MaxStubAngle(ByVal cwtState As SharedSystemTypes.ECwtState, ByVal lockState As SharedSystemTypes.EnumAxleLockState, ByVal hookHeight As Double) As Double? Implements IBackStabilityExecute.MaxStubAngle
        Get
            Return _angleBackStability.MaxStubAngle(hookHeight, _dataAccess.BackStabilities(cwtState, lockState))

        End Get
    End Property
End Class


End Namespace
