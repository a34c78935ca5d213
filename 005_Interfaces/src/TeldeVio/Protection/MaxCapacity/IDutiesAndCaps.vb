' Read-only duty percentages and maximum-capacity settings for a machine across road, stabiliser,
' rail and tandem working. Each rated, dipper or jib capacity is a Double paired with an Integer
' Apply or Enabled flag. Reducers come as end point and percentage pairs, with separate locked and
' unlocked variants for road and for rail.
Namespace TeldeVio.Protection.MaxCapacity
Public Interface IDutiesAndCaps
#Region "Other Options"
    ''' <summary>
    ''' Duty percentages are Integer values, one per working mode or axle and tip condition.
    ''' </summary>
    ReadOnly Property DutyPercentRoad() As Integer
    ReadOnly Property DutyPerCentStabiliser() As Integer
    ReadOnly Property DutyPercentRailLondonUnderground() As Integer
    ReadOnly Property DutyPercentRailUnlockedAxle() As Integer
    ''' <summary>
    ''' The lift ram interface declares a member with the same name and type, so one class
    ''' implementing both can serve both from a single property.
    ''' </summary>
    ReadOnly Property DutyPercentInHydraulicLimit() As Integer
    ReadOnly Property DutyPercentRailLockedAxleOneWheelTip() As Integer
    ReadOnly Property DutyPercentLowRailUnlockedAxles() As Integer
    ReadOnly Property DutyPercentRailLockedAxleTwoWheelTip() As Integer
    ReadOnly Property DutyPercentLowRailLockedAxles() As Integer
    ReadOnly Property DutyPercentLowRailLockedTwoWheelTip() As Integer
    ReadOnly Property DutyPerCentPairedTandem() As Integer
    ReadOnly Property DutyPerCentUnPairedTandem() As Integer
    ReadOnly Property OffsetBoom() As SharedSystemTypes.EOffsetBoom
    ReadOnly Property MaximumAllowableLoadForInputActive() As Double
    ReadOnly Property DualHydraulicLimitEnabled() As Integer
    ReadOnly Property Enable500KgsMinCapacityReduction() As Integer
#End Region
#Region "RatedMaxCapacity"

    ''' <summary>
    ''' Each Apply flag comes just before the capacity it is paired with, for example
    ''' ApplyExtendedDipperMaxCapacity with ExtendedDipperMaxCapacity.
    ''' </summary>
    ReadOnly Property ApplyExtendedDipperMaxCapacity() As Integer
    ReadOnly Property ExtendedDipperMaxCapacity() As Double
    ReadOnly Property ApplyRetractedDipperMaxCapacity() As Integer
    ReadOnly Property RetractedDipperMaxCapacity() As Double
    ReadOnly Property RatedMaximumCapacityEnabled() As Integer
    ReadOnly Property RatedMaximumCapacity() As Double
    ReadOnly Property SpecialSensorOpt() As SharedSystemTypes.ESpecialSensorOpt
    ReadOnly Property ApplyAltDipperAlp2RatedMaxCapacity() As Integer
    ReadOnly Property AltDipperAlp2RatedMaxCapacity() As Double
    ReadOnly Property ApplyAlp2RatedMaxCapacity() As Integer
    ReadOnly Property Alp2RatedMaxCapacity() As Double
    ReadOnly Property ApplyAltDipperAlp1RatedMaxCapacity() As Integer
    ReadOnly Property AltDipperAlp1RatedMaxCapacity() As Double
    ReadOnly Property ApplyAlp1RatedMaxCapacity() As Integer
    ReadOnly Property Alp1RatedMaxCapacity() As Double
    ReadOnly Property ApplyQhRatedMaxCapacity() As Integer
    ReadOnly Property QhRatedMaxCapacity() As Double
    ReadOnly Property ExtensionOpt() As SharedSystemTypes.EExtensionOpt
    ReadOnly Property ApplyFixedJibMaxCapacity() As Integer
    ReadOnly Property FixedJibMaxCapacity() As Double
    ReadOnly Property ApplyRetractedJibMaxCapacity() As Integer
    ''' <summary>
    ''' Unlike its neighbours, this name has no Capacity suffix, but it is paired the same way with
    ''' ApplyRetractedJibMaxCapacity.
    ''' </summary>
    ReadOnly Property RetractedJibMax() As Double
    ReadOnly Property ApplyExtendedJibMaxCapacity() As Integer
    ReadOnly Property ExtendedJibMaxCapacity() As Double
#End Region
    ReadOnly Property TwinUnlockRailAxlesEnabled() As Integer
    ''' <summary>
    ''' Road reducer values come as a locked pair (RoadReducer*) and an unlocked pair
    ''' (UnlockedRoadReducer*), next to this dual flag.
    ''' </summary>
    ReadOnly Property DualRoadUnlockLockReducerEnabled() As Integer
    ReadOnly Property RoadReducerEndPoint() As Integer

    ReadOnly Property RoadReducerPercentage() As Double
    ReadOnly Property UnlockedRoadReducerEndPoint() As Double
    ReadOnly Property UnlockedRoadReducerPercentage() As Double

    ''' <summary>
    ''' Rail reducers follow the same locked and unlocked split as the road reducers.
    ''' </summary>
    ReadOnly Property DualRailUnlockLockReducerEnabled() As Integer

    ReadOnly Property RailReducerEndPoint() As Double

    ReadOnly Property RailReducerPercentage() As Double

    ReadOnly Property UnlockedRailReducerEndPoint() As Double

    ReadOnly Property UnlockedRailReducerPercentage() As Double

End Interface

End Namespace
