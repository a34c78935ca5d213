' Contract with one parameterless Read call that returns nothing.
Namespace Interfaces.ExternalModules
    Public Interface IGosplcExecute
        Sub Read()
    End Interface
End Namespace
