Imports System.Runtime.InteropServices

''' <summary>
''' The program's binding of the video engine (EncoderDLL.dll) and of the user32 calls it makes.
''' GetMediaInfo and SetWindowPos come from Utility.EncoderDLL; the members here bind the same
''' native entry points under the names this program calls them by.
''' </summary>
Public Class EncoderDLL
    Inherits Utility.EncoderDLL

    ''' <summary>
    ''' Converts Count items on the engine's own thread and returns 0 at once; hMsg receives the
    ''' state and end messages.
    ''' </summary>
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Convert", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function StartConvert(ByVal ConvertItem As IntPtr, ByVal Count As Int32, ByVal ConvertOpts As IntPtr, ByVal hRendParent As IntPtr, ByVal C_rendWidth As Int32, ByVal C_rendHeight As Int32, ByVal hMsg As IntPtr) As Int32
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Abort", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function AbortVideo() As Integer
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Pause", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function VideoPause() As Integer
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Resume", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function ResumeVideo() As Integer
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetCurrentTime", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function GetCurrentTime() As Long
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetDuration", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function GetDuration() As Long
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_RenderSeek", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function SetCurrentTime(ByVal pos As Long) As Integer
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Render_SetCrop", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function SetCrop(ByVal cx As Int32, ByVal cy As Int32, ByVal cWidth As Int32, ByVal cHeight As Int32) As Int32
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Render", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function VideoPlayer(ByVal MediaItem As IntPtr, ByVal hParent As IntPtr, ByVal mWindowWidth As Int32, ByVal mWindowHeight As Int32, ByVal Count As Integer, ByVal hCorpParent As IntPtr, ByVal mCropWindowWidth As Int32, ByVal mCropWindowHeight As Int32) As Integer
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_SetMsgHWND", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Sub SetMessageHwind(ByVal hMsgWind As IntPtr)
    End Sub
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Destory", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function Destory() As Integer
    End Function
    ''' <summary>
    ''' Writes the frame at timepos (microseconds) of fileName to the image path tempFolder.
    ''' </summary>
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetMediaInfo2", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function GetMediaInfoImg(ByVal fileName As IntPtr, ByVal tempFolder As IntPtr, <Out()> ByRef mediaInfo As IntPtr, ByVal timepos As Int64) As Integer
    End Function
    ''' <summary>
    ''' Reads the file's tags into a MetaDataInfos block owned by the engine; 0 on success.
    ''' </summary>
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetMetaDataInfo", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function getMetaDataInfo(ByVal fileName As IntPtr, <Out()> ByRef metaDataInfos As IntPtr, ByVal imageFileName As IntPtr) As Integer
    End Function
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_SetMetaDataInfo", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function SetMetaDataInfo(ByVal fileName As IntPtr, ByVal metaDataInfos As IntPtr) As Integer
    End Function
    ''' <summary>
    ''' 0 when the output type (an ANSI extension such as "mp4") can carry metadata.
    ''' </summary>
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_CheckFile", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function CheckFile(ByVal extName As IntPtr) As Integer
    End Function
    ''' <summary>
    ''' Writes the frame at the play position to the (UTF-16) image path; its extension names the
    ''' picture format.
    ''' </summary>
    <DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_ClipPicture", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function ClipPicture(ByVal imageFileName As IntPtr) As Integer
    End Function

    <DllImport("user32.dll")> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer
    End Function
    <DllImport("user32.dll")> _
    Public Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal lpfn As HookProc, ByVal hInstance As IntPtr, ByVal threadId As Integer) As Integer
    End Function
    <DllImport("user32.dll")> _
    Public Shared Function CallNextHookEx(ByVal idHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer
    End Function
    <DllImport("user32.dll")> _
    Public Shared Function UnhookWindowsHookEx(ByVal idHook As Integer) As Boolean
    End Function

    Public Delegate Function HookProc(ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure POINT
        Public x As Integer
        Public y As Integer
    End Structure

    ''' <summary>
    ''' The lParam of a low-level mouse hook call (MSLLHOOKSTRUCT).
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure MouseLLHookStruct
        Public pt As POINT
        Public mouseData As Integer
        Public flags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure
End Class
