' Compile-time constant; as a Const, its value is copied into callers when they are built.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Const Doupdateperiod As Integer = 165


    End Module
End Namespace
