' Read-only counterweight view: error flag, current state, alternative ECwt data and its x
' centre-of-gravity value.
Imports TeldeVio.SharedSystemTypes.ECwtState

Namespace TeldeVio.Protection.CounterWeight

Public Interface ICounterWeightRead

    ReadOnly Property HasError() As Boolean
    ReadOnly Property CwtState() As SharedSystemTypes.ECwtState
    ReadOnly Property CoGx() As Double
    ReadOnly Property AltData() As SharedSystemTypes.ECwt
End Interface
End Namespace
