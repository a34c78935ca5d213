''' <summary>
''' Read-only option and geometry values. Several names and types match IProtectionDataAccess, such
''' as OffsetBoom, SpecialSensorOpt and CantGradSensorMount, so one class can implement both with a
''' single member each.
''' </summary>
Public Interface ISensorsDataAccess
    ReadOnly Property CantGradSensorMount() As Global.Support.SharedSystemTypes.TurretSensorMount
    ReadOnly Property PreStopOptions() As Global.Support.SharedSystemTypes.EPreStopOptions
    ReadOnly Property IsOffsetSwingBoom() As Boolean
    ReadOnly Property IsSwitchedOffsetBoom As Boolean
    ReadOnly Property Is20mAPressMeasurement() As Boolean
    ''' <summary>
    ''' HydraulicReturnPressureEnabled and TrackTwistProtectionEnabled are Integer flags, while the
    ''' Is... members are Boolean, so callers compare these with a value instead of testing them.
    ''' </summary>
    ReadOnly Property HydraulicReturnPressureEnabled() As Integer
    ReadOnly Property HookPoint() As Global.Support.SharedSystemTypes.EnumHookOn
    ReadOnly Property SpecialSensorOpt() As Global.Support.SharedSystemTypes.ESpecialSensorOpt
    ReadOnly Property OffsetBoom() As Global.Support.SharedSystemTypes.EOffsetBoom
    ReadOnly Property TrackTwistProtectionEnabled() As Integer
    ReadOnly Property StubBoomMaxAngleRelativeToBase() As Double
End Interface
