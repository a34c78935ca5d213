' Counterweight processing, run through its single ProcessSwitches call.
Imports TeldeVio.SharedSystemTypes.ECwtState

Namespace TeldeVio.Protection.CounterWeight
Public Interface ICounterWeightExecute

    Sub ProcessSwitches()

End Interface
End Namespace
