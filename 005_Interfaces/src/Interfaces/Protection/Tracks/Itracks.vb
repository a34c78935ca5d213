' IExecute runs Process, and IRead exposes whether the tracks are in, out or in mismatch, with
' warnings.
Imports Support

Namespace Interfaces.Protection.Tracks
    Public Interface ITracks

        Interface IExecute
            Sub Process()
        End Interface

        Interface IRead
            ReadOnly Property TracksInMismatch As Boolean
            ReadOnly Property TracksIn As Boolean
            ReadOnly Property TracksOut As Boolean
            Function GetWarnings() As List(Of ErrorReport)
        End Interface

    End Interface
End Namespace
