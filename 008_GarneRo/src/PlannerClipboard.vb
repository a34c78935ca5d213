''' <summary>
''' Collects the result report as text and puts it, or a picture of a window, on the clipboard.
''' </summary>
Public Module PlannerClipboard
  Private ReadOnly _text As New System.Text.StringBuilder

  Public Sub ClearClipboard()
    _text.Clear()
  End Sub

  Public Sub Add(ByVal text As String)
    _text.Append(text)
  End Sub

  Public Sub NewLine()
    _text.AppendLine()
  End Sub

  Public Function IsClipboardClear() As Boolean
    Return _text.Length = 0
  End Function

  ''' <summary>
  ''' False when the clipboard cannot be written.
  ''' </summary>
  Public Function Copy() As Boolean
    Try
      Clipboard.SetText(_text.ToString())
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' The picture is left to the clipboard, which may read it after this returns.
  ''' </summary>
  Public Sub CopyImage(ByVal form As Form)
    Dim image As New Bitmap(form.Width, form.Height)
    form.DrawToBitmap(image, New Rectangle(0, 0, form.Width, form.Height))
    Clipboard.SetImage(image)
  End Sub
End Module
