' Main or safety sensor selector with its member array, filled by the module constructor.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes

        Public Enum ESensorType
            Main
            Safety
        End Enum

        Public ReadOnly SensorTypeArray() As System.Enum

    End Module
End Namespace
