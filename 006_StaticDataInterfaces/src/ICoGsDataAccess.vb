Namespace Global.TeldeVio.Protection.CoGs
''' <summary>
''' Masses and centres of gravity of the base, body and counterweight. RoadStubPinYToOrigin comes
''' from IHeightDataAccess.
''' </summary>
Public Interface ICoGsDataAccess
    Inherits Height.IHeightDataAccess
    ReadOnly Property ExcavatorBaseMass() As Double
    ReadOnly Property RoadBaseCoGx() As Double
    ReadOnly Property CounterWeightMass() As Double
    ReadOnly Property CounterWeightCoGy() As Double
    ReadOnly Property ConsolidatedExcavatorBodyMass() As Double
    ReadOnly Property ConsolidatedExcavatorCoGx() As Double
    ReadOnly Property ConsolidatedExcavatorCoGy() As Double
End Interface
End Namespace
