' Holds system-level flags, most of them writable, such as exceptions exceeded, soft-key override,
' system failure, critical hydraulic cut and safety checking. It also declares ReleaseBucket, a
' parameterless update step and an error list.
Imports Support
Imports Support.Protection.SystemTypes

Namespace Interfaces.Protection.SystemUpdates
    Public Interface ISystemUpdates
        ReadOnly Property IsRadiusInterpolationMethod As Boolean
        Property ExceptionsExceeded As Boolean
        Property SoftKeyOverride As ESoftOverride
        Property SystemFailure As Boolean
        Sub ReleaseBucket()
        Property CutCriticalHydraulics As Boolean
        Property CheckingSafetySystem As Boolean
        Sub DoUpdatesAndGetEventArgs()
        Function GetErrors() As List(Of ErrorReport)
    End Interface
End Namespace
