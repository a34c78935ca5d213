' Exposes a read-only IsOffset and a read-write user-limit flag, with two parameterless actions
' that determine the offset and apply its cut.
Imports Support

Namespace Interfaces.Protection.OffsetSwingBoom
    Public Interface IOffsetSwingBoom

        ReadOnly Property IsOffset As Boolean
        Property UserIsDefiningWallOrSlewLimit As Boolean

        Sub DetermineIfOffset()
        Sub CutOffsetBoomIfSwitchedWithLimitSet()

    End Interface
End Namespace
