' A record of Double values read by integer index, which can be cloned.
Namespace TeldeVio.Utilities
Public Interface IInterpolationRecord

    Function GetValue(ByVal index As Integer) As Double
    Function Clone() As IInterpolationRecord
End Interface
End Namespace
