''' <summary>
''' Mixes typed read-write state (LastRun, Deferred) with SaveUserData and several members declared
''' without an As clause. VB types those members as Object, so values read through them need casting
''' by the caller.
''' </summary>
Public Interface ISlewVerificationDataAccess


    Property LastRun() As String

    Property Deferred() As Integer

    Sub SaveUserData()

    ReadOnly Property SlewVerificationRunInterval()

    ReadOnly Property SlewValidationSecondAngleTime()

    Property CounterClockwiseSlewLimit()

    Property ClockwiseSlewLimit()

    Property SlewLimitEnabled()

    ReadOnly Property SlewLimitStopMargin()

    ReadOnly Property dsPassed()

    ReadOnly Property dsFailed()

    ReadOnly Property dsSlewToX()

    ReadOnly Property dsSlewRightPastDatumPoint()

    ReadOnly Property dsSlewLeftPastDatumPoint()

    ReadOnly Property dsSelectDirectionToSlew()


End Interface
