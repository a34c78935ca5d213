' Tip-type bits 4 and 8, which combine as 12, and the low error capacity.
Namespace TeldeVio.Protection.MaxCapacity
Public Module TypesAndConstants
    Public Const LowRatedCapacity = 700
    Public Const Tt1W As Integer = 1 * 4
    Public Const Tt2W As Integer = 2 * 4

End Module
End Namespace
