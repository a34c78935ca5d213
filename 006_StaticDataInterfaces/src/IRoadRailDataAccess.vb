''' <summary>
''' Mostly read-only option values, except HeightLimitEnabled and SlewLimitEnabled, which are
''' writable Integers. SafetySystemEnabled is an Integer, while TwinUnlockRailAxlesEnabled is a
''' Boolean.
''' </summary>
Public Interface IRoadRailDataAccess
    ReadOnly Property OpConfig() As Global.Support.SharedSystemTypes.EnumOpConfig
    ReadOnly Property SafetySystemEnabled() As Integer
    ReadOnly Property StabiliserOption() As Global.Support.SharedSystemTypes.EStabiliserOption
    Property HeightLimitEnabled() As Integer
    Property SlewLimitEnabled() As Integer
    ReadOnly Property TwinUnlockRailAxlesEnabled() As Boolean
    ReadOnly Property ConfirmBogiesDownAndLockRoadAxles() As String
End Interface
