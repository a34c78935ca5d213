' Finds the left and right extremities and whether the position is in gauge. IExecute runs
' Calculate and ComputeExtremitiesTurret. IRead returns Leftest, Rightest, IsInGauge and errors,
' and IInject can overwrite IsInGauge.
Imports Support

Namespace Interfaces.Protection.InGauge
    Public Interface IInGauge

        Interface IExecute
            Sub Calculate()
            Sub ComputeExtremitiesTurret()
        End Interface

        Interface IRead
            ReadOnly Property Leftest As Double
            ReadOnly Property Rightest As Double
            ReadOnly Property IsInGauge As Boolean
            Function GetErrors() As List(Of ErrorReport)
        End Interface

        Interface IInject
            WriteOnly Property IsInGauge As Boolean
        End Interface

    End Interface
End Namespace
