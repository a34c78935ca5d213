' Interfaces for the slew angle sensor, split into an Execute role with one Read call, values,
' injection, errors and calibration. Unlike the boom and cant interfaces, there is no sensor
' argument. Members take either nothing, which means the slew as a whole, or an ESensorType side.
' Calibration adds per-side configuration, slew-per-revolution counts and an inversion reset,
' alongside the offset and inversion that the other sensors also have.
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.SystemTypes

Namespace TeldeVio.Sensors.Slew
    Public Interface ISlewAnglesExecute

        Sub Read()


    End Interface
    Public Interface ISlewAnglesValue

        ''' <summary>
        ''' None of the FilteredCalibratedAngle overloads can be Default, because a Visual Basic
        ''' default property needs a parameter and the side-less overload has none.
        ''' </summary>
        ReadOnly Property FilteredCalibratedAngle() As Double
        ReadOnly Property FilteredCalibratedAngle(side As ESensorType) As Double

        ReadOnly Property RawAngle(side As ESensorType) As Double

        ReadOnly Property AngleVelocity() As Double
        ReadOnly Property FilteredAngleVelocity() As Double
        ReadOnly Property FilteredAngleVelocity(side As ESensorType) As Double

        ReadOnly Property AngleTarget() As Double
        ReadOnly Property AngleAhead() As Double

        ReadOnly Property IsAllocated(side As ESensorType)

        ''' <summary>
        ''' TeethPerRev, CalibratedAngle and ValueAvailable exist per side only, with no whole-slew
        ''' form.
        ''' </summary>
        ReadOnly Property TeethPerRev (side As ESensorType) As Integer
        ReadOnly Property CalibratedAngle (side As ESensorType) As Double
        ReadOnly Property ValueAvailable(side As ESensorType) As Boolean


    End Interface

    Public Interface ISlewAnglesInject

        WriteOnly Property FilteredCalibratedAngle(side As ESensorType) As Double
        WriteOnly Property FilteredCalibratedAngle() As Double

        WriteOnly Property HasError(side As ESensorType) As Boolean
        WriteOnly Property HasTimedOut(side As ESensorType) As Boolean

    End Interface

    Public Interface ISlewAnglesErrors

        Default ReadOnly Property HasError(side As ESensorType) As Boolean
        ReadOnly Property HasTimedOut (side As ESensorType) As Boolean

        ''' <summary>
        ''' MisMatchError takes no side and returns a Double, unlike the per-side Boolean flags
        ''' around it.
        ''' </summary>
        ReadOnly Property MisMatchError() As Double

        ReadOnly Property SlewConfigError (side As ESensorType) As Boolean
        ReadOnly Property SlewConfigStartConfig(side As ESensorType) As Boolean

    End Interface

    Public Interface ISlewAnglesCalibration

        Sub SetAngle(ByVal angleInDegrees As Double)

        Property CalibrationOffset(side As ESensorType) As Double

        Property Inversion(side As ESensorType) As Boolean
        Property Issue(side As ESensorType) As Byte

#Disable Warning BC40000 ' Type or member is obsolete
        WriteOnly Property SensorSettings() As IAngleSensorSettings
#Enable Warning BC40000 ' Type or member is obsolete

        ''' <summary>
        ''' Configuration is the default member, so calibration(side) gets or sets that side's
        ''' ESlewSensorType.
        ''' </summary>
        Default Property Configuration (side As ESensorType) As ESlewSensorType

        Property SlewPerRev(side As ESensorType) As Integer

        Property InversionReset(side As ESensorType) As Boolean

        ReadOnly Property SlewCount(side As ESensorType) As Integer

    End Interface

    ''' <summary>
    ''' ISlewAngles exposes only the whole-slew filtered angle, a subset of ISlewAnglesValue.
    ''' </summary>
    Public Interface ISlewAngles


        ReadOnly Property FilteredCalibratedAngle() As Double


    End Interface
End Namespace
