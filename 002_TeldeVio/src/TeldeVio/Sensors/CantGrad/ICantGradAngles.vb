' Interfaces for the cant and gradient angle sensors, split into an Execute role with a single
' Read call, value injection, error queries and calibration. Angles are keyed by an ECantGradType
' and a side. HasError, HasTimedOut, Issue and CantGradSwapped are keyed by side alone, so one
' flag covers every ECantGradType on that side.
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.SystemTypes

Namespace TeldeVio.Sensors.CantGrad


    Public Interface ICantGradAnglesExecute

        Sub Read()

    End Interface

    Public Interface ICantGradAnglesInject

        Default WriteOnly Property FilteredCalibratedAngle(ByVal sensor As ECantGradType, side As ESensorType) As Double
#Disable Warning BC40000 ' Type or member is obsolete
        Default WriteOnly Property FilteredCalibratedAngle(ByVal sensor As ECantGradType) As Double
#Enable Warning BC40000 ' Type or member is obsolete

        ''' <summary>
        ''' HasError and HasTimedOut are write-only here and are read back through
        ''' ICantGradAnglesErrors with the same side key.
        ''' </summary>
        WriteOnly Property HasError(ByVal side As ESensorType) As Boolean

        WriteOnly Property HasTimedOut(side As ESensorType) As Boolean
    End Interface

    Public Interface ICantGradAnglesErrors

        'only sets having point has angle out of range is localised
        Default ReadOnly Property HasError(side As ESensorType) As Boolean
        ReadOnly Property MisMatchError(ByVal sensor As ECantGradType) As Double

        ReadOnly Property HasTimedOut(side As ESensorType) As Boolean
    End Interface

    Public Interface ICantGradAnglesCalibration

        Sub SetAngle(ByVal sensor As ECantGradType, ByVal angleInDegrees As Double)

        Default Property CalibrationOffset(ByVal sensor As ECantGradType, side As ESensorType) As Double

        Property Inversion(ByVal sensor As ECantGradType, side As ESensorType) As Boolean
        Property Issue(side As ESensorType) As Byte

        Property CantGradSwapped(side As ESensorType) As Boolean

#Disable Warning BC40000 ' Type or member is obsolete
        WriteOnly Property SensorSettings() As IAngleSensorSettings
#Enable Warning BC40000 ' Type or member is obsolete

    End Interface

End Namespace
