Imports Support

Namespace Interfaces.Protection.RoadRail

    ''' <summary>
    ''' Splits one feature into three nested contracts, so a caller can hold only the part it needs:
    ''' running Process, injecting the road state, or reading flags and warnings.
    ''' </summary>
    Public Interface IRoadRail

        Interface IExecute
            Sub Process()
        End Interface

        Interface IInject
            ''' <summary>
            ''' Write-only, so an IInject holder can set the road state but must read it back
            ''' through IRead.
            ''' </summary>
            WriteOnly Property IsRoad As Boolean
        End Interface

        Interface IRead
            ReadOnly Property IsRoad As Boolean
            ReadOnly Property RoadRailError As Boolean
            ReadOnly Property NoBrakes As Boolean
            ''' <summary>
            ''' RoadRailError, NoBrakes and UcPlcMismatch are separate flags; this interface returns
            ''' warnings, not errors.
            ''' </summary>
            ReadOnly Property UcPlcMismatch As Boolean
            ReadOnly Property HasSwitchedToRail As Boolean
            Function GetWarnings() As List(Of ErrorReport)
        End Interface

    End Interface

End Namespace
