' Reports whether the engine is on and two remote deadman switch conditions, and returns separate
' error and warning lists.
Imports Support

Namespace Interfaces.Protection.Engine
    Public Interface IEngine
        Function EngineOn() As Boolean
        Function RemoteDeadmanSwitchFault() As Boolean
        Function RemoteDeadmanSwitchActivated() As Boolean
        Function GetErrors() As List(Of ErrorReport)
        Function GetWarnings() As List(Of ErrorReport)
    End Interface
End Namespace
