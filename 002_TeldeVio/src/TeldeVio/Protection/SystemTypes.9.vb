' Slew sensor kinds, where None is the default value 0.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes

        Public Enum ESlewSensorType
            None
            Encoder
            Teeth
        End Enum
    End Module
End Namespace
