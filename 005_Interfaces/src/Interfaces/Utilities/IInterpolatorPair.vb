' Returns a Double interpolated from a list of values between a low and a high
' IInterpolationRecord.
Imports StaticDataInterfaces
' ReSharper disable once CheckNamespace
Namespace Interfaces.Utilities
    Public Interface IInterpolatorPair
        Function InterpolatePair(values As IList(Of Double), lowRecord As IInterpolationRecord, highRecord As IInterpolationRecord) As Double
    End Interface
End Namespace
