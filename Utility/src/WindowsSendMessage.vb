' Wraps Win32 window messaging: FindWindow and SendMessage reach another window, and
' ReceivCopyData unpacks a received WM_COPYDATA payload into managed bytes.
Imports System
Imports System.Runtime.InteropServices
Public Class WindowsSendMessage
    Public Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure
    ''' <summary>
    ''' Strings are marshaled inline as fixed 1024-character buffers, so the structure always has
    ''' the same size when marshaled.
    ''' </summary>
    Public Structure TAGWINDOWSMESSAGE
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1024)> _
        Public FormName As String
        Public FormHandle As IntPtr
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1024)> _
        Public ControlType As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1024)> _
        Public ControlName As String
    End Structure
    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_USER As Integer = &H608
    Public Const WM_SHOWWINDOW As Integer = &H18
    Public Const WM_SIZE As Integer = &H5

    <DllImport("user32.dll")> _
    Public Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The sender's buffer is valid only while the message is being handled, so the bytes are
    ''' copied out at once; a cbData of 0 gives an empty array.
    ''' </summary>
    Public Shared Sub ReceivCopyData(ByRef m As System.Windows.Forms.Message, ByRef dwData As Integer, ByRef lpdata As Byte())
        Dim str As New COPYDATASTRUCT()
        str = DirectCast(m.GetLParam(GetType(COPYDATASTRUCT)), COPYDATASTRUCT)
        dwData = str.dwData.ToInt32()
        ReDim lpdata(str.cbData - 1)
        Marshal.Copy(str.lpData, lpdata, 0, str.cbData)
        m.Result = IntPtr.Zero
    End Sub
End Class
