' Fault conditions, where None is the default value 0, so an unset field reads as no fault.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Enum EFaultCondition
            None
            SystemError
            Mismatch
        End Enum
    End Module
End Namespace
