' Reports a boom position as Left, Straight, Right or Invalid. IExecute runs Process, and IRead
' exposes the position and an error list.
Imports Support

Namespace Interfaces.Protection.Arm
    Public Interface IZBoomMode

        Enum EzBoomPosition
            Left
            Straight
            Right
            Invalid
        End Enum

        Interface IExecute
            Sub Process()
        End Interface

        Interface IRead
            ReadOnly Property ZBoomPosition As EzBoomPosition
            Function GetErrors() As List(Of ErrorReport)
        End Interface

    End Interface
End Namespace
