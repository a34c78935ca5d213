''' <summary>
''' Exposes only the Boolean TwinUnlockRailAxlesEnabled option, read-only.
''' </summary>
Public Interface ITippingFileDataAccess

    ReadOnly Property TwinUnlockRailAxlesEnabled() As Boolean

End Interface
