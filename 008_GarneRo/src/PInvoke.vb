Imports System.Runtime.InteropServices

''' <summary>
''' Window calls of user32, used to bring the help viewer back to the front.
''' </summary>
Friend NotInheritable Class PInvoke
  <DllImport("user32.dll")>
  Public Shared Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
  End Function

  <DllImport("user32.dll")>
  Public Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
  End Function
End Class
