' Read-only angle sensor settings: three filter counters and a pre-stop lead time as a Double.
Namespace TeldeVio.DataFiles
Public Interface IAngleSensorSettings
    ReadOnly Property AngleFilterCounter() As Integer
    ReadOnly Property VelocityFilterCounter() As Integer
    ReadOnly Property VelocityFilterCounter2() As Integer
    ReadOnly Property PreStopLeadTime() As Double
End Interface
End Namespace
