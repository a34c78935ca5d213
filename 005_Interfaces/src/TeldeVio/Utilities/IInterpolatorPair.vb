' Interpolates one Double between a low and a high record from the given values, and carries a
' hydraulic-limit flag.
Namespace TeldeVio.Utilities
Public Interface IInterpolatorPair

    Function InterpolatePair(ByVal values As IList(Of Double), _
                            ByVal lowRecord As IInterpolationRecord, _
                            ByVal highRecord As IInterpolationRecord) As Double

    Property IsHydraulicallyLimited As Boolean

End Interface
End Namespace
