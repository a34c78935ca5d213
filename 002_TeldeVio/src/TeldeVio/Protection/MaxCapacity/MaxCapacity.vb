' Computes the rated lifting capacity for the machine's current angles, mode and attachment.
' Calculate looks up tipping capacities by cant, grade and slew angle and picks a one-wheel or
' two-wheel tip type. It then picks a duty percentage from the system state, derates the selected
' capacity by that duty, and lowers the result through a chain of error, boom, lift-point,
' extension, margin and hydraulic caps. The private steps pass results to each other through
' shared fields (_tipType, _selectedMaxCapacity, _dutyPerCent, _ratedCapacity and the limit
' flags), so they must run in the order Calculate calls them, starting with ClearResults.
' CalculateCurrent stores the result for MaxCapacityResult, while Calculate on its own only
' returns it.
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Protection.ZBoom
Imports TeldeVio.Protection.CoGs

Namespace TeldeVio.Protection.MaxCapacity
Public Class MaxCapacity
    Implements IMaxCapacity

    ''' <summary>
    ''' Holds the last result stored by CalculateCurrent or the property setter; a direct Calculate
    ''' call does not update it.
    ''' </summary>
    Private _capacityResult As IMaxCapacity.CapacityResult
    Private Readonly _turret As Turret.ITurret
    Private ReadOnly _slew As Sensors.Slew.ISlewAngles
    Private ReadOnly _extensions As Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue
    Private ReadOnly _dutiesAndCaps As IDutiesAndCaps
    Private ReadOnly _reducer As Reducer
    Private ReadOnly _systemState As Protection.SystemState.ISystemState.IRead
    Private ReadOnly _hookPoint As Protection.Arm.IHookPoint
    Private _swivelBoomSwitchOn As Boolean
    ''' <summary>
    ''' Set to 1 when the one-wheel, road or stabiliser lookup reports a hydraulic limit;
    ''' ClearResults puts it back to 0.
    ''' </summary>
    Private _pLtd1W As Integer
    ''' <summary>
    ''' Set to 1 when the two-wheel rail lookup reports a hydraulic limit.
    ''' </summary>
    Private _pLtd2W As Integer
    Private ReadOnly _tipping As ITippingInterpolator
    Private ReadOnly _calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead
    ''' <summary>
    ''' Holds bits TypesAndConstants.Tt1W (4) and Tt2W (8); 12 means both rail lookups ran, and
    ''' later steps bring it to 4 or 8.
    ''' </summary>
    Private _tipType As Integer
    Private _oneWheelMaxCapacity As Double
    Private _twoWheelMaxCapacity As Double
    Private _selectedMaxCapacity As Double
    ''' <summary>
    ''' These starting values never reach a result: ClearResults zeroes the rated capacity, and
    ''' DetermineRatedDuty always assigns the duty before anything reads it.
    ''' </summary>
    Private _ratedCapacity As Double = 1400
    Private _dutyPerCent As Integer = 66
    ''' <summary>
    ''' Both are 0/1 flags copied straight into the returned result.
    ''' </summary>
    Private _pressLtd As Integer = 0
    Private _margApplied As Integer = 0
    Private _axleLockState As EnumAxleLockState
    Private _hookToSlewCentre As Double

    Public Sub New(tipping As ITippingInterpolator, calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead, turret As Turret.ITurret, slew As Sensors.Slew.ISlewAngles, extensions As Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue, dutiesAndCaps As IDutiesAndCaps, hookPoint As Protection.Arm.IHookPoint, systemState As Protection.SystemState.ISystemState.IRead)
        _tipping = tipping
        _calculatedCoGs = calculatedCoGs
        _turret = turret
        _slew = slew
        _extensions = extensions
        _dutiesAndCaps = dutiesAndCaps
        _hookPoint = hookPoint
        _reducer = New Reducer(_dutiesAndCaps)
        _systemState = systemState
    End Sub

    Public Property MaxCapacityResult As IMaxCapacity.CapacityResult Implements IMaxCapacity.MaxCapacityResult
        Set(value As IMaxCapacity.CapacityResult)
            _capacityResult = value
        End Set
        Get
            Return _capacityResult
        End Get
    End Property

    Public Sub CalculateCurrent(ByVal isRadiusInterpolationMethod As Boolean, ByVal axleLockState As EnumAxleLockState, ByVal hookToSlewCentre As Double, ByVal swivelBoomSwitchOn As Boolean) Implements IMaxCapacity.CalculateCurrent
        _swivelBoomSwitchOn = swivelBoomSwitchOn
        ' This is the only path that stores a calculated result into _capacityResult.
        _capacityResult = Calculate(isRadiusInterpolationMethod, axleLockState, hookToSlewCentre, _swivelBoomSwitchOn)
    End Sub

    Public Function Calculate(ByVal isRadiusInterpolationMethod As Boolean, ByVal axleLockState As EnumAxleLockState,
                              ByVal hookToSlewCentre As Double, ByVal swivelBoomSwitchOn As Boolean) As IMaxCapacity.CapacityResult Implements IMaxCapacity.Calculate

        ' The private steps read these fields rather than taking parameters, so they must be set
        ' before any step runs.
        _axleLockState = axleLockState
        _hookToSlewCentre = hookToSlewCentre
        _swivelBoomSwitchOn = swivelBoomSwitchOn

        ' Interpolation ORs or adds into _tipType and only ever sets the limit flags to 1, so
        ' without this reset the previous cycle's bits and flags would carry over.
        ClearResults()

        ' The branch taken (stabiliser, road or rail) decides which lookups run and so which
        ' _tipType bits exist for the duty steps.
        InterpolateTipCalibrations(_tipping, GetInterpolatorIndexes(),
                                   isRadiusInterpolationMethod, _calculatedCoGs)
        DetermineRatedDuty()
        DetermineHydraulicPressureDuty()
        AssignSelectedMaxCap()
        ' Tandem scaling changes the duty, so it has to come after the duty is chosen and before
        ' ApplyDerating uses it.
        DerateForTandemLift()
        ApplyDerating()
        ApplyMaxCapFactors()

        Dim result As IMaxCapacity.CapacityResult
        With result
            .Capacity = _ratedCapacity
            .PressureLimited = _pressLtd
            .SelectedDuty = _dutyPerCent
            .MargApplied = _margApplied
        End With

        Return result
    End Function

    ''' <summary>
    ''' Only Capacity changes; the pressure, duty and margin fields keep their values from the last
    ''' CalculateCurrent, and the next CalculateCurrent replaces all of them.
    ''' </summary>
    Public Sub SetLowRatedCapacity() Implements IMaxCapacity.SetLowRatedCapacity
        With _capacityResult
            .Capacity = TypesAndConstants.LowRatedCapacity
        End With
    End Sub

    ''' <summary>
    ''' After any Calculate this is 4 or 8, because AssignSelectedMaxCap sends every other value to
    ''' 4; before the first call it is 0.
    ''' </summary>
    Public ReadOnly Property TipType As Integer Implements IMaxCapacity.TipType
        Get
            Return _tipType
        End Get
    End Property

    ''' <summary>
    ''' This is the lookup capacity after the radius reducer but before duty derating and caps;
    ''' ApplyRatedMarginCap measures its margin from it.
    ''' </summary>
    Public ReadOnly Property SelectedMaxCapacity As Double Implements IMaxCapacity.SelectedMaxCapacity
        Get
            Return _selectedMaxCapacity
        End Get
    End Property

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

    ''' <summary>
    ''' The order must match the interpolator's dimensions: TippingInterpolator treats only the
    ''' third index, the slew angle, as wrapping.
    ''' </summary>
    Private Function GetInterpolatorIndexes() As List(Of Double)

        Dim indexes = New List(Of Double)
        indexes.Add(_turret.CantAngle)
        indexes.Add(_turret.GradAngle)
        indexes.Add(_slew.FilteredCalibratedAngle)
        Return indexes

    End Function

    Private Sub InterpolateTipCalibrations(ByVal tipping As ITippingInterpolator, indexes As List(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead)

        ' Stabiliser duty is tested first, so it wins over road or rail when both are set.
        If _systemState.StabiliserDuty Then
            InterpolateStabiliserTipCalibrations(tipping, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        ElseIf _systemState.IsRoad Then
            InterpolateRoadTipCalibrations(tipping, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        Else
            InterpolateRailTipCalibrations(tipping, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        End If

    End Sub

    Private Sub InterpolateRailTipCalibrations(ByVal tipping As ITippingInterpolator, indexes As List(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead)

        ' This branch runs only when IsRoad is False, so the reducer calls below always take the
        ' rail path.
        Dim interPolatePairResult As ITippingInterpolator.InterpolatePairResult = tipping.InterpolateOneWheelRail(_systemState.AltData,
                     _axleLockState, indexes, isRadiusInterpolationMethod, calculatedCoGs)

        _oneWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(interPolatePairResult.Capacity,
            _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
        _tipType = _tipType Or TypesAndConstants.Tt1W
        If interPolatePairResult.IsHydraulicallyLimited Then _pLtd1W = 1

        ' The two-wheel lookup runs only in this axle state; with both lookups done, _tipType
        ' becomes 4 Or 8 = 12.
        If _axleLockState = 1 Then
            interPolatePairResult = tipping.InterpolateTwoWheelRail(_systemState.AltData, indexes, isRadiusInterpolationMethod, calculatedCoGs)
            _twoWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(interPolatePairResult.Capacity,
                _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
            _tipType = _tipType Or TypesAndConstants.Tt2W
            If interPolatePairResult.IsHydraulicallyLimited Then _pLtd2W = 1
        End If

    End Sub

    Private Sub InterpolateRoadTipCalibrations(ByVal tipping As ITippingInterpolator, indexes As List(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead)

        Dim interPolatePairResult As ITippingInterpolator.InterpolatePairResult = tipping.InterpolateOneWheelRoad(_systemState.AltData,
                     _axleLockState, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        _oneWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(interPolatePairResult.Capacity,
            _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
        ' Only one lookup runs here, so _tipType goes from 0 to 4.
        _tipType = _tipType + TypesAndConstants.Tt1W
        If interPolatePairResult.IsHydraulicallyLimited Then _pLtd1W = 1

    End Sub

    Private Sub InterpolateStabiliserTipCalibrations(ByVal tipping As ITippingInterpolator, indexes As List(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead)

        Dim interPolatePairResult As ITippingInterpolator.InterpolatePairResult = tipping.InterpolateStabilisers(_systemState.AltData, indexes, isRadiusInterpolationMethod, calculatedCoGs)
        ' The stabiliser capacity goes through the road or the rail reducer according to IsRoad.
        _oneWheelMaxCapacity = _reducer.ReduceByPercentPerMetre(interPolatePairResult.Capacity,
            _hookToSlewCentre, _systemState.IsRoad, _axleLockState)
        _tipType = _tipType + TypesAndConstants.Tt1W
        If interPolatePairResult.IsHydraulicallyLimited Then _pLtd1W = 1

    End Sub

    Private Sub DetermineRatedDuty()

        ' Road duty is the default; the stabiliser and rail branches below overwrite it.
        _dutyPerCent = _dutiesAndCaps.DutyPercentRoad

        If _systemState.StabiliserDuty Then
            _dutyPerCent = _dutiesAndCaps.DutyPerCentStabiliser

        ElseIf Not _systemState.IsRoad Then

            If _systemState.IsLondonUnderground Then
                _dutyPerCent = _dutiesAndCaps.DutyPercentRailLondonUnderground
                ' BelveRo rail uses a single duty, so a pair of lookups is reduced to the
                ' one-wheel result.
                If _tipType = 12 Then
                    _tipType = TypesAndConstants.Tt1W
                End If
            Else
                If _axleLockState <> 1 Then  ' not all locked
                    If _systemState.IsLowRail Then
                        _dutyPerCent = _dutiesAndCaps.DutyPercentLowRailUnlockedAxles
                    Else
                        _dutyPerCent = _dutiesAndCaps.DutyPercentRailUnlockedAxle

                    End If
                Else
                    ' With both rail lookups done, the lower capacity after its own duty picks the
                    ' tip type, and AssignRailDuty then sets the matching duty.
                    OneRailDetermineLowerCapacityOfOneOrTwoWheel()
                    AssignRailDuty()
                End If
            End If
        End If

    End Sub

    'Rate duty if hydraulically limited
    Private Sub DetermineHydraulicPressureDuty()
        ' Only a one-wheel limit marks the result as pressure limited; a two-wheel limit on its
        ' own may change the duty but never this flag.
        If _pLtd1W <> 0 Then _pressLtd = 1

        ' A one-wheel limit overrides whatever duty and tip type were chosen above, in every mode.
        If _pLtd1W = 1 Then
            _dutyPerCent = _dutiesAndCaps.DutyPercentInHydraulicLimit
            _tipType = TypesAndConstants.Tt1W
        ElseIf _pLtd2W = 1 Then
            ' Road and BelveRo keep their duty when only the two-wheel lookup was limited.
            If Not _systemState.IsRoad And Not _systemState.IsLondonUnderground Then
                _dutyPerCent = _dutiesAndCaps.DutyPercentRailLockedAxleOneWheelTip
                _tipType = TypesAndConstants.Tt1W
            End If
        End If
    End Sub

    Private Sub ApplyDerating()
        ' Example: a selected capacity of 2000 at duty 66 gives derate 2000 × 34 / 100 = 680, so
        ' the rated capacity is 1320; duty 0 gives 0.
        Dim derate As Double = _selectedMaxCapacity * (100 - _dutyPerCent) / 100
        _ratedCapacity = _selectedMaxCapacity - derate
    End Sub

    ''' <summary>
    ''' Each attachment and extension cap only lowers the rated capacity, so their order among
    ''' themselves does not change the result. They work on what the 99999 test left.
    ''' </summary>
    Private Sub ApplyMaxCapFactors()
        ' A selected capacity of 99999 or more counts as unlimited and is rated 99950, before the
        ' caps below, so the error and attachment limits still apply to it.
        If _selectedMaxCapacity >= 99999 Then _ratedCapacity = 99950

        AppliedLowRatedErrorCapacity()
        ApplyOffsetOrSwingBoomCap()
        ApplyZBoomCap()

        ' Exactly one lift-point cap applies, chosen by the hook point; any hook point not listed
        ' gets the bucket cap.
        If _hookPoint.HookPoint = EnumHookOn.JIBLP Then
            ApplyJibExtensionCap()
        ElseIf _hookPoint.HookPoint = EnumHookOn.QH Then
            ApplyQuickHitchCap()
        ElseIf _hookPoint.HookPoint = EnumHookOn.ALP1 Then
            ApplyAuxLiftPoint1Cap()
        ElseIf _hookPoint.HookPoint = EnumHookOn.ALP2 Then
            ApplyAuxLiftPoint2Cap()
        Else
            ApplyBucketLiftPointCap()
        End If

        ApplyDipperExtensionCap()

        ' The margin step rebuilds the rated capacity as selected minus margin. The dual-cylinder
        ' cap runs after it, so that cap's clearing of _margApplied and setting of _pressLtd are
        ' what the result carries.
        ApplyRatedMarginCap()
        ApplyDualHydraulicLiftCylinderCap()
    End Sub

    Private Sub DerateForTandemLift()
        If _systemState.InTandemLift Then
            If _systemState.IsTandemPaired Then
                ' The product is converted back to Integer: duty 66 with a paired percentage of 90
                ' gives 59.4, stored as 59.
                _dutyPerCent = _dutyPerCent * (_dutiesAndCaps.DutyPerCentPairedTandem / 100.0)
            Else
                _dutyPerCent = _dutyPerCent * (_dutiesAndCaps.DutyPerCentUnPairedTandem / 100.0)
            End If
        End If
    End Sub

    Private Sub AssignSelectedMaxCap()
        ' Any value other than 4 or 8, such as 12 or 0, falls back to the one-wheel capacity with
        ' tip type 4.
        Select Case _tipType
            Case 4 : _selectedMaxCapacity = _oneWheelMaxCapacity
            Case 8 : _selectedMaxCapacity = _twoWheelMaxCapacity
            Case Else
                _tipType = 4
                _selectedMaxCapacity = _oneWheelMaxCapacity
        End Select
    End Sub

    Private Sub OneRailDetermineLowerCapacityOfOneOrTwoWheel()
        Dim oneWheelRailMaxCapacity As Double
        Dim twoWheelRailMaxCapacity As Double

        ' This acts only when both rail lookups ran; a single lookup leaves the tip type as it is.
        If _tipType = 12 Then
            If _systemState.IsLowRail Then
                oneWheelRailMaxCapacity = _oneWheelMaxCapacity - (_oneWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentLowRailLockedAxles) / 100)
                twoWheelRailMaxCapacity = _twoWheelMaxCapacity - (_twoWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentLowRailLockedTwoWheelTip) / 100)
            Else
                oneWheelRailMaxCapacity = _oneWheelMaxCapacity - (_oneWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentRailLockedAxleOneWheelTip) / 100)
                twoWheelRailMaxCapacity = _twoWheelMaxCapacity - (_twoWheelMaxCapacity * (100 - _dutiesAndCaps.DutyPercentRailLockedAxleTwoWheelTip) / 100)
            End If
            ' Example: one-wheel 3000 at duty 75 gives 2250 and two-wheel 2800 at duty 87 gives
            ' 2436, so one-wheel (4) is chosen. A two-wheel result under 0.01 also forces 4, and
            ' equal values choose 8.
            If oneWheelRailMaxCapacity < twoWheelRailMaxCapacity Or Math.Abs(twoWheelRailMaxCapacity - 0) < 0.01 Then
                _tipType = 4
            Else
                _tipType = 8
            End If
        End If
    End Sub

    Private Sub AssignRailDuty()
        ' Only 4 and 8 set a duty; any other value keeps the duty assigned before.
        Select Case _tipType
            Case 4
                If _systemState.IsLowRail Then
                    _dutyPerCent = _dutiesAndCaps.DutyPercentLowRailLockedAxles
                Else
                    _dutyPerCent = _dutiesAndCaps.DutyPercentRailLockedAxleOneWheelTip
                End If
            Case 8
                If _systemState.IsLowRail Then
                    _dutyPerCent = _dutiesAndCaps.DutyPercentLowRailLockedTwoWheelTip
                Else
                    _dutyPerCent = _dutiesAndCaps.DutyPercentRailLockedAxleTwoWheelTip
                End If
        End Select
    End Sub

    Private Sub ApplyDualHydraulicLiftCylinderCap()
        ' Example: HydLoadMax 2000 in a paired tandem lift at 80 per cent gives a cap of 1600;
        ' outside tandem the full HydLoadMax is the cap.
        If _dutiesAndCaps.DualHydraulicLimitEnabled = 1 Then
            Dim dualMaxCapacity As Double
            If _systemState.InTandemLift Then
                If _systemState.IsTandemPaired Then
                    dualMaxCapacity = (_systemState.HydLoadMax * _dutiesAndCaps.DutyPerCentPairedTandem) / 100
                Else
                    dualMaxCapacity = (_systemState.HydLoadMax * _dutiesAndCaps.DutyPerCentUnPairedTandem) / 100
                End If
            Else
                dualMaxCapacity = _systemState.HydLoadMax
            End If

            ' Going over the hydraulic maximum marks the result pressure limited and cancels any
            ' margin flag the step before set.
            If _ratedCapacity > dualMaxCapacity Then
                _ratedCapacity = dualMaxCapacity
                _pressLtd = 1
                _margApplied = 0

            End If
        End If
    End Sub

    Private Sub ApplyRatedMarginCap()

        _margApplied = 0
        If _dutiesAndCaps.Enable500KgsMinCapacityReduction = 1 Then
            ' The margin is what derating and caps took from the selected capacity. On rail,
            ' without a one-wheel hydraulic limit, BelveRo or stabiliser duty, it is raised to at
            ' least 500. Example: selected 1200 and rated 900 give a margin of 300, raised to 500,
            ' so rated becomes 700.
            Dim marg_500kgs As Double = _selectedMaxCapacity - _ratedCapacity
            If Not _systemState.IsRoad And _pLtd1W = 0 And Not _systemState.IsLondonUnderground And Not _systemState.StabiliserDuty Then
                If marg_500kgs < 500 Then
                    marg_500kgs = 500
                    _margApplied = 1
                End If
            End If
            ' When the margin was not raised to 500, this gives back the rated value unchanged.
            _ratedCapacity = _selectedMaxCapacity - marg_500kgs
            ' A selected capacity under 500 would give a negative value here, so it is floored at
            ' zero.
            If _ratedCapacity < 0 Then _ratedCapacity = 0
        End If
    End Sub

    Private Sub ApplyDipperExtensionCap()
        If IsExtendedDipperMaxCapacityApplicable() Then
            ' A reading of 20 or more uses the extended cap, and anything below 20 uses the
            ' retracted cap.
            If _extensions.FilteredAndCalibratedValue(Protection.SystemTypes.EAnalogInputChannels.Dipper) >= 20 Then
                If _ratedCapacity > _dutiesAndCaps.ExtendedDipperMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.ExtendedDipperMaxCapacity
                End If
            End If
            If _extensions.FilteredAndCalibratedValue(Protection.SystemTypes.EAnalogInputChannels.Dipper) < 20 Then
                If _ratedCapacity > _dutiesAndCaps.RetractedDipperMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.RetractedDipperMaxCapacity
                End If
            End If
        End If
    End Sub

    Private Function IsExtendedDipperMaxCapacityApplicable() As Boolean
        ' All four conditions must hold; with an alternative dipper fitted, neither dipper cap
        ' applies.
        Return _
            (Not _systemState.AltDipperFitted) And (_dutiesAndCaps.ExtensionOpt = 1) _
            And _extensions.IsAllocated(Protection.SystemTypes.EAnalogInputChannels.Dipper) And (_dutiesAndCaps.ApplyExtendedDipperMaxCapacity = 1)
    End Function

    Private Sub ApplyBucketLiftPointCap()
        If _dutiesAndCaps.RatedMaximumCapacityEnabled = 1 Then
            If _ratedCapacity > _dutiesAndCaps.RatedMaximumCapacity Then
                _ratedCapacity = _dutiesAndCaps.RatedMaximumCapacity
            End If
        End If
    End Sub

    Private Sub ApplyAuxLiftPoint2Cap()

        ' The alternative-dipper limit replaces the standard lift point 2 limit only when both the
        ' sensor option and the fitted dipper are present.
        If (_dutiesAndCaps.SpecialSensorOpt = 1) And _systemState.AltDipperFitted Then
            If _dutiesAndCaps.ApplyAltDipperAlp2RatedMaxCapacity = 1 Then
                If _ratedCapacity > _dutiesAndCaps.AltDipperAlp2RatedMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.AltDipperAlp2RatedMaxCapacity
                End If
            End If
        Else
            If _dutiesAndCaps.ApplyAlp2RatedMaxCapacity = 1 Then
                If _ratedCapacity > _dutiesAndCaps.Alp2RatedMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.Alp2RatedMaxCapacity
                End If
            End If
        End If
    End Sub

    Private Sub ApplyAuxLiftPoint1Cap()

        If (_dutiesAndCaps.SpecialSensorOpt = 1) And _systemState.AltDipperFitted Then
            If _dutiesAndCaps.ApplyAltDipperAlp1RatedMaxCapacity = 1 Then
                If _ratedCapacity > _dutiesAndCaps.AltDipperAlp1RatedMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.AltDipperAlp1RatedMaxCapacity
                End If
            End If
        Else
            If _dutiesAndCaps.ApplyAlp1RatedMaxCapacity = 1 Then
                If _ratedCapacity > _dutiesAndCaps.Alp1RatedMaxCapacity Then
                    _ratedCapacity = _dutiesAndCaps.Alp1RatedMaxCapacity
                End If
            End If
        End If
    End Sub

    Private Sub ApplyQuickHitchCap()
        If _dutiesAndCaps.ApplyQhRatedMaxCapacity = 1 Then
            If _ratedCapacity > _dutiesAndCaps.QhRatedMaxCapacity Then
                _ratedCapacity = _dutiesAndCaps.QhRatedMaxCapacity
            End If
        End If
    End Sub

    Private Sub ApplyJibExtensionCap()
        ' Option 2 picks the extended or the retracted jib cap from the jib sensor; any other
        ' value uses the fixed-jib cap.
        If _dutiesAndCaps.ExtensionOpt = 2 Then
            ApplyJibMax()
            ApplyJibMin()
        Else
            ApplyFixedJib()
        End If
    End Sub

    Private Sub ApplyFixedJib()
        If _dutiesAndCaps.ApplyFixedJibMaxCapacity = 1 Then
            If _ratedCapacity > _dutiesAndCaps.FixedJibMaxCapacity Then
                _ratedCapacity = _dutiesAndCaps.FixedJibMaxCapacity
            End If
        End If
    End Sub

    Private Sub ApplyJibMin()
        ' If the jib channel is not allocated, neither this cap nor ApplyJibMax applies, so option
        ' 2 then sets no jib limit.
        If _extensions.IsAllocated(Protection.SystemTypes.EAnalogInputChannels.Jib) AndAlso
           _extensions.FilteredAndCalibratedValue(Protection.SystemTypes.EAnalogInputChannels.Jib) < 20 AndAlso
           _dutiesAndCaps.ApplyRetractedJibMaxCapacity = 1 Then
            If _ratedCapacity > _dutiesAndCaps.RetractedJibMax Then
                _ratedCapacity = _dutiesAndCaps.RetractedJibMax
            End If
        End If
    End Sub

    Private Sub ApplyJibMax()
        If _extensions.IsAllocated(Protection.SystemTypes.EAnalogInputChannels.Jib) AndAlso
           _extensions.FilteredAndCalibratedValue(Protection.SystemTypes.EAnalogInputChannels.Jib) >= 20 AndAlso
           _dutiesAndCaps.ApplyExtendedJibMaxCapacity = 1 Then
            If _ratedCapacity > _dutiesAndCaps.ExtendedJibMaxCapacity Then
                _ratedCapacity = _dutiesAndCaps.ExtendedJibMaxCapacity
            End If
        End If
    End Sub

    Private Sub ApplyZBoomCap()
        ' This cap uses the same limit as the swivel-boom cap, so when both hold, the second one
        ' changes nothing.
        If _dutiesAndCaps.OffsetBoom = 1 And (_systemState.ZBoomPosition = IZBoomMode.EzBoomPosition.Left Or _systemState.ZBoomPosition = IZBoomMode.EzBoomPosition.Right) Then
            If _ratedCapacity > _dutiesAndCaps.MaximumAllowableLoadForInputActive Then
                _ratedCapacity = _dutiesAndCaps.MaximumAllowableLoadForInputActive
            End If
        End If
    End Sub

    Private Sub ApplyOffsetOrSwingBoomCap()
        If (_swivelBoomSwitchOn = True) And (_ratedCapacity > _dutiesAndCaps.MaximumAllowableLoadForInputActive) Then
            _ratedCapacity = _dutiesAndCaps.MaximumAllowableLoadForInputActive
        End If
    End Sub

    Private Sub AppliedLowRatedErrorCapacity()
        ' A detected error holds the rated capacity at or below 700, the TypesAndConstants low
        ' capacity.
        If _systemState.IsErrorDetected AndAlso _ratedCapacity > TypesAndConstants.LowRatedCapacity Then
            _ratedCapacity = TypesAndConstants.LowRatedCapacity
        End If
    End Sub

End Class
End namespace
