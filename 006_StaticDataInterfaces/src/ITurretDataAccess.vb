''' <summary>
''' Read-only turret geometry as Double x and z coordinates and tail maxima, plus the sensor mount
''' enum that ISensorsDataAccess also exposes.
''' </summary>
Public Interface ITurretDataAccess


    ReadOnly Property TurretTailx() As Double

    ReadOnly Property TurretTailz() As Double

    ReadOnly Property TurretHeadx() As Double

    ReadOnly Property TurretHeadz() As Double

    ReadOnly Property TurretTailMax() As Double

    ReadOnly Property TurretTailMaxExtended() As Double

    ReadOnly Property CantGradSensorMount() As Global.Support.SharedSystemTypes.TurretSensorMount

End Interface
