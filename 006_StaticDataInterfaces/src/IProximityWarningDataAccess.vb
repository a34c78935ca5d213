''' <summary>
''' Exposes one Boolean flag and four read-only String values; nothing can be written through this
''' contract.
''' </summary>
Public Interface IProximityWarningDataAccess

    ReadOnly Property ProximityWarningEnabled() As Boolean

    ReadOnly Property DriversTagMissingString() As String

    ReadOnly Property TooManyTagsInZoneAtStartup() As String

    ReadOnly Property DriversTagNotAcknowledged() As String

    ReadOnly Property DriversTagAcknowledged() As String

End Interface
