' Contract with one ApplyDefault function that returns a Boolean to its caller.
Namespace Interfaces
    Public Interface IInputDefaults
        Function ApplyDefault() As Boolean
    End Interface
End Namespace
