' Checks a slew angle against the turret warning limits for a sector, or against the stowed
' limits.
Imports TeldeVio.Protection.SystemTypes

Namespace TeldeVio.Protection.Turret
Public Interface ITurretLimitsRead

    Default ReadOnly Property IsTurretWarningWithinLimits(ByVal slewAngle As Double, ByVal sector As SystemTypes.Sector) As Boolean
    ReadOnly Property IsTurretStowedWithinLimits(ByVal slewAngle As Double) As Boolean

End Interface

End Namespace
