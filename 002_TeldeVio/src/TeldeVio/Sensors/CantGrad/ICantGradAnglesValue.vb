Imports TeldeVio.Protection.SystemTypes

Namespace TeldeVio.Sensors.CantGrad

    ''' <summary>
    ''' Cant and gradient angles in degrees; angles(type) takes no side and angles(type, side) one.
    ''' </summary>
    Public Interface ICantGradAnglesValue
        Default Overloads ReadOnly Property FilteredCalibratedAngle(ByVal sensor As ECantGradType) As Double
        Default Overloads ReadOnly Property FilteredCalibratedAngle(ByVal sensor As ECantGradType, ByVal side As ESensorType) As Double
    End Interface

End Namespace
