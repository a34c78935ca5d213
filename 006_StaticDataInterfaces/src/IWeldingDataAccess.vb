' Read-only welder settings: an axle lock requirement, two slew tolerances, the rail gauge, and
' ten maximum angles, left and right, at five cant points.
Imports Support

Public Interface IWeldingDataAccess

    ReadOnly Property OffsetBoom() As Global.Support.SharedSystemTypes.EOffsetBoom

    ReadOnly Property WelderAxlesMustBeLockedForDuty As Boolean

    ReadOnly Property WelderSlewToleranceToAllowMovementForNoneWelding() As Double

    ReadOnly Property WelderSlewToleranceToAllowMovementForWelding() As Double

    ReadOnly Property RailGauge() As Global.Support.SharedSystemTypes.EnumGauges

    ''' <summary>
    ''' Each cant point is its own Double property rather than an indexed one. A caller needing a
    ''' value between the points minus 150, minus 50, level, plus 50 and plus 150 must read them by
    ''' name and combine them itself.
    ''' </summary>
    ReadOnly Property WelderMaxAngleLeftAtCantMinus150() As Double

    ReadOnly Property WelderMaxAngleLeftAtCantMinus50() As Double

    ReadOnly Property WelderMaxAngleLeftAtCantLevel() As Double

    ReadOnly Property WelderMaxAngleLeftAtCantPlus50() As Double

    ReadOnly Property WelderMaxAngleLeftAtCantPlus150() As Double

    ReadOnly Property WelderMaxAngleRightAtCantMinus150() As Double

    ReadOnly Property WelderMaxAngleRightAtCantMinus50() As Double

    ReadOnly Property WelderMaxAngleRightAtCantLevel() As Double

    ReadOnly Property WelderMaxAngleRightAtCantPlus50() As Double

    ReadOnly Property WelderMaxAngleRightAtCantPlus150() As Double
End Interface
