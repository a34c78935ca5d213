' Produces the rated lifting capacity for the current machine state in a fixed pipeline run by
' Calculate. The pipeline interpolates tip calibrations for stabiliser, road or rail duty and
' reduces them by hook radius through Reducer. It then chooses a one-wheel or two-wheel tip and a
' duty percentage, derates by that percentage, and finally clamps the result with attachment,
' error, margin and hydraulic limits taken from the duties-and-capacities data. The steps share
' private fields, so their order matters, and each Calculate resets them first. CalculateCurrent
' stores the result, which GetWarnings, SetLowRatedCapacity and MaxCapacityResult read and write.
Imports Support.SharedSystemTypes
Namespace MachineModel.Protection.MaxCapacity
Public Class MaxCapacity
    Implements IMaxCapacity

#Region "Fields"

    ''' <summary>
    ''' Holds the last stored result. Only CalculateCurrent and the property setter write it; a
    ''' direct Calculate call does not.
    ''' </summary>
    Private _capacityResult As IMaxCapacity.CapacityResult
    Private ReadOnly _warnings As List(Of Support.ErrorReport) = New List(Of Support.ErrorReport)()


#Region "Inputs"

    ''' <summary>
    ''' Three entries (cant, grade, slew) refilled on every Calculate. The same array instance is
    ''' handed to the interpolator each time.
    ''' </summary>
    Private ReadOnly _indexes(2) As Double
    ReadOnly _turret As Support.Protection.Turret.ITurret
    ReadOnly _slew As Support.Sensors.Slew.ISlewAngles
    ReadOnly _extensions As Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue
    ReadOnly _dutiesAndCaps As StaticDataInterfaces.IDutiesAndCaps
    ReadOnly _reducer As Reducer
    ReadOnly _systemState As Interfaces.Protection.SystemState.ISystemState.IRead
    ReadOnly _hookPoint As Support.Protection.Arm.IHookPoint

