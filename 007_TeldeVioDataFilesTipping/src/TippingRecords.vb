Imports TeldeVio.Utilities

''' <summary>
''' A tree of sorted lists, one level per key, with the record as the leaf; the shape that
''' TippingInterpolatorDataAccess walks.
''' </summary>
Public Class TippingRecords(Of T)

  Private ReadOnly _noDims As Integer
  Private ReadOnly _root As New SortedList(Of Double, Object)

  Public Sub New(ByVal noDims As Integer)
    _noDims = noDims
  End Sub

  ''' <summary>
  ''' Takes the first noDims keys. A record already at those keys is kept unless overwrite is set.
  ''' </summary>
  Public Sub AddRecord(ByVal keys As List(Of Double), ByVal rec As T, ByVal overwrite As Boolean)
    Dim level As SortedList(Of Double, Object) = _root
    For i As Integer = 0 To _noDims - 2
      If Not level.ContainsKey(keys(i)) Then level.Add(keys(i), New SortedList(Of Double, Object))
      level = DirectCast(level(keys(i)), SortedList(Of Double, Object))
    Next
    Dim leafKey As Double = keys(_noDims - 1)
    If Not level.ContainsKey(leafKey) Then
      level.Add(leafKey, rec)
    ElseIf overwrite Then
      level(leafKey) = rec
    End If
  End Sub

  Public Sub Clear()
    _root.Clear()
  End Sub

  Public ReadOnly Property TippingInterpolatorDataAccess() As IGenericInterpolatorDataAccess
    Get
      Return New TippingInterpolatorDataAccess(_root)
    End Get
  End Property

End Class
