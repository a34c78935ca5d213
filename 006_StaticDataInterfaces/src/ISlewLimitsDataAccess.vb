Imports Support

''' <summary>
''' Read-write slew limit settings, plus read-only margins and options, and Save. Save takes no
''' arguments, so whatever it stores must come from state held by the implementer after the setters
''' ran.
''' </summary>
Public Interface ISlewLimitsDataAccess
    Property SlewLimitEnabled() As Integer

    Property SNCFSlewLimit1Enabled() As Boolean

    Property SNCFSlewLimit2Enabled() As Boolean

    Property InhibitTravelWhenSlewLimits() As Boolean

    Property ClockwiseSlewLimit() As Integer

    Property CounterClockwiseSlewLimit() As Integer

    ReadOnly Property SlewLimitStopMargin() As Integer

    ReadOnly Property PreStopSlewEnabled() As Boolean

    ReadOnly Property SlewSlowdownMargin() As Integer

    ReadOnly Property BothSlowBothWaysOnLimit() As Integer

    ReadOnly Property PreStopOptions() As Global.Support.SharedSystemTypes.EPreStopOptions

    Sub Save()
End Interface