#End Region

    Private _swivelBoomSwitchOn As Boolean
    ''' <summary>
    ''' Set to 1 when the one-wheel (1W) or two-wheel (2W) interpolation reports a hydraulic limit.
    ''' Cleared only by ClearResults.
    ''' </summary>
    Private _pLtd1W As Integer
    Private _pLtd2W As Integer
    ReadOnly _tipping As ITippingInterpolator
    ReadOnly _calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead
    ''' <summary>
    ''' 4 marks a one-wheel tip and 8 a two-wheel tip. 12 appears when both were interpolated on
    ''' locked rail, before DetermineRatedDuty or DetermineHydraulicPressureDuty reduces it to a
    ''' single choice.
    ''' </summary>
    Private _tipType As Integer

    Private _oneWheelMaxCapacity As Double
    Private _twoWheelMaxCapacity As Double
    Private _selectedMaxCapacity As Double
    ''' <summary>
    ''' Reset by ClearResults, and rewritten by ApplyDerating, on every Calculate, so these initial
    ''' values only show before the first run.
    ''' </summary>
    Private _ratedCapacity As Double = 1400.0
    Private _dutyPerCent As Integer = 66
    Private _pressLtd As Integer = 0
    Private _margApplied As Integer = 0
#End Region


#Region "Constuctor and destructor"

    Public Sub New(ByVal tipping As ITippingInterpolator,
                   ByVal calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead,
                   ByVal turret As Support.Protection.Turret.ITurret,
                   ByVal slew As Support.Sensors.Slew.ISlewAngles,
                   ByVal extensions As Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue,
                   ByVal dutiesAndCaps As StaticDataInterfaces.IDutiesAndCaps,
                   ByVal hookPoint As Support.Protection.Arm.IHookPoint,
                   ByVal systemState As Interfaces.Protection.SystemState.ISystemState.IRead)

        _tipping = tipping
        _calculatedCoGs = calculatedCoGs
        _turret = turret
        _slew = slew
        _extensions = extensions
        _dutiesAndCaps = dutiesAndCaps
        _hookPoint = hookPoint
        ' Shares the same duties-and-capacities source for its radius reducer parameters.
        _reducer = New Reducer(_dutiesAndCaps)
        _systemState = systemState
    End Sub

#End Region

    ''' <summary>
    ''' Clears and refills the same list instance each call, so a list returned earlier changes too.
    ''' </summary>
    Public Function GetWarnings() As List(Of Support.ErrorReport) Implements IMaxCapacity.GetWarnings
        _warnings.Clear()
        Check_I2_500kg_margin_applied()
        Return _warnings
    End Function
    Private Sub GetWarning(condition As Boolean, errorString As String, importance As UInteger)
        If (condition) Then _warnings.Add(New Support.ErrorReport(importance, errorString))
    End Sub


    Private Sub Check_I2_500kg_margin_applied()
        ' Reads the stored result, so it reflects the last CalculateCurrent or setter call, not a
        ' bare Calculate.
        GetWarning((_capacityResult.MargApplied = 1), "dsI2", 3)
    End Sub


    Public Property MaxCapacityResult As IMaxCapacity.CapacityResult Implements IMaxCapacity.MaxCapacityResult
        Get
            Return _capacityResult
        End Get
        Set(ByVal value As IMaxCapacity.CapacityResult)
            _capacityResult = value
        End Set
    End Property

    Public Sub CalculateCurrent(ByVal isRadiusInterpolationMethod As Boolean,
                                ByVal axleLockState As EnumAxleLockState,
                                ByVal hookToSlewCentre As Double,
                                ByVal swivelBoomSwitchOn As Boolean) Implements IMaxCapacity.CalculateCurrent

        _swivelBoomSwitchOn = swivelBoomSwitchOn

        _capacityResult = Calculate(isRadiusInterpolationMethod,
                                    axleLockState,
                                    hookToSlewCentre,
                                    _swivelBoomSwitchOn)

    End Sub
    ''' <summary>
    ''' Also updates TipType and SelectedMaxCapacity as side effects, even when the result is not
    ''' stored.
    ''' </summary>
    Public Function Calculate(ByVal isRadiusInterpolationMethod As Boolean,
                              ByVal axleLockState As EnumAxleLockState,
                              ByVal hookToSlewCentre As Double,
                              ByVal swivelBoomSwitchOn As Boolean) As IMaxCapacity.CapacityResult Implements IMaxCapacity.Calculate

        _axleLockState = axleLockState
        _hookToSlewCentre = hookToSlewCentre
        _swivelBoomSwitchOn = swivelBoomSwitchOn

        ' Must come first: interpolation ORs or adds into _tipType, and the pressure flags are
        ' only ever set to 1, never cleared, later in the pipeline.
        ClearResults()

        InterpolateTipCalibrations(_tipping, GetInterpolatorIndexes(), isRadiusInterpolationMethod, _calculatedCoGs)

        ' Relies on the _tipType bits from interpolation and may reduce 12 to 4 or 8.
        DetermineRatedDuty()

        ' Runs after DetermineRatedDuty so that a hydraulic limit overrides the duty and the tip
        ' choice.
        DetermineHydraulicPressureDuty()

        ' Needs the final _tipType to pick the one- or two-wheel capacity.
        AssignSelectedMaxCap()

        ' Scales the duty already chosen, so it must follow the duty and pressure steps.
        DerateForTandemLift()

        ApplyDerating()

        ' The caps only ever lower _ratedCapacity, except the 99999 case and the margin step
        ' inside.
        ApplyMaxCapFactors()

        Dim result As IMaxCapacity.CapacityResult

        result.Capacity = _ratedCapacity
        result.PressureLimited = _pressLtd
        result.SelectedDuty = _dutyPerCent
        result.MargApplied = _margApplied

        Return result
    End Function


    Private _axleLockState As EnumAxleLockState
    Private _hookToSlewCentre As Double
    ''' <summary>
    ''' Clamps only the stored result's capacity to 700, the same ceiling used when an error is
    ''' detected. The other result fields stay as they were.
    ''' </summary>
    Public Sub SetLowRatedCapacity() Implements IMaxCapacity.SetLowRatedCapacity
        Dim result As IMaxCapacity.CapacityResult = _capacityResult
        If result.Capacity > 700.0 Then result.Capacity = 700.0
        _capacityResult = result
    End Sub

