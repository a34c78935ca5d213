Namespace TeldeVio.Protection.BoomMounting
''' <summary>
''' Which boom, if any, is below its M-limit; stored in BackStabilityResult.ForeBoomMLimit.
''' </summary>
Public Enum EBoomMLimit
    None
    Fore
End Enum
End Namespace
