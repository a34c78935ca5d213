' Exposes the total and unacknowledged incursion counts, parameterless Process and AcknowledgeTag
' calls, and an error list.
Imports Support

Namespace Interfaces.Protection.PWS
    Public Interface IProximityWarning

        ReadOnly Property TotalNumberOfIncursionsInZone As Integer
        ReadOnly Property NumberOfUnacknowledgedIncursionsInZone As Integer

        Sub Process()
        Sub AcknowledgeTag()
        Function GetErrors() As List(Of ErrorReport)

    End Interface
End Namespace