#Region "Public outputs"
    Public ReadOnly Property TipType As Integer Implements IMaxCapacity.TipType
        Get
            Return _tipType
        End Get
    End Property

    Public ReadOnly Property SelectedMaxCapacity As Double Implements IMaxCapacity.SelectedMaxCapacity
        Get
            Return _selectedMaxCapacity
        End Get
    End Property
#End Region

    Private Sub ClearResults()
        _selectedMaxCapacity = 0.0
        _oneWheelMaxCapacity = 0.0
        _twoWheelMaxCapacity = 0.0
        _tipType = 0
        _ratedCapacity = 0.0
        _pLtd1W = 0
        _pLtd2W = 0
        _pressLtd = 0
        _margApplied = 0
    End Sub
    Private Function GetInterpolatorIndexes() As Double()
        _indexes(0) = _turret.CantAngle
        _indexes(1) = _turret.GradAngle
        _indexes(2) = _slew.FilteredCalibratedAngle
        Return _indexes
    End Function

    Private Sub InterpolateTipCalibrations(ByVal tipping As ITippingInterpolator, ByVal indexes() As Double, ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead)
        ' Stabiliser duty is checked first, so it wins even when IsRoad is also set.
        If (_systemState.StabiliserDuty) Then
            InterpolateStabiliserTipCalibrations(tipping, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        ElseIf (_systemState.IsRoad) Then
            InterpolateRoadTipCalibrations(tipping, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        Else
            InterpolateRailTipCalibrations(tipping, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        End If
    End Sub

    Private Sub InterpolateRailTipCalibrations(ByVal tipping As ITippingInterpolator, ByVal indexes() As Double, ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead)

        ' The one-wheel tip is always interpolated on rail; the two-wheel tip only with axles
        ' locked.
        Dim result As ITippingInterpolator.InterpolatePairResult = tipping.InterpolateOneWheelRail(_systemState.AltData, _axleLockState, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        _oneWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(result.Capacity, _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
        ' From the cleared value 0 this gives 4, and with the later Or 8 it gives 12.
        _tipType = _tipType Or 4

        If result.IsHydraulicallyLimited Then
            _pLtd1W = 1
        End If

        If (_axleLockState = EnumAxleLockState.AXLE_LOCKED) Then

            result = tipping.InterpolateTwoWheelRail(_systemState.AltData, indexes, isRadiusInterpolationMethod, calculatedCoGs)
            _twoWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(result.Capacity, _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
            _tipType = _tipType Or 8
            If result.IsHydraulicallyLimited Then
                _pLtd2W = 1
            End If
        End If
    End Sub

    Private Sub InterpolateRoadTipCalibrations(ByVal tipping As ITippingInterpolator, ByVal indexes() As Double, ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead)
        Dim result As ITippingInterpolator.InterpolatePairResult = tipping.InterpolateOneWheelRoad(_systemState.AltData, _axleLockState, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        _oneWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(result.Capacity, _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
        ' After ClearResults this yields 4, the same as the Or used on rail.
        _tipType += 4
        If result.IsHydraulicallyLimited Then
            _pLtd1W = 1
        End If
    End Sub

    Private Sub InterpolateStabiliserTipCalibrations(ByVal tipping As ITippingInterpolator, ByVal indexes() As Double, ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead)
        Dim result As ITippingInterpolator.InterpolatePairResult = tipping.InterpolateStabilisers(_systemState.AltData, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        _oneWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(result.Capacity, _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
        _tipType += 4
        If result.IsHydraulicallyLimited Then
            _pLtd1W = 1
        End If
    End Sub


    ''' <summary>
    ''' Road duty is the default. Stabiliser duty returns early, and road duty keeps the default.
    ''' </summary>
    Private Sub DetermineRatedDuty()
        _dutyPerCent = _dutiesAndCaps.DutyPercentRoad
        If _systemState.StabiliserDuty Then
            _dutyPerCent = _dutiesAndCaps.DutyPerCentStabiliser
            Return
        End If
        If Not _systemState.IsRoad Then
            If _systemState.IsLondonUnderground Then
                _dutyPerCent = _dutiesAndCaps.DutyPercentRailLondonUnderground
                ' London Underground duty always uses the one-wheel tip.
                If _tipType = 12 Then
                    _tipType = 4
                End If
            Else
                ' Unlocked axles produce only a one-wheel tip (_tipType 4), so the duty depends
                ' only on low rail.
                If (_axleLockState <> EnumAxleLockState.AXLE_LOCKED) Then
                    If _systemState.IsLowRail Then
                        _dutyPerCent = _dutiesAndCaps.DutyPercentLowRailUnlockedAxles
                        Return
                    End If
                    _dutyPerCent = _dutiesAndCaps.DutyPercentRailUnlockedAxle
                Else
                    ' Must run before AssignRailDuty, which needs _tipType already reduced to 4 or
                    ' 8.
                    OneRailDetermineLowerCapacityOfOneOrTwoWheel()
                    AssignRailDuty()
                End If
            End If
        End If
    End Sub

    Private Sub DetermineHydraulicPressureDuty()

        ' Only the one-wheel limit marks the result as pressure limited here. Later,
        ' ApplyDualHydraulicLiftCylinderCap can also set it.
        If _pLtd1W <> 0 Then
            _pressLtd = 1
        End If

        ' The one-wheel limit takes priority. A two-wheel limit only matters on rail outside
        ' London Underground, and both force the one-wheel tip.
        If (_pLtd1W = 1) Then
            _dutyPerCent = _dutiesAndCaps.DutyPercentInHydraulicLimit
            _tipType = 4
        ElseIf (_pLtd2W = 1) AndAlso Not (_systemState.IsRoad) And Not (_systemState.IsLondonUnderground) Then
            _dutyPerCent = _dutiesAndCaps.DutyPercentRailLockedAxleOneWheelTip
            _tipType = 4
        End If
    End Sub

    Private Sub ApplyDerating()
        ' Example: a selected capacity of 2000 at a 75 percent duty removes 500, leaving 1500.
        Dim chg As Double = (_selectedMaxCapacity * (100 - _dutyPerCent)) / 100.0
        _ratedCapacity = _selectedMaxCapacity - chg
    End Sub

    Private Sub ApplyMaxCapFactors()
        AppliedLowRatedErrorCapacity()

        ApplyOffsetOrSwingBoomCap()

        ApplyZBoomCap()

        If _hookPoint.HookPoint = EnumHookOn.TELESCOPIC_JIB Then
            ApplyJibExtensionCap()
        ElseIf _hookPoint.HookPoint = EnumHookOn.QUICK_HIT Then
            ApplyQuickHitchCap()
        ElseIf _hookPoint.HookPoint = EnumHookOn.ALP1 Then
            ApplyAuxLiftPoint1Cap()
        ElseIf _hookPoint.HookPoint = EnumHookOn.ALP2 Then
            ApplyAuxLiftPoint2Cap()
        Else
            ApplyBucketLiftPointCap()
        End If

        ApplyDipperExtensionCap()

        ' Runs after the attachment caps, so it overrides them. The margin and dual-hydraulic
        ' steps below still apply.
        If _selectedMaxCapacity >= 99999.0 Then
            _ratedCapacity = 99950.0
        End If

        ApplyRatedMarginCap()
        ApplyDualHydraulicLiftCylinderCap()
    End Sub


    ''' <summary>
    ''' _dutyPerCent is an Integer, so the scaled value is rounded back to a whole percent. For
    ''' example, 75 × 90/100 = 67.5 becomes 68. The COP0008 tandem case sets 100, which removes
    ''' derating.
    ''' </summary>
    Private Sub DerateForTandemLift()
        If (_systemState.InTandemLift) Then
            If (_systemState.IsCop0008Tandem) Then
                _dutyPerCent = 100
            ElseIf (_systemState.IsTandemPaired) Then
                _dutyPerCent *= _dutiesAndCaps.DutyPerCentPairedTandem / 100.0
            Else
                _dutyPerCent *= _dutiesAndCaps.DutyPerCentUnPairedTandem / 100.0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Any _tipType other than 4 or 8 falls back to the one-wheel capacity and is normalised to 4.
    ''' </summary>
    Private Sub AssignSelectedMaxCap()

        If (_tipType = 4) Then
            _selectedMaxCapacity = _oneWheelMaxCapacity
        ElseIf (_tipType = 8) Then
            _selectedMaxCapacity = _twoWheelMaxCapacity
        Else
            _tipType = 4
            _selectedMaxCapacity = _oneWheelMaxCapacity
        End If
    End Sub

    ''' <summary>
    ''' Compares the capacities after each one's own rail duty and keeps the lower. Example:
    ''' one-wheel 3000 at 75 gives 2250, and two-wheel 4000 at 50 gives 2000. Since 2250 is not
    ''' below 2000, the two-wheel tip (8) is chosen. A two-wheel capacity within 0.01 of zero forces
    ''' the one-wheel tip.
    ''' </summary>
    Private Sub OneRailDetermineLowerCapacityOfOneOrTwoWheel()
        If (_tipType = 12) Then
            Dim dwx1166 As Double
            Dim dwx1170 As Double
            If (_systemState.IsLowRail) Then
                dwx1166 = _oneWheelMaxCapacity - (_oneWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentLowRailLockedAxles)) / 100.0
                dwx1170 = _twoWheelMaxCapacity - (_twoWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentLowRailLockedTwoWheelTip)) / 100.0
            Else
                dwx1166 = _oneWheelMaxCapacity - (_oneWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentRailLockedAxleOneWheelTip)) / 100.0
                dwx1170 = _twoWheelMaxCapacity - (_twoWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentRailLockedAxleTwoWheelTip)) / 100.0
            End If

            If dwx1166 < dwx1170 Or Math.Abs(dwx1170 - 0.0) < 0.01 Then
                _tipType = 4
            Else
                _tipType = 8
            End If
        End If
    End Sub

    Private Sub AssignRailDuty()
        If (_tipType = 4) Then
            If (_systemState.IsLowRail) Then
                _dutyPerCent = _dutiesAndCaps.DutyPercentLowRailLockedAxles
            Else
                _dutyPerCent = _dutiesAndCaps.DutyPercentRailLockedAxleOneWheelTip
            End If
        Else
            If (_tipType = 8) Then
                If (_systemState.IsLowRail) Then
                    _dutyPerCent = _dutiesAndCaps.DutyPercentLowRailLockedTwoWheelTip
                Else
                    _dutyPerCent = _dutiesAndCaps.DutyPercentRailLockedAxleTwoWheelTip
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs last, after the margin step. When it lowers the capacity it marks the result pressure
    ''' limited and clears the margin flag, since the hydraulic limit now governs.
    ''' </summary>
    Private Sub ApplyDualHydraulicLiftCylinderCap()
        Dim maxLoad As Double
        If (_dutiesAndCaps.DualHydraulicLimitEnabled = 1) Then
            If (_systemState.InTandemLift) Then
                ' The hydraulic maximum is scaled by the same tandem percentages that
                ' DerateForTandemLift uses.
                If (_systemState.IsTandemPaired) Then
                    maxLoad = _systemState.HydLoadMax * _dutiesAndCaps.DutyPerCentPairedTandem / 100.0
                Else
                    maxLoad = _systemState.HydLoadMax * _dutiesAndCaps.DutyPerCentUnPairedTandem / 100.0
                End If
            Else
                maxLoad = _systemState.HydLoadMax
            End If
            If (_ratedCapacity > maxLoad) Then
                _ratedCapacity = maxLoad
                _pressLtd = 1
                _margApplied = 0
            End If
        End If
    End Sub

    Private Sub ApplyRatedMarginCap()
        ' Cleared even when the feature is disabled, so the flag only shows this run's margin.
        _margApplied = 0
        If (_dutiesAndCaps.Enable500KgsMinCapacityReduction = 1) Then
            ' The margin is measured against the selected (underated) capacity, so earlier caps
            ' that lowered the rated value widen it.
            Dim margin As Double = _selectedMaxCapacity - _ratedCapacity

            ' The 500 minimum applies only on rail, outside London Underground and stabiliser
            ' duty, and without a one-wheel hydraulic limit. Example: selected 1800 and rated 1500
            ' give a margin of 300, raised to 500, so the rated capacity becomes 1300.
            If Not _systemState.IsRoad And _pLtd1W = 0 And Not _systemState.IsLondonUnderground And Not _systemState.StabiliserDuty Then
                If (margin < 500.0) Then
                    margin = 500.0
                    _margApplied = 1
                End If
            End If

            _ratedCapacity = _selectedMaxCapacity - margin
            ' A selected capacity under 500 would go negative, so it is floored at zero.
            If (_ratedCapacity < 0.0) Then
                _ratedCapacity = 0.0
            End If
        End If
    End Sub

    Private Sub ApplyDipperExtensionCap()
        If IsExtendedDipperMaxCapacityApplicable() Then
            ' A reading of exactly 20.0 counts as extended. The two checks are exclusive, so
            ' exactly one cap applies.
            If (_extensions.FilteredAndCalibratedValue(EAnalogInputChannels.DIPPER_EXTENSION) >= 20.0) Then
                If _ratedCapacity > _dutiesAndCaps.ExtendedDipperMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.ExtendedDipperMaxCapacity
                End If
            End If
            If _extensions.FilteredAndCalibratedValue(EAnalogInputChannels.DIPPER_EXTENSION) < 20.0 Then
                If _ratedCapacity > _dutiesAndCaps.RetractedDipperMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.RetractedDipperMaxCapacity
                End If
            End If
        End If
    End Sub

    Private Function IsExtendedDipperMaxCapacityApplicable() As Boolean
        ' All four conditions must hold. An alternative dipper fitted disables these dipper caps.
        Return _
                Not _systemState.AltDipperFitted AndAlso
                (_dutiesAndCaps.ExtensionOpt = EExtensionOpt.PIECES_DIPPER_EXTENSION) AndAlso
                _extensions.IsAllocated(EAnalogInputChannels.DIPPER_EXTENSION) AndAlso
                (_dutiesAndCaps.ApplyExtendedDipperMaxCapacity = 1)
    End Function

    Private Sub ApplyBucketLiftPointCap()
        If _dutiesAndCaps.RatedMaximumCapacityEnabled = 1 Then
            If _ratedCapacity > _dutiesAndCaps.RatedMaximumCapacity Then
                _ratedCapacity = _dutiesAndCaps.RatedMaximumCapacity
            End If
        End If
    End Sub
    Private Sub ApplyAuxLiftPoint2Cap()
        ' When the alternative dipper option is active, only its own ALP2 cap is considered, even
        ' if that cap is disabled. The standard ALP2 cap is then skipped.
        If (_dutiesAndCaps.SpecialSensorOpt = ESpecialSensorOpt.ALTERNATIVE_DIPPER_OPT) And _systemState.AltDipperFitted Then
            If (_dutiesAndCaps.ApplyAltDipperAlp2RatedMaxCapacity = 1) AndAlso (_ratedCapacity > _dutiesAndCaps.AltDipperAlp2RatedMaxCapacity) Then
                _ratedCapacity = _dutiesAndCaps.AltDipperAlp2RatedMaxCapacity
            End If
        ElseIf (_dutiesAndCaps.ApplyAlp2RatedMaxCapacity = 1) AndAlso (_ratedCapacity > _dutiesAndCaps.Alp2RatedMaxCapacity) Then
            _ratedCapacity = _dutiesAndCaps.Alp2RatedMaxCapacity
        End If
    End Sub

    Private Sub ApplyAuxLiftPoint1Cap()
        ' Same precedence as ALP2: with the alternative dipper active, the standard ALP1 cap is
        ' never applied.
        If (_dutiesAndCaps.SpecialSensorOpt = ESpecialSensorOpt.ALTERNATIVE_DIPPER_OPT) And _systemState.AltDipperFitted Then
            If (_dutiesAndCaps.ApplyAltDipperAlp1RatedMaxCapacity = 1) AndAlso (_ratedCapacity > _dutiesAndCaps.AltDipperAlp1RatedMaxCapacity) Then
                _ratedCapacity = _dutiesAndCaps.AltDipperAlp1RatedMaxCapacity
            End If
        ElseIf (_dutiesAndCaps.ApplyAlp1RatedMaxCapacity = 1) AndAlso (_ratedCapacity > _dutiesAndCaps.Alp1RatedMaxCapacity) Then
            _ratedCapacity = _dutiesAndCaps.Alp1RatedMaxCapacity
        End If
    End Sub

    Private Sub ApplyQuickHitchCap()
        If (_dutiesAndCaps.ApplyQhRatedMaxCapacity = 1) AndAlso (_ratedCapacity > _dutiesAndCaps.QhRatedMaxCapacity) Then
            _ratedCapacity = _dutiesAndCaps.QhRatedMaxCapacity
        End If
    End Sub

    Private Sub ApplyJibExtensionCap()
        ' A telescopic jib is capped by its extension sensor; any other jib fitting uses the
        ' fixed-jib cap.
        If (_dutiesAndCaps.ExtensionOpt = EExtensionOpt.TELESCOPIC_JIB) Then
            ApplyJibMax()
            ApplyJibMin()
        Else
            ApplyFixedJib()
        End If
    End Sub

    Private Sub ApplyFixedJib()
        If (_dutiesAndCaps.ApplyFixedJibMaxCapacity = 1) AndAlso (_ratedCapacity > _dutiesAndCaps.FixedJibMaxCapacity) Then
            _ratedCapacity = _dutiesAndCaps.FixedJibMaxCapacity
        End If
    End Sub

    Private Sub ApplyJibMin()
        ' Without an allocated jib extension channel, neither jib-extension cap is applied.
        If (_extensions.IsAllocated(EAnalogInputChannels.JIB_EXT)) Then
            If ((_extensions.FilteredAndCalibratedValue(EAnalogInputChannels.JIB_EXT) < 20.0) AndAlso
                (_dutiesAndCaps.ApplyRetractedJibMaxCapacity = 1)) AndAlso
               (_ratedCapacity > _dutiesAndCaps.RetractedJibMax) Then
                _ratedCapacity = _dutiesAndCaps.RetractedJibMax
            End If
        End If
    End Sub

    Private Sub ApplyJibMax()
        If (_extensions.IsAllocated(EAnalogInputChannels.JIB_EXT)) Then
            If (_extensions.FilteredAndCalibratedValue(EAnalogInputChannels.JIB_EXT) >= 20.0) AndAlso
                (_dutiesAndCaps.ApplyExtendedJibMaxCapacity = 1) AndAlso
                (_ratedCapacity > _dutiesAndCaps.ExtendedJibMaxCapacity) Then
                _ratedCapacity = _dutiesAndCaps.ExtendedJibMaxCapacity
            End If
        End If
    End Sub

    Private Sub ApplyZBoomCap()
        ' Applies with an offset boom when the Z-boom position is NORMAL or INVALID. It uses the
        ' same limit as the swivel-boom switch.
        If (_dutiesAndCaps.OffsetBoom = EOffsetBoom.OFFSET_BOOM And
            (_systemState.ZBoomPosition = Interfaces.Protection.Arm.IZBoomMode.EzBoomPosition.NORMAL Or
             _systemState.ZBoomPosition = Interfaces.Protection.Arm.IZBoomMode.EzBoomPosition.INVALID) AndAlso
             (_ratedCapacity > _dutiesAndCaps.MaximumAllowableLoadForInputActive)) Then

            _ratedCapacity = _dutiesAndCaps.MaximumAllowableLoadForInputActive
        End If
    End Sub

    Private Sub ApplyOffsetOrSwingBoomCap()
        If (_swivelBoomSwitchOn And _
            (_ratedCapacity > _dutiesAndCaps.MaximumAllowableLoadForInputActive)) Then
            _ratedCapacity = _dutiesAndCaps.MaximumAllowableLoadForInputActive
        End If
    End Sub

    Private Sub AppliedLowRatedErrorCapacity()
        ' 700 is the same ceiling that SetLowRatedCapacity applies to a stored result.
        If _systemState.IsErrorDetected AndAlso _ratedCapacity > 700.0 Then
            _ratedCapacity = 700.0
        End If
    End Sub


End Class

''' <summary>
''' Lowers an interpolated capacity linearly as the hook radius falls short of a configured end
''' point, using separate road and rail parameters.
''' </summary>
Public Class Reducer
    ReadOnly _dutiesAndCaps As StaticDataInterfaces.IDutiesAndCaps

    Public Sub New(ByVal dutiesAndCaps As StaticDataInterfaces.IDutiesAndCaps)
        _dutiesAndCaps = dutiesAndCaps
    End Sub

    Public Function ReduceByPercentPerMetre(
        ByVal capacityToReduce As Double, ByVal hookToSlewCentre As Double,
        ByVal roadDuty As Boolean, ByVal axleLockState As EnumAxleLockState) As Double

        ' hookToSlewCentre is divided by 1000 before it is compared with the end points.
        Dim radiusM As Double = hookToSlewCentre / 1000.0

        If roadDuty Then
            capacityToReduce = RoadReducer(radiusM, capacityToReduce, axleLockState)
        Else
            capacityToReduce = RailReducer(radiusM, capacityToReduce, axleLockState)
        End If

        Return capacityToReduce
    End Function

    Private Function RoadReducer(radiusM As Double, capacityToReduce As Double, axleLockState As EnumAxleLockState) As Double
        Dim reduction As Double

        ' The separate unlocked parameters apply only when dual reducers are enabled and the axles
        ' are not locked. Example: end point 4, percentage 10 and a hook radius of 2500 give 100 −
        ' 1.5×10 = 85 percent of the capacity. At or beyond the end point, the capacity is
        ' unchanged.
        If _dutiesAndCaps.DualRoadUnlockLockReducerEnabled = 0 Or axleLockState = EnumAxleLockState.AXLE_LOCKED Then

            If (radiusM < _dutiesAndCaps.RoadReducerEndPoint) Then
                reduction = 100.0 - (_dutiesAndCaps.RoadReducerEndPoint - radiusM) * _dutiesAndCaps.RoadReducerPercentage
                capacityToReduce = (capacityToReduce * reduction) / 100.0
            End If
        ElseIf (radiusM < _dutiesAndCaps.UnlockedRoadReducerEndPoint) Then
            reduction = 100.0 - (_dutiesAndCaps.UnlockedRoadReducerEndPoint - radiusM) * _dutiesAndCaps.UnlockedRoadReducerPercentage
            capacityToReduce = (capacityToReduce * reduction) / 100.0
        End If
        Return capacityToReduce
    End Function

    Private Function RailReducer(radiusM As Double, capacityToReduce As Double, axleLockState As EnumAxleLockState) As Double
        Dim reduction As Double

        ' Same scheme as RoadReducer, using the rail end points and percentages.
        If _dutiesAndCaps.DualRailUnlockLockReducerEnabled = 0 Or axleLockState = EnumAxleLockState.AXLE_LOCKED Then

            If (radiusM < _dutiesAndCaps.RailReducerEndPoint) Then
                reduction = 100.0 - (_dutiesAndCaps.RailReducerEndPoint - radiusM) * _dutiesAndCaps.RailReducerPercentage
                capacityToReduce = (capacityToReduce * reduction) / 100.0
            End If
        ElseIf (radiusM < _dutiesAndCaps.UnlockedRailReducerEndPoint) Then
            reduction = 100.0 - (_dutiesAndCaps.UnlockedRailReducerEndPoint - radiusM) * _dutiesAndCaps.UnlockedRailReducerPercentage
            capacityToReduce = (capacityToReduce * reduction) / 100.0
        End If
        Return capacityToReduce
    End Function
End Class
End Namespace
