' Exposes the hook point in use as an EnumHookOn value.
Namespace TeldeVio.Protection.Arm
Public Interface IHookPoint

    ReadOnly Property HookPoint() As SharedSystemTypes.EnumHookOn

End Interface
End Namespace
