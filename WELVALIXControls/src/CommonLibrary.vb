Imports System.Runtime.InteropServices

' CommonLibrary: the helpers that CustControls, WELVALIXControls and AVCHDConverter name at the top level (Win32 calls, their key
' and message codes, the form counter and the key=value language list).
Namespace Global.CommonLibrary

    ''' <summary>
    ''' Counts the forms loaded without a skin (FormBase).
    ''' </summary>
    Public Class ThreadBusy
        Public Shared ThreadNum As Integer
    End Class

    Public Class ApiStruct
        ''' <summary>
        ''' The left mouse button goes by both names its callers use.
        ''' </summary>
        Public Enum VirtualKeyCodes As Integer
            ButtonLeft = &H1
            LeftButton = &H1
        End Enum
    End Class

    ''' <summary>
    ''' Lines of "key=value", as in the language files. A key is found by the text before the first
    ''' "=", ignoring case; lines without "=" hold no key.
    ''' </summary>
    Public Class StringList
        Private ReadOnly _lines As New List(Of String)

        Public Sub LoadFromFile(ByVal fileName As String)
            _lines.Clear()
            _lines.AddRange(System.IO.File.ReadAllLines(fileName))
        End Sub

        ''' <summary>
        ''' The line number of the key, or -1 when no line holds it.
        ''' </summary>
        Public Function IndexOf(ByVal key As String) As Integer
            Return _lines.FindIndex(Function(line) line.IndexOf("="c) >= 0 AndAlso _
                String.Equals(line.Substring(0, line.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>
        ''' The text after the first "=" on the key's line, or "" when the key is missing.
        ''' </summary>
        Public Function GetValue(ByVal key As String) As String
            Dim i As Integer = IndexOf(key)
            If i < 0 Then Return ""
            Return _lines(i).Substring(_lines(i).IndexOf("="c) + 1)
        End Function
    End Class

End Namespace

Namespace Global.CommonLibrary.Win32Api

    Public Class WindowsMessage
        Public Const WM_SYSCOMMAND As Integer = &H112
    End Class

    ''' <summary>
    ''' user32.dll; under Mono the replacement libuser32.so (stubs/user32) answers.
    ''' </summary>
    Public Class ApiFunction
        ''' <summary>
        ''' Negative while the key is down.
        ''' </summary>
        <DllImport("user32.dll")> _
        Public Shared Function GetKeyState(ByVal nVirtKey As Integer) As Short
        End Function

        <DllImport("user32.dll")> _
        Public Shared Function ReleaseCapture() As Boolean
        End Function

        <DllImport("user32.dll")> _
        Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        End Function
    End Class

End Namespace
