''' <summary>
''' A user control whose painting is done by handlers of BufferedPaint; set DoubleBuffered to draw
''' through an off-screen buffer without flicker.
''' </summary>
Public Class DoubleBufferableControl
  Inherits UserControl

  Public Event BufferedPaint As BufferedPaintEventHandler

  Public Shadows Property DoubleBuffered As Boolean
    Get
      Return MyBase.DoubleBuffered
    End Get
    Set(ByVal value As Boolean)
      MyBase.DoubleBuffered = value
    End Set
  End Property

  Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
    MyBase.OnPaint(e)
    RaiseEvent BufferedPaint(Me, New DoubleBufferedPaintEventArgs(e.Graphics, e.ClipRectangle))
  End Sub

End Class
