' Fetches an interpolation record for a list of keys, and the high and low keys around a
' parameter, optionally wrapping.
Namespace TeldeVio.Utilities
Public Interface IGenericInterpolatorDataAccess
    Function GetLeaf(ByVal keys As List(Of Double)) As IInterpolationRecord

    Function GetHighLowKeys(ByVal param As Double, ByVal isWrap As Boolean, ByVal indices As IList(Of Double)) As Double()
End Interface
End Namespace
