' Counterweight component split into views: ICounterWeightInject writes state and AltData,
' ICounterWeightExecute runs ProcessSwitches, and ICounterWeightRead exposes state, CoGx, AltData,
' an error flag and ErrorReport lists; the turret outline reads CwtState through the read view.
Imports Support
Imports Support.SharedSystemTypes

Namespace MachineModel.Protection.CounterWeight
    Public Interface ICounterWeightExecute

        Sub ProcessSwitches()
    End Interface

    Public Interface ICounterWeightInject

        WriteOnly Property CwtState As ECwtState
        WriteOnly Property AltData As ECwt

    End Interface

    Public Interface ICounterWeightRead

        ReadOnly Property HasError As Boolean
        ReadOnly Property CwtState As ECwtState
        ReadOnly Property CoGx As Double
        ReadOnly Property AltData As ECwt

        Function GetErrors() As List(Of ErrorReport)
        Function GetWarnings() As List(Of ErrorReport)

    End Interface
End Namespace
