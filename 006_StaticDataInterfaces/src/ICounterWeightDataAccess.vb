Namespace Global.TeldeVio.Protection.CounterWeight
''' <summary>
''' Counterweight positions and option, with the arm configuration that carries it.
''' </summary>
Public Interface ICounterWeightDataAccess
    Inherits Arm.IArmConfigurations
    ReadOnly Property CounterWeightCoGx() As Double
    ReadOnly Property CounterWeightExtendedCoGx() As Double
    ReadOnly Property CounterWeightOptions() As Global.Support.SharedSystemTypes.ECounterWeightOptions
End Interface
End Namespace
