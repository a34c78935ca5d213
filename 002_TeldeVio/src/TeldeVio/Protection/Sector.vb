' Front and rear sector enum with its member array, filled by the SystemTypes module constructor.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Enum Sector
            Front
            Rear
        End Enum

        Public ReadOnly SectorArray() As System.Enum
    End Module
End Namespace
