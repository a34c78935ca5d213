''' <summary>
''' Four read-only Double limits indexed by Sector, covering stowed and warning limits in each
''' direction.
''' </summary>
Public Interface ITurretLimitsDataAccess
    ''' <summary>
    ''' This is the Default property, so limits(sector) returns the counter-clockwise stowed value;
    ''' the other three must be called by name.
    ''' </summary>
    Default ReadOnly Property TurretStowedLimitsCounterClockWise(ByVal s As Global.Support.SharedSystemTypes.Sector) As Double
    ReadOnly Property TurretStowedLimitsClockWise(ByVal s As Global.Support.SharedSystemTypes.Sector) As Double

    ReadOnly Property TurretWarningLimitsCounterClockWise(ByVal s As Global.Support.SharedSystemTypes.Sector) As Double
    ReadOnly Property TurretWarningLimitsClockWise(ByVal s As Global.Support.SharedSystemTypes.Sector) As Double
End Interface
