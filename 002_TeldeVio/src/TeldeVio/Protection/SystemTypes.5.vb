' Member array for the shared file-type enum, filled by the module constructor.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes


        Public ReadOnly FilesTypesArray() As [Enum]

    End Module
End Namespace
