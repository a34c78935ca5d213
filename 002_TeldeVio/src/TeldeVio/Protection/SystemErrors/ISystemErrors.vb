' System error reporting in three views: IError gives the error flag, IRead adds message text and
' a pressure error flag, and IExecute runs the check.
Namespace TeldeVio.Protection.SystemErrors
Public Interface ISystemErrors

    Interface IError
        ReadOnly Property IsErrorDetected() As Boolean
    End Interface

    Interface IRead
        ReadOnly Property IsErrorDetected() As Boolean
        ReadOnly Property ErrorsAndWarnings() As String
        ReadOnly Property ErrorPressure() As Boolean
        ReadOnly Property TopErrorOrWarning() As String
    End Interface

    Interface IExecute
        Sub CheckErrorsAndWarnings()
        ReadOnly Property TopErrorOrWarning() As String
    End Interface

End Interface
End Namespace
