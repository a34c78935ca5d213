''' <summary>
''' Aggregate planner contract: inherits the geometry, duty, counterweight, lift ram, turret and
''' hook contracts, and adds machine identity and road/rail options.
''' </summary>
Public Interface IPlannerDataAccess
    Inherits IHeightDataAccess
    Inherits IArmConfigurations
    Inherits ICoGsDataAccess
    Inherits IDutiesAndCaps
    Inherits ICounterWeightDataAccess
    Inherits ILiftRamDataAccess
    Inherits ITurretDataAccess
    Inherits IHookConfig



    ReadOnly Property Make() As String
    ReadOnly Property Model() As String
    ReadOnly Property SerialNumber() As String
    ReadOnly Property RailGauge() As Global.Support.SharedSystemTypes.EnumGauges
    ''' <summary>
    ''' IsRailCapable is the only settable member declared here; the rest are read-only.
    ''' </summary>
    Property IsRailCapable() As Boolean
    ReadOnly Property StabiliserOption() As Global.Support.SharedSystemTypes.EStabiliserOption
    ReadOnly Property LowRailInputOption As Boolean
    ReadOnly Property AlwaysLockedOnRoad() As Boolean
    ReadOnly Property LimitOptions() As Global.Support.SharedSystemTypes.EnumLimitOptions
    ReadOnly Property AutoAxleLockUnlockWithSlewOption() As Boolean
    ReadOnly Property AutoLockSlewAngle() As Integer

End Interface
