' Declares the delegate signature that buffered paint handlers must match, receiving the sender
' and its paint arguments.
Option Explicit On
Option Strict On

Public Delegate Sub BufferedPaintEventHandler(sender As Object, args As DoubleBufferedPaintEventArgs)
