' Read-only wall margins, slow-down options, and track and turret geometry, plus a Save subroutine
' with no arguments.
Imports Support

Public Interface IWallsDataAccess


    ReadOnly Property OffsetBoom() As Global.Support.SharedSystemTypes.EOffsetBoom

    ReadOnly Property PreStopSlewEnabled() As Boolean

    ''' <summary>
    ''' SlowSlewWithWalls and BothSlowBothWaysOnLimit are Integer while PreStopSlewEnabled is
    ''' Boolean, so callers compare the Integers instead of testing them.
    ''' </summary>
    ReadOnly Property SlowSlewWithWalls() As Integer

    ReadOnly Property BothSlowBothWaysOnLimit() As Integer


    ReadOnly Property SpecialSensorOpt() As Global.Support.SharedSystemTypes.ESpecialSensorOpt

    ReadOnly Property WallStopMargin() As Integer

    ReadOnly Property WallNoseMarginStopLimit() As Integer

    ReadOnly Property WallSlowdownMargin() As Integer

    ReadOnly Property PreemptInSlowZone() As Integer

    ReadOnly Property SlewSlowdownMargin() As Integer


    ReadOnly Property TracksOutHalfWheelbase() As Double

    ReadOnly Property TracksFrontFromSlewCentre() As Double

    ReadOnly Property TracksBehindFromSlewCentre() As Double

    ReadOnly Property TurretHeadz() As Double

    ReadOnly Property TurretTailz() As Double

    ''' <summary>
    ''' ISlewLimitsDataAccess declares the same parameterless Save, so one class implementing both
    ''' can share a single method.
    ''' </summary>
    Sub Save()
End Interface
