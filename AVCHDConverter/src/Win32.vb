Imports System.Runtime.InteropServices

''' <summary>
''' The user32 calls the borderless forms use to start a window drag, and the halves of a
''' message's LParam.
''' </summary>
Friend NotInheritable Class Win32
    <DllImport("user32.dll", ExactSpelling:=True)> _
    Public Shared Function ReleaseCapture() As Boolean
    End Function

    <DllImport("user32.dll", ExactSpelling:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    Public Shared Function LOWORD(ByVal value As Integer) As Integer
        Return value And &HFFFF
    End Function

    Public Shared Function HIWORD(ByVal value As Integer) As Integer
        Return (value >> 16) And &HFFFF
    End Function
End Class
