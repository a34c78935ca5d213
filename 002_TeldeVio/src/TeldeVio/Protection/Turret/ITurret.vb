Imports TeldeVio.Protection.SystemTypes
Imports TeldeVio.Utilities
Imports TeldeVio.SharedSystemTypes.TurretSensorMount

Namespace TeldeVio.Protection.Turret
''' <summary>
''' Defines the interface for a turret object.
''' </summary>
''' <remarks>
''' The turret object contains information about the slope of the turret which determines
''' a great deal of the output channels.
''' </remarks>
Public Interface ITurret

    ''' <summary>
    ''' Sensor is read-write, so the mounting can be changed after construction.
    ''' </summary>
    Property Sensor() As SharedSystemTypes.TurretSensorMount

    ''' <summary>
    ''' Gets turrets pitch in degrees.
    ''' </summary>
    ReadOnly Property Pitch() As Double

    ''' <summary>
    ''' Gets turrets roll in degrees.
    ''' </summary>
    ReadOnly Property Roll() As Double


    ''' <summary>
    ''' Gets the  cant angle of the rear of the machine in degrees.
    ''' </summary>
    ReadOnly Property CantAngle() As Double

    ''' <summary>
    ''' Gets the gradient angle of the rear of the machine in degrees.
    ''' </summary>
    ReadOnly Property GradAngle() As Double


    ''' <summary>
    ''' Single update step for the turret, whose pitch, roll, cant and gradient angles are read
    ''' through the properties above.
    ''' </summary>
    Sub Execute()

    ''' <summary>
    ''' Gets the rear most corners of the machine's base. Opposite to the direction the boom is pointing.
    ''' </summary>
    ''' <value>Two points in a horizontal plane, transverse to, and either side of the rear of the machine.</value>
    ''' <returns>Always an array of 2.</returns>
    ''' <remarks>Each point's Z coordinate is the max point. The X coordinate positive value is always in the counter clockwise direction
    ''' It is the negative value is always in the clockwise direction.</remarks>
    ReadOnly Property GetRearCorners(ByVal slewAngle As Double) As HorizontalPoint()


End Interface
End Namespace
