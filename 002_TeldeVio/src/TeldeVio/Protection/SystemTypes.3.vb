' Cant or grad selector with its member array, filled by the module constructor.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Enum ECantGradType
            Cant
            Grad
        End Enum

        Public ReadOnly CantGradTypeArray() As System.Enum
    End Module
End Namespace
