' IExecute writes IsWelding and restricts slew and booms. IRead reads IsWelding back with bent and
' axle flags, an offset limit and errors. Slew bend is exposed both as the SlewBent property and
' as the IsSlewBent function.
Imports Support

Namespace Interfaces.Protection.Welding
    Public Interface IWelding

        Interface IExecute
            Sub RestrictSlewAndBoomsIfWelder()
            WriteOnly Property IsWelding As Boolean
        End Interface

        Interface IRead
            ReadOnly Property IsWelding As Boolean
            ReadOnly Property OffsetBent As Boolean
            ReadOnly Property SlewBent As Boolean
            ReadOnly Property BadAxles As Boolean
            Function IsSlewBent() As Boolean
            Function GetOffsetLimit() As Double
            Function GetErrors() As List(Of ErrorReport)
        End Interface

    End Interface
End Namespace
