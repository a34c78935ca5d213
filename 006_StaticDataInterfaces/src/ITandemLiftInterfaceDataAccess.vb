''' <summary>
''' Two read-write Boolean flags, with no save method in this contract.
''' </summary>
Public Interface ITandemLiftInterfaceDataAccess

    Property TandemHasRfLink() As Boolean

    Property InTandemLiftMode() As Boolean
End Interface
