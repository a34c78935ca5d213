''' <summary>
''' Exposes only the Integer SafetySystemEnabled flag, read-only.
''' </summary>
Public Interface ISystemUpdatesDataAccess
    ReadOnly Property SafetySystemEnabled() As Integer
End Interface
