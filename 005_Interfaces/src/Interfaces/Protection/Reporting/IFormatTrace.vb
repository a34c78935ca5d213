' Builds trace and log text: a header, a trace line, an Integer status, a startup line from
' driver, version and configuration, and an overload line.
Imports Support.FactoryConfigurations

Namespace Interfaces.Protection.Reporting
    Public Interface IFormatTrace
        Function FormatHeader() As String
        Function FormatTraceString() As String
        Function BuildMcStatus() As Integer
        Function GetStartupLogString(driverId As String, swVersion As String, factorySetting As EConfigurations)
        Function GetOverloadedLoggerString() As String
    End Interface
End Namespace
