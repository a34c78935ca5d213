' Two slow-down flags that can be read and written, and a CutFastOutputs action.
Namespace Interfaces.Protection.HydraulicCutsAndAlarms
    Public Interface ISlowDowns
        Property SlowSlew As Boolean
        Property SlowHeight As Boolean
        Sub CutFastOutputs()
    End Interface
End Namespace
