' Interfaces that split access to the boom angle sensors by role: reading values, injecting values
' and fault flags, querying faults and calibrating. Each sensor is keyed by an EBooms member and,
' in most members, by an ESensorType side as well. Several members pair up across roles: HasError
' and HasTimedOut are written through IBoomAnglesInject and read through IBoomAnglesErrors, and
' IsSigQuest is written by injection and read through calibration.
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.SystemTypes
Imports TeldeVio.SharedSystemTypes
Namespace TeldeVio.Sensors.BoomAngles

    Public Interface IBoomAnglesValue

        ReadOnly Property RawAngle(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Double

        ''' <summary>
        ''' Both overloads are Default because Visual Basic requires every overload of a default
        ''' property to be marked that way, so callers can write angles(boom, side) or angles(boom).
        ''' </summary>
        Default ReadOnly Property FilteredCalibratedAngle(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Double
        Default ReadOnly Property FilteredCalibratedAngle(ByVal sensor As SharedSystemTypes.EBooms) As Double

        ReadOnly Property FilteredAngleVelocity(ByVal sensor As SharedSystemTypes.EBooms) As Double

        ReadOnly Property AngleTarget(ByVal sensor As SharedSystemTypes.EBooms) As Double
        ReadOnly Property AngleAhead(ByVal sensor As SharedSystemTypes.EBooms) As Double

    End Interface

    ''' <summary>
    ''' These are write-only counterparts of the value and error members, so callers can set angles
    ''' and flags but cannot read them back through this interface.
    ''' </summary>
    Public Interface IBoomAnglesInject

        Default WriteOnly Property FilteredCalibratedAngle(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Double
#Disable Warning BC40000 ' Type or member is obsolete
        Default WriteOnly Property FilteredCalibratedAngle(ByVal sensor As SharedSystemTypes.EBooms) As Double
#Enable Warning BC40000 ' Type or member is obsolete


        WriteOnly Property HasError(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Boolean
        WriteOnly Property IsSigQuest(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Boolean
        WriteOnly Property HasTimedOut(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Boolean

    End Interface

    Public Interface IBoomAnglesErrors

        'only sets having point has angle out of range is localised
        Default ReadOnly Property HasError(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Boolean
        ''' <summary>
        ''' ForeBoomAngleOutOfRange takes no boom or side, so it is one flag rather than one per
        ''' sensor.
        ''' </summary>
        ReadOnly Property ForeBoomAngleOutOfRange As Boolean
        ReadOnly Property HasTimedOut(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Boolean
        ReadOnly Property MisMatchError(ByVal sensor As SharedSystemTypes.EBooms) As Double

    End Interface

    Public Interface IBoomAnglesCalibration

        ''' <summary>
        ''' SetAngle takes a boom and degrees but no side, while the offset and inversion below are
        ''' held per side.
        ''' </summary>
        Sub SetAngle(ByVal sensor As SharedSystemTypes.EBooms, ByVal angleInDegrees As Double)

        Default Property CalibrationOffset(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Double

        Property Inversion(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Boolean
        ReadOnly Property IsSigQuest(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Boolean

#Disable Warning BC40000 ' Type or member is obsolete
        WriteOnly Property GravitySensorSettings As IAngleSensorSettings
#Enable Warning BC40000 ' Type or member is obsolete

#Disable Warning BC40000 ' Type or member is obsolete
        WriteOnly Property OffsetSensorSettings As IAngleSensorSettings
#Enable Warning BC40000 ' Type or member is obsolete

        Property Issue(ByVal sensor As SharedSystemTypes.EBooms, ByVal side As ESensorType) As Byte

    End Interface
End Namespace
