Namespace Global.TeldeVio.Protection.MaxCapacity
''' <summary>
''' Whether the machine has rail tipping data, and its automatic axle lock settings.
''' </summary>
Public Interface IRailCapability
    Property IsRailCapable() As Boolean
    ReadOnly Property AutoAxleLockOption() As Boolean
    ReadOnly Property AutoLockSlewAngle() As Integer
End Interface
End Namespace
