Namespace TeldeVio.Sensors.BoomAngles

    ''' <summary>
    ''' One filtered, calibrated angle in degrees for each boom sensor.
    ''' </summary>
    Public Interface IBooms
        Default Property FilteredCalibratedAngle(ByVal sensor As SharedSystemTypes.EBooms) As Double
    End Interface

    Public Interface IBoomAngleBase
        Inherits IBooms
    End Interface

    ''' <summary>
    ''' The angles the booms are at now.
    ''' </summary>
    Public Interface IBoomAngleCurrent
        Inherits IBoomAngleBase
    End Interface

    ''' <summary>
    ''' The angles the booms are about to reach.
    ''' </summary>
    Public Interface IBoomAnglePreemptive
        Inherits IBoomAngleBase
    End Interface

End Namespace
