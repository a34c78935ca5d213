Namespace TeldeVio.Sensors.BoomAngles
    ''' <summary>
    ''' Interface defining execute behaviour of boom angles object
    ''' </summary>
    Public Interface IBoomAngleExecute

        ''' <summary>
        ''' Only operation on this interface: reads the boom angles.
        ''' </summary>
        Sub Read()

    End Interface
End Namespace
