' Soft-override modes, where None is the default value 0.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Enum ESoftOverride
            None
            ServiceSoftOverride
            TemporaryOverride
        End Enum
    End Module
End Namespace
