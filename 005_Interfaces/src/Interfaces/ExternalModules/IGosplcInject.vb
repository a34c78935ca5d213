' Lets a caller write IsLondonUnderground, which cannot be read back here.
Namespace Interfaces.ExternalModules
    Public Interface IGosplcInject
        WriteOnly Property IsLondonUnderground As Boolean

    End Interface
End Namespace
