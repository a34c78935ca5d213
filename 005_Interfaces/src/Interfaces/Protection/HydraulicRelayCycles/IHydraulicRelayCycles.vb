' Declares Count and PersistAndReport, plus its own Dispose that does not come from IDisposable.
Namespace Interfaces.Protection.HydraulicRelayCycles
    Public Interface IHydraulicRelayCycles
        Sub Count()
        Sub PersistAndReport()
        Sub Dispose()
    End Interface
End Namespace
