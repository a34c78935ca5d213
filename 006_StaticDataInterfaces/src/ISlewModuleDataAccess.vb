''' <summary>
''' Two read-only mode enums and one write-only indexed value.
''' </summary>
Public Interface ISlewModuleDataAccess

    ReadOnly Property SlewModuleMode() As Global.Support.SharedSystemTypes.ESlewModuleMode

    ReadOnly Property SlewModuleEdgeMode() As Global.Support.SharedSystemTypes.ESlewModuleEdgeMode
    ''' <summary>
    ''' This is Default and WriteOnly, so callers write obj(side) = count and cannot read the value
    ''' back through this contract.
    ''' </summary>
    Default WriteOnly Property SlewPerRev(ByVal side As Global.Support.SharedSystemTypes.ESensorType) As Integer
End Interface
