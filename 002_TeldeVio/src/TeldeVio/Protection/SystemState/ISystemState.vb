' Machine state in three views. IInject sets the alternative dipper, IsLondonUnderground and low
' rail flags. IRead exposes these together with dig mode, error, z-boom position, axle lock,
' counterweight, road, stabiliser and tandem state. IExecute enters and leaves dig mode and sets
' or clears the override.
Imports TeldeVio.SharedSystemTypes.EnumAxleLockState

Namespace TeldeVio.Protection.SystemState
Public Interface ISystemState

    Interface IInject
        'This is set upon reading CRC
        '[HWSPECEXC,ALT_DIPPER]
        WriteOnly Property AltDipperFitted() As Boolean
        WriteOnly Property IsLondonUnderground() As Boolean
        WriteOnly Property IsLowRail() As Boolean
    End Interface

    Interface IRead
        ReadOnly Property AltDipperFitted() As Boolean
        ReadOnly Property JibAttached() As Boolean
        ReadOnly Property IsDigMode() As Boolean
        ReadOnly Property IsErrorDetected() As Boolean
        ReadOnly Property ZBoomPosition() As Protection.ZBoom.IZBoomMode.EzBoomPosition
        ''' <summary>
        ''' HydLoadMax is also exposed by ILiftRam and ILiftRam.IRead; this view returns it
        ''' alongside the machine flags.
        ''' </summary>
        ReadOnly Property HydLoadMax() As Double
        ReadOnly Property IsLowRail() As Boolean
        ReadOnly Property IsLondonUnderground() As Boolean
        ReadOnly Property AxleLockState() As SharedSystemTypes.EnumAxleLockState
        ReadOnly Property AltData() As SharedSystemTypes.ECwt

        ReadOnly Property IsRoad() As Boolean
        ReadOnly Property StabiliserDuty() As Boolean
        'Tandem stuff
        ReadOnly Property OneStabiliserLegDown() As Boolean
        ''' <summary>
        ''' We are using pendants
        ''' </summary>
        ReadOnly Property InTandemLift() As Boolean

        ReadOnly Property IsTandemPaired() As Boolean
        ReadOnly Property IsOverride() As Boolean
    End Interface

    Interface IExecute
        Sub StartDigMode()
        Sub ExitDigMode()
        Sub SetOverride()
        Sub ClearOverride()
        ''' <summary>
        ''' IsOverride is repeated here, so a caller that holds only IExecute can read the override
        ''' after setting or clearing it.
        ''' </summary>
        ReadOnly Property IsOverride() As Boolean
    End Interface
End Interface
End Namespace
