Imports TeldeVio.Protection.ZBoom.IZBoomMode.EzBoomPosition
Imports TeldeVio.SharedSystemTypes.ECwtState
Imports TeldeVio.SharedSystemTypes.EnumAxleLockState

Namespace TeldeVio.Protection.BackStability

''' <summary>
''' Stable has the value 0, so an unset state reads as Stable.
''' </summary>
Public Enum EStablityState
    Stable
    CutLeftSlew
    CutRightSlew
End Enum

Public Interface IBackStabilityExecute

    ''' <summary>
    ''' The state depends on both the counterweight and axle lock states, so each call passes both.
    ''' </summary>
    ReadOnly Property StabilityState(ByVal cwtState As SharedSystemTypes.ECwtState, ByVal lockState As SharedSystemTypes.EnumAxleLockState) As EStablityState

    ''' <summary>
    '''  Object caculates max slew angle for rear Backwards stability using
    '''  tabulated software
    ''' </summary>
    ''' <param name="cwtState">Current counterweight state</param>
    ''' <param name="lockState">Enumerated axle locked state</param>
    ''' <param name="hookHeight">Verticle height of hook from current slew height</param>
    ''' <returns>Calculated maximum slew process</returns>
    ReadOnly Property MaxStubAngle(ByVal cwtState As SharedSystemTypes.ECwtState, ByVal lockState As SharedSystemTypes.EnumAxleLockState, ByVal hookHeight As Double) As Double?

End Interface
End Namespace
