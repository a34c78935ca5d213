' Splits horizontal arm data into execute, inject and read roles. IInject writes a jagged
' HorizontalPoint array, and IRead returns it whole or as one HorizontalPoint array for a given
' EArmEnvelope.
Imports Support

Namespace Interfaces.Protection.Arm
    Public Interface IHorizontal

        Interface IExecute
            Sub Execute()
        End Interface

        Interface IInject
            WriteOnly Property ToolActual As HorizontalPoint()()
        End Interface

        Interface IRead
            ReadOnly Property ToolActual(armEnvelope As Support.Protection.SystemTypes.EArmEnvelope) As HorizontalPoint()
            ReadOnly Property ToolActual As HorizontalPoint()()
        End Interface

    End Interface
End Namespace
