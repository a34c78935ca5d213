' Read-only setting: the filter counter for the lift ram pressure input.
Namespace TeldeVio.DataFiles
Public Interface IAnalogInputChannelSettings
    ReadOnly Property LiftRamPressureFilterCounter() As Integer
End Interface

End Namespace
