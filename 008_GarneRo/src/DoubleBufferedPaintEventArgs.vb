''' <summary>
''' Passes a Graphics and clip rectangle straight to PaintEventArgs, adding nothing.
''' </summary>
Public Class DoubleBufferedPaintEventArgs : Inherits PaintEventArgs
  Public Sub New(ByVal g As Graphics, ByVal clip As Rectangle)
    MyBase.New(g, clip)
  End Sub
End Class
