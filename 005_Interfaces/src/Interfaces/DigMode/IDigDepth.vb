' Exposes whether dig mode is active and a depth indicator, with a nested IInject that writes the
' same two values.
Imports Support.SharedSystemTypes

Namespace Interfaces.DigMode
    Public Interface IDigDepth

        ReadOnly Property IsDigMode As Boolean
        ReadOnly Property DepthIndicator As EDepthIndicator

        Sub Process()

        Interface IInject
            WriteOnly Property DepthIndicator As EDepthIndicator
            WriteOnly Property IsDigMode As Boolean
        End Interface

    End Interface
End Namespace
