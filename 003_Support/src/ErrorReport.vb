''' <summary>
''' Pairs an identifier with an unsigned order number so that reports sort by order alone.
''' </summary>
Public Class ErrorReport
    Implements IComparable(Of ErrorReport)

    Public ReadOnly Order As UInteger
    Public ReadOnly Identifier As String


    Public Sub New(ByVal o As UInteger, ByVal id As String)
        Me.Order = o
        Me.Identifier = id
    End Sub

    Public Function CompareTo(ByVal other As ErrorReport) As Integer Implements System.IComparable(Of ErrorReport).CompareTo
        ' Identifiers play no part, so two reports with equal Order compare as equal. A Nothing
        ' other throws.
        Return Me.Order.CompareTo(other.Order)
    End Function

End Class
