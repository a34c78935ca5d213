Imports TeldeVio.Utilities
Imports TeldeVio.SharedSystemTypes

Public Class TippingInterpolatorDataAccess
  Implements IGenericInterpolatorDataAccess

#Region "Constructor"

  Private ReadOnly _root As SortedList(Of Double, Object)
  Public Sub New(ByVal root As SortedList(Of Double, Object))
    _root = root
  End Sub

#End Region

#Region "IGenericInterpolatorDataAccess Methods"
  ''' <summary>
  ''' Every key but the last selects a nested SortedList, and the last selects the record. Keys
  ''' must match stored values exactly, or Item throws. An empty key list throws on the final
  ''' index.
  ''' </summary>
  Function GetLeaf(ByVal keys As List(Of Double)) As IInterpolationRecord Implements IGenericInterpolatorDataAccess.GetLeaf
    If _root IsNot Nothing Then
      'Navigate to the required chart
      Dim firstLevelSortedList As SortedList(Of Double, Object) = _root

      'Navigate down the Data tree
      For i As Integer = 0 To keys.Count - 2
        firstLevelSortedList = firstLevelSortedList.Item(keys(i))
      Next i

      'Return the record
      Return firstLevelSortedList.Item(keys(keys.Count - 1))
    Else
      Return Nothing
    End If
  End Function

  Public Function GetHighLowKeys(param As Double, isWrap As Boolean, keys As IList(Of Double)) As Double() Implements IGenericInterpolatorDataAccess.GetHighLowKeys
    'Get the correct chart, i.e. go to the leaf of the root (SortedList)
    Dim interpArray As SortedList(Of Double, Object) = _root

    ' All keys are consumed here, so the list reached is the one whose keys bracket param.
    If keys IsNot Nothing Then
      'Get the key I want either from the interfacing load or slew speed
      For Each Key As Double In keys
        'Go through the Data tree to find the chart
        interpArray = interpArray(Key)
      Next
    End If

    'Return error if the chart is empty
    If interpArray.Keys.Count <= 0 Then
      Throw New BadData("Missing interpolation data")
    ElseIf interpArray.Keys.Count = 1 Then
      ' With a single key both ends are equal, so there is nothing to interpolate between.
      Return {interpArray.Keys(0), interpArray.Keys(0)}
    End If

    'Find the two keys for interpolation
    If param <= interpArray.Keys(0) Then
      'Hit low clamp
      Return {interpArray.Keys(0), interpArray.Keys(1)}
    ElseIf param >= interpArray.Keys(interpArray.Keys.Count - 1) Then
      'Hit high clamp
      If isWrap Then
        'wrap
        Return {interpArray.Keys(interpArray.Keys.Count - 1), interpArray.Keys(0)}
      Else
        'no wrap
        Return {interpArray.Keys(interpArray.Keys.Count - 2), interpArray.Keys(interpArray.Keys.Count - 1)}
      End If
    Else
      'Interpolation between keys
      Return FindKeyPair(interpArray.Keys, param)
    End If
  End Function

  ''' <summary>
  ''' Callers pass only first key &lt; param &lt; last key. Intervals are half-open, so param 5
  ''' gives {5,10}. If no interval matches, {0,0} is returned.
  ''' </summary>
  Private Function FindKeyPair(ByVal keys As IList(Of Double), ByVal param As Double) As Double()
    Dim keypair(1) As Double
    Dim param1 As Double = keys(0)
    For Each Param2 As Double In keys
      If param >= param1 And param < Param2 Then
        keypair(0) = param1
        keypair(1) = Param2
        Exit For
      Else
        param1 = Param2
      End If
    Next
    Return keypair
  End Function
#End Region

#Region "Exceptions"
  ''' <summary>
  ''' The class is private, so outside callers can only catch this as Exception.
  ''' </summary>
  Private Class BadData
    Inherits Exception
    Public Sub New(ByVal message As String)
      MyBase.New(message)
    End Sub
  End Class
#End Region

End Class
