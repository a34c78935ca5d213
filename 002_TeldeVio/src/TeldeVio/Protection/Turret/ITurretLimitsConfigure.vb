' Configurable per-sector slew limits: warning limits, which form the default property, and stowed
' limits, each a DirectionLimits.
Imports TeldeVio.Protection.SystemTypes

Namespace TeldeVio.Protection.Turret
Public Interface ITurretLimitsConfigure

    Default Property TurretWarningLimits(ByVal sector As SystemTypes.Sector) As DirectionLimits

    Property TurretStowedLimits(ByVal sector As SystemTypes.Sector) As DirectionLimits
End Interface
End Namespace
