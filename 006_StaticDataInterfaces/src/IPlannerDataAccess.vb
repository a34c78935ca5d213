Namespace Global.TeldeVio.Protection.LiftPlan
''' <summary>
''' Aggregate planner contract: inherits the geometry, duty, counterweight, lift ram, turret and
''' hook contracts, and adds machine identity and road/rail options.
''' </summary>
Public Interface IPlannerDataAccess
    Inherits IHeightDataAccess
    Inherits IArmConfigurations
    Inherits ICoGsDataAccess
    Inherits ICounterWeightDataAccess
    Inherits IRailCapability



    ''' <summary>
    ''' Make, Model and SerialNumber are the only String members declared here and hold the
    ''' machine's identity; nothing in this contract limits their format or forbids an empty value.
    ''' </summary>
    ReadOnly Property Make() As String
    ReadOnly Property Model() As String
    ReadOnly Property SerialNumber() As String
    ''' <summary>
    ''' The gauge comes from a shared enumeration and, unlike IsRailCapable below, cannot be changed
    ''' through this interface.
    ''' </summary>
    ReadOnly Property RailGauge() As Global.Support.SharedSystemTypes.EnumGauges
    ''' <summary>
    ''' IsRailCapable is the only settable member declared here; the rest are read-only.
    ''' </summary>
    Property IsRailCapable() As Boolean
    ''' <summary>
    ''' StabiliserOption, LimitOptions, ExtensionOpt, HookConfigOption and OffsetBoom are all
    ''' enumerations from Support.SharedSystemTypes, so their allowed values are defined there and
    ''' not in this contract.
    ''' </summary>
    ReadOnly Property StabiliserOption() As Global.Support.SharedSystemTypes.EStabiliserOption
    ReadOnly Property LowRailInputOption As Boolean
    ReadOnly Property AlwaysLockedOnRoad() As Boolean
    ReadOnly Property LimitOptions() As Global.Support.SharedSystemTypes.EnumLimitOptions
    ReadOnly Property AutoAxleLockUnlockWithSlewOption() As Boolean
    ''' <summary>
    ''' AutoLockSlewAngle is an Integer whose name matches AutoAxleLockUnlockWithSlewOption above;
    ''' this contract fixes no unit or range for it.
    ''' </summary>
    ReadOnly Property AutoLockSlewAngle() As Integer
    ReadOnly Property ExtensionOpt() As Global.Support.SharedSystemTypes.EExtensionOpt
    ReadOnly Property TurretTailx() As Double
    ReadOnly Property ConsolidatedDipperBoomCoGy() As Double
    ReadOnly Property HookConfigOption() As Global.Support.SharedSystemTypes.EnumHookConfigOption
    ''' <summary>
    ''' These Z-axis boom dimensions sit beside the X-axis StubPinXToOrigin declared on
    ''' ISpaceGuardDataAccess.
    ''' </summary>
    ReadOnly Property StubPinZToOrigin() As Double
    ReadOnly Property ZBoomLengthFirstSection() As Double
    ReadOnly Property ZBoomLengthCentralSpan() As Double
    ReadOnly Property ZBoomOffsetLeft() As Double
    ReadOnly Property ZBoomOffsetRight() As Double
    ReadOnly Property OffsetBoomLength() As Double
    ReadOnly Property OffsetBoom() As Global.Support.SharedSystemTypes.EOffsetBoom
    ReadOnly Property VerticalWorkerHeight() As Double
    ''' <summary>
    ''' These four capacities are Doubles, each with a same-named Integer Apply flag further down;
    ''' the extended dipper, extended jib, fixed jib, QH and retracted dipper capacities follow the
    ''' same pattern, and RetractedJibMax goes with ApplyRetractedJibMaxCapacity despite its shorter
    ''' name.
    ''' </summary>
    ReadOnly Property Alp1RatedMaxCapacity() As Double
    ReadOnly Property Alp2RatedMaxCapacity() As Double
    ReadOnly Property AltDipperAlp1RatedMaxCapacity() As Double
    ReadOnly Property AltDipperAlp2RatedMaxCapacity() As Double
    ''' <summary>
    ''' The Apply, Enabled and Dual flags are typed Integer, not Boolean, so implementers and
    ''' callers must agree on which values count as on.
    ''' </summary>
    ReadOnly Property ApplyAlp1RatedMaxCapacity() As Integer
    ReadOnly Property ApplyAlp2RatedMaxCapacity() As Integer
    ReadOnly Property ApplyAltDipperAlp1RatedMaxCapacity() As Integer
    ReadOnly Property ApplyAltDipperAlp2RatedMaxCapacity() As Integer
    ReadOnly Property ApplyExtendedDipperMaxCapacity() As Integer
    ReadOnly Property ApplyExtendedJibMaxCapacity() As Integer
    ReadOnly Property ApplyFixedJibMaxCapacity() As Integer
    ReadOnly Property ApplyQhRatedMaxCapacity() As Integer
    ReadOnly Property ApplyRetractedDipperMaxCapacity() As Integer
    ReadOnly Property ApplyRetractedJibMaxCapacity() As Integer
    ReadOnly Property RetractedJibMax() As Double
    ReadOnly Property DualHydraulicLimitEnabled() As Integer
    ''' <summary>
    ''' Each duty percentage is an Integer for one operating mode: road, stabiliser, hydraulic
    ''' limit, tandem paired or unpaired, rail or low rail with locked or unlocked axles, one- or
    ''' two-wheel tip, and London Underground. This contract gives no range for them.
    ''' </summary>
    ReadOnly Property DutyPercentInHydraulicLimit() As Integer
    ReadOnly Property DutyPercentLowRailLockedAxles() As Integer
    ReadOnly Property DutyPercentLowRailLockedTwoWheelTip() As Integer
    ReadOnly Property DutyPerCentPairedTandem() As Integer
    ReadOnly Property DutyPerCentUnPairedTandem() As Integer
    ReadOnly Property DutyPercentLowRailUnlockedAxles() As Integer
    ReadOnly Property DutyPercentRailLockedAxleOneWheelTip() As Integer
    ReadOnly Property DutyPercentRailLockedAxleTwoWheelTip() As Integer
    ReadOnly Property DutyPercentRailLondonUnderground() As Integer
    ReadOnly Property DutyPercentRailUnlockedAxle() As Integer
    ReadOnly Property DutyPercentRoad() As Integer
    ReadOnly Property DutyPerCentStabiliser() As Integer
    ReadOnly Property Enable500KgsMinCapacityReduction() As Integer
    ReadOnly Property ExtendedDipperMaxCapacity() As Double
    ReadOnly Property ExtendedJibMaxCapacity() As Double
    ReadOnly Property FixedJibMaxCapacity() As Double
    ReadOnly Property MaximumAllowableLoadForInputActive() As Double
    ReadOnly Property QhRatedMaxCapacity() As Double
    ''' <summary>
    ''' RatedMaximumCapacity is matched by RatedMaximumCapacityEnabled, not by an Apply-prefixed
    ''' flag, and MaximumAllowableLoadForInputActive above has no flag of its own.
    ''' </summary>
    ReadOnly Property RatedMaximumCapacity() As Double
    ReadOnly Property RatedMaximumCapacityEnabled() As Integer
    ReadOnly Property RetractedDipperMaxCapacity() As Double
    ReadOnly Property TwinUnlockRailAxlesEnabled() As Integer
    ''' <summary>
    ''' Road and rail each have a Dual...Enabled flag and a locked and an unlocked reducer, each
    ''' reducer with an end point and a percentage; RoadReducerEndPoint is the only end point typed
    ''' Integer, while the other three are Double.
    ''' </summary>
    ReadOnly Property DualRoadUnlockLockReducerEnabled() As Integer
    ReadOnly Property RoadReducerEndPoint() As Integer
    ReadOnly Property RoadReducerPercentage() As Double
    ReadOnly Property UnlockedRoadReducerEndPoint() As Double
    ReadOnly Property UnlockedRoadReducerPercentage() As Double
    ReadOnly Property DualRailUnlockLockReducerEnabled() As Integer
    ReadOnly Property RailReducerEndPoint() As Double
    ReadOnly Property RailReducerPercentage() As Double
    ReadOnly Property UnlockedRailReducerEndPoint() As Double
    ReadOnly Property UnlockedRailReducerPercentage() As Double
    ''' <summary>
    ''' There are two counterweight CoG X values, standard and extended, declared here next to the
    ''' counterweight members inherited from ICounterWeightDataAccess.
    ''' </summary>
    ReadOnly Property CounterWeightCoGx() As Double
    ReadOnly Property CounterWeightExtendedCoGx() As Double
    ReadOnly Property IsPld() As Boolean
    ''' <summary>
    ''' The efficiency property is spelled Efficency while the limit below is spelled Efficiency;
    ''' implementing members must use each spelling exactly as declared.
    ''' </summary>
    ReadOnly Property HydraulicLiftRamEfficency() As Double
    ReadOnly Property HydraulicLiftRamEfficiencyLimit() As Double
    ReadOnly Property HydraulicLiftRamPressureLimit() As Double
    ReadOnly Property HydraulicReturnPressureEnabled() As Integer
    ''' <summary>
    ''' The lift ram pins are VerticalCoordinate values in a centre pair and a side pair.
    ''' LiftRamConfiguration is a shared enumeration, and the scissor link dimensions are given as
    ''' separate X and Y Doubles and lengths.
    ''' </summary>
    ReadOnly Property CentreLiftRamFootPin() As Global.Support.SharedSystemTypes.VerticalCoordinate
    ReadOnly Property CentreLiftRamTopPin() As Global.Support.SharedSystemTypes.VerticalCoordinate
    ReadOnly Property LiftRamConfiguration() As Global.Support.SharedSystemTypes.ELiftRamConfiguration
    ReadOnly Property LiftRamInternalRadius() As Double
    ReadOnly Property LiftRamRodRadius() As Double
    ReadOnly Property ScissorLiftBackLinkFromStubX() As Double
    ReadOnly Property ScissorLiftBackLinkFromStubY() As Double
    ReadOnly Property ScissorLiftBackLinkLength() As Double
    ReadOnly Property ScissorLiftRamFromStubPinX() As Double
    ReadOnly Property ScissorLiftRamFromStubPinY() As Double
    ReadOnly Property ScissorLiftTopLinkLength() As Double
    ReadOnly Property ScissorLiftTopLinkX() As Double
    ReadOnly Property ScissorLiftTopLinkY() As Double
    ReadOnly Property SideLiftRamFootPin() As Global.Support.SharedSystemTypes.VerticalCoordinate
    ReadOnly Property SideLiftRamTopPin() As Global.Support.SharedSystemTypes.VerticalCoordinate

End Interface
End Namespace
