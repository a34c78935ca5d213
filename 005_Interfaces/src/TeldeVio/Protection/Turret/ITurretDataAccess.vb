' Turret data for a machine: make, model, x and z head and tail positions, and the turret tail
' maximum in normal and extended form, added to the inherited machine properties.
Namespace TeldeVio.Protection.Turret
Public Interface ITurretDataAccess
    Inherits MaxCapacity.IMachineProperties
    ReadOnly Property Make() As String
    ReadOnly Property Model() As String
    ReadOnly Property TurretTailx() As Double
    ReadOnly Property TurretTailz() As Double
    ReadOnly Property TurretHeadx() As Double
    ReadOnly Property TurretHeadz() As Double
    ReadOnly Property TurretTailMax() As Double
    ReadOnly Property TurretTailMaxExtended() As Double
End Interface
End Namespace
