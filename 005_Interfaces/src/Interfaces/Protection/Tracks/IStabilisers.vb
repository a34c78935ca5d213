' Stabiliser contract. IExecute runs Process, IInject sets the pattern and three flags, IRead
' reads them back with warnings, and IUi receives operator responses.
Imports Support

Namespace Interfaces.Protection.Tracks
    Public Interface IStabilisers

        Interface IExecute
            Sub Process()
        End Interface

        Interface IInject
            WriteOnly Property StabiliserPattern As Integer
            WriteOnly Property AreStabilisersDeployed As Boolean
            WriteOnly Property StabiliserDuty As Boolean
            WriteOnly Property StabilisersNotStowed As Boolean
        End Interface

        Interface IRead
            ReadOnly Property StabiliserDuty As Boolean
            ReadOnly Property StabiliserPattern As Integer
            ReadOnly Property AreStabilisersDeployed As Boolean
            ReadOnly Property StabilisersNotStowed As Boolean
            Function GetWarnings() As List(Of ErrorReport)
        End Interface

        ''' <summary>
        ''' AcceptReject takes True to accept a deployment and False otherwise, and
        ''' WarningPopupClosed reports that the popup has gone.
        ''' </summary>
        Interface IUi
            Sub AcceptReject(acceptDeployment As Boolean)
            Sub WarningPopupClosed()
        End Interface
    End Interface
End Namespace
