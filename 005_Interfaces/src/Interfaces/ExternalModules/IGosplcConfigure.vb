' Sets DwPlcOp write-only, while DwPlcIp can be read and written.
Namespace Interfaces.ExternalModules
    Public Interface IGosplcConfigure
        WriteOnly Property DwPlcOp As Integer
        Property DwPlcIp As Integer
    End Interface
End Namespace
