' Declares the PSEncoder.dll context calls and the user32 window-positioning call of the partial
' EncoderDLL class. PSCreateContext returns an Integer context that PSCreate, PSFromImage,
' PSGetTimer and PSPictures take as their first argument, and that PSDestroyContext also takes.
' The options for each of those calls come as a MediaInfo type.
Imports System.Runtime.InteropServices
Public Class EncoderDLL
    ''' <summary>
    ''' HandleRef keeps the managed owner of each window handle alive until the native call returns,
    ''' and ExactSpelling makes the runtime look up SetWindowPos under exactly that name.
    ''' </summary>
    <DllImport("user32.dll", ExactSpelling:=True, CharSet:=CharSet.Auto)> _
    Public Shared Function SetWindowPos(ByVal hWnd As HandleRef, ByVal hWndInsertAfter As HandleRef, ByVal x As Int32, ByVal y As Int32, ByVal cx As Int32, ByVal cy As Int32, ByVal flags As Int32) As Boolean
    End Function
    <DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function PSCreateContext() As Integer
    End Function
    <DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function PSDestroyContext(ByVal PSContext As Integer) As Double
    End Function
    ''' <summary>
    ''' logofile is an unmanaged pointer supplied by the caller, and unlike the other PS calls here
    ''' this one takes no context.
    ''' </summary>
    <DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function PSLoadLogo(ByVal logofile As IntPtr) As Integer
    End Function
    <DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function PSCreate(ByVal PSContext As Integer, ByVal opt As MediaInfo.PSVideo) As Integer
    End Function
    <DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
       Public Shared Function PSFromImage(ByVal pContext As Integer, ByVal opt As MediaInfo.PSEnc) As Integer
    End Function
    <DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function PSGetTimer(ByVal PSContext As Integer) As Double
    End Function
    <DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function PSPictures(ByVal pContext As Integer, ByVal opt As MediaInfo.PSPic) As Integer
    End Function
End Class
