''' <summary>
''' An Integer warning flag and a Double travel speed limit, both read-only.
''' </summary>
Public Interface ITurretWarningDataAccess
    ReadOnly Property TurretSlewPositionWarningEnabled() As Integer
    ReadOnly Property TravelSpeedLimit() As Double
End Interface
