''' <summary>
''' Six read-only Integer capacities, one per road or rail and locked or unlocked combination, plus
''' an enable flag.
''' </summary>
Public Interface ISwitchSlewsModelDataAccess

    ReadOnly Property SwitchingSlewRoadLockedAtMinCapacity() As Integer

    ReadOnly Property SwitchingSlewRailLockedAtMinCapacity() As Integer

    ReadOnly Property SwitchingSlewRoadUnlockedAtMinCapacity() As Integer

    ReadOnly Property SwitchingSlewRailUnlockedAtMinCapacity() As Integer

    ReadOnly Property SwitchingSlewRailFrontLockedRearUnlockedAtMinCapacity() As Integer

    ReadOnly Property SwitchingSlewRailFrontUnlockedRearLockedAtMaxCapacity() As Integer

    ''' <summary>
    ''' This is Integer here but Boolean in IProtectionDataAccess and IRoadRailDataAccess, so a
    ''' class implementing these needs separate members.
    ''' </summary>
    ReadOnly Property TwinUnlockRailAxlesEnabled() As Integer

End Interface
