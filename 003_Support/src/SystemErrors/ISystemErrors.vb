' Groups three error-status contracts nested in ISystemErrors: IError reports detection only,
' IRead adds the message text and a pressure flag, and IExecute runs CheckErrorsAndWarnings and
' exposes the top message.
Option Strict On

Imports Support.Sensors.BoomAngles

Namespace SystemErrors
  Public Interface ISystemErrors
    Public Interface IError
      ReadOnly Property IsErrorDetected As Boolean
    End Interface

    Interface IExecute
      Sub CheckErrorsAndWarnings()
      ReadOnly Property TopErrorOrWarning As String
    End Interface

    Public Interface IRead
      ReadOnly Property IsErrorDetected As Boolean
      ReadOnly Property ErrorsAndWarnings As String
      ReadOnly Property ErrorPressure As Boolean
      ReadOnly Property TopErrorOrWarning As String
    End Interface
  End Interface
End Namespace
