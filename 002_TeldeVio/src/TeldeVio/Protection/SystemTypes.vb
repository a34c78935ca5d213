' Analog input channels numbered 0 to 6 in declaration order, with a member array filled by the
' module constructor.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes

        Public Enum EAnalogInputChannels
            BucketPressure
            Dipper
            Jib
            CounterWeight
            FullSidePressure
            ReturnPressure
            LoadCell
        End Enum

        Public ReadOnly AnalogInputChannelsArray As System.Enum()
    End Module
End Namespace
