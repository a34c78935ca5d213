''' <summary>
''' Exposes only the Integer stowed locking pin flag, read-only.
''' </summary>
Public Interface ITurretStowLockingDataAccess


    ReadOnly Property TurretStowedLockingPinEnabled() As Integer

End Interface
