''' <summary>
''' Read-only contract of five String members, with no way to write or reload them through it.
''' </summary>
Public Interface IRfTandemDataAccess


    ReadOnly Property DsNotPairedWarning() As String

    ReadOnly Property DsPairedMachineInMotionCut() As String

    ReadOnly Property DsTandemRelease() As String

    ReadOnly Property DsMachineBecameUnpaired() As String

    ReadOnly Property DsPairedMachineInOverload() As String

End Interface
