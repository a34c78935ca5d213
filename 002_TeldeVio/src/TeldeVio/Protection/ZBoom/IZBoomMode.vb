' Z-boom mode: a position of Left, Straight, Right or Invalid, a mismatch flag written through
' IInject and read through IRead, and a Process step.
Namespace TeldeVio.Protection.ZBoom
Public Interface IZBoomMode


    Enum EzBoomPosition
        Left
        Straight
        Right
        Invalid
    End Enum

    Interface IInject

        WriteOnly Property ZBoomMismatch() As Boolean
    End Interface

    Interface IRead

        ReadOnly Property ZBoomPosition() As EzBoomPosition
        ReadOnly Property ZBoomMismatch() As Boolean
    End Interface

    Interface IExecute
        Sub Process()
    End Interface

End Interface
End Namespace
