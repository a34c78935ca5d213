''' <summary>
''' Three read-only slew options, two enums and an Integer, none of them writable or saved through
''' this contract.
''' </summary>
Public Interface ISlewAnglesDataAccess


    ReadOnly Property SlewModuleMode() As Global.Support.SharedSystemTypes.ESlewModuleMode

    ReadOnly Property PreStopOptions() As Global.Support.SharedSystemTypes.EPreStopOptions

    ReadOnly Property PreemptInSlowZone() As Integer
End Interface
