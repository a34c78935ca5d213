' Write-only setters for the counterweight state and its alternative ECwt data.
Imports TeldeVio.SharedSystemTypes.ECwtState

Namespace TeldeVio.Protection.CounterWeight
Public Interface ICounterWeightInject


    WriteOnly Property CwtState() As SharedSystemTypes.ECwtState

    WriteOnly Property AltData() As SharedSystemTypes.ECwt

End Interface
End Namespace
