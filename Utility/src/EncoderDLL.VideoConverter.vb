' Declares the native entry points the EncoderDLL class uses for probing, previewing, converting
' and decoding media, split between two libraries: EncoderDLL.dll holds the VideoConverter_
' exports, and PSEncoder.dll holds the log file and Decoder exports. Some control calls, such as
' DvdMark_Pause and DvdMark_Abort, take no handle. The Obj and OnCurThread variants instead take
' an explicit converter handle of the kind VideoConverter_CreateConverterObj returns, and
' VideoConverter_DestoryObj also takes that handle. The decoder calls follow the same shape:
' DecoderRender yields the handle that the position, seek, pause, resume and destroy calls take.
Imports WELVALIX.Controls
Imports System.Runtime.InteropServices
Partial Public Class EncoderDLL
	'create log file
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function CreateLogFile() As Integer
	End Function
	''' <summary>
	''' Path and folder arrive as raw IntPtr, so the caller must supply unmanaged string buffers
	''' (for example from Marshal.StringToHGlobalAnsi) and free them itself. On return, mediaInfo
	''' holds an address written by the native side, which the caller reads through Marshal
	''' functions.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetMediaInfo", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function GetMediaInfo(ByVal fileName As IntPtr, ByVal tempFolder As IntPtr, <Out()> ByRef mediaInfo As IntPtr, ByVal Disable As Int32) As Integer

	End Function
	''' <summary>
	''' Differs from GetMediaInfo only in its last argument: a 64-bit timepos where GetMediaInfo
	''' takes a 32-bit Disable value.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetMediaInfo2", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function GetMediaInfo2(ByVal fileName As IntPtr, ByVal tempFolder As IntPtr, <Out()> ByRef mediaInfo As IntPtr, ByVal timepos As Int64) As Integer
	End Function
	''' <summary>
	''' The four Integers go by value as 32-bit ints giving x, y, width and height, the same layout
	''' Dvdmark_SetCrop uses.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Render_SetWatermark", CallingConvention:=CallingConvention.StdCall)> _
	   Public Shared Sub Dvdmark_SetWatermark(ByVal cx As Integer, ByVal cy As Integer, ByVal cwidth As Integer, ByVal cheight As Integer)
	End Sub
	''' <summary>
	''' Unlike SetWindowPos in the other part of this class, this takes a bare IntPtr rather than a
	''' HandleRef, so nothing here keeps the owning managed window object alive during the call.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_SetMsgHWND", CallingConvention:=CallingConvention.StdCall)> _
	   Public Shared Sub Dvdmark_SetMessageHwind(ByVal hMsgWind As IntPtr)
	End Sub
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Resume", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_Resume() As Integer
	End Function
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Abort", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_Abort() As Integer
	End Function
	''' <summary>
	''' EntryPoint must match the native export name exactly, so the spelling in that string cannot
	''' change independently of the library.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Destory", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_Destory() As Integer
	End Function
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Pause", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_Pause() As Integer
	End Function
	''' <summary>
	''' Long in VB is 64-bit, so pos travels as the same Int64 that DvdMark_GetCurrentTime and
	''' DvdMark_GetDuration return.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_RenderSeek", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function Dvdmark_RenderSeek(ByVal pos As Long) As Integer
	End Function
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Render_SetCrop", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function Dvdmark_SetCrop(ByVal cx As Int32, ByVal cy As Int32, ByVal cWidth As Int32, ByVal cHeight As Int32) As Int32

	End Function
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_Render_SetVolume", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_SetVolume(ByVal mVolume As Int32) As Int32

	End Function
	''' <summary>
	''' The parameterless DvdMark_GetDuration and DvdMark_GetCurrentTime map to
	''' VideoConverter_GetDuration and VideoConverter_GetCurrentTime, while the overloads taking a
	''' TimeLineConverter handle map to the Obj exports; the argument list decides which export a
	''' call reaches.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetDuration", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_GetDuration() As Int64
	End Function
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetCurrentTime", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_GetCurrentTime() As Int64
	End Function
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetObjDuration", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_GetDuration(ByVal TimeLineConverter As IntPtr) As Int64
	End Function
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_GetObjCurrentTime", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DvdMark_GetCurrentTime(ByVal TimeLineConverter As IntPtr) As Int64
	End Function

	''' <summary>
	''' With no EntryPoint, the VB method name itself is the export looked up, so renaming it breaks
	''' the binding. MediaItem is a raw pointer paired with Count, so the caller lays out the items
	''' in unmanaged memory; hParent and hCorpParent each come with their own width and height.
	''' </summary>
	<DllImport("EncoderDLL.dll", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function VideoConverter_Render(ByVal MediaItem As IntPtr, ByVal hParent As IntPtr, ByVal mWindowWidth As Int32, ByVal mWindowHeight As Int32, ByVal Count As Integer, ByVal hCorpParent As IntPtr, ByVal mCropWindowWidth As Int32, ByVal mCropWindowHeight As Int32) As Integer
	End Function
	''' <summary>
	''' ConvertItem and ConvertOpts are unmanaged buffers built by the caller, with Count travelling
	''' beside ConvertItem, and the render window and message window handles passed alongside.
	''' </summary>
	<DllImport("EncoderDLL.dll", CallingConvention:=CallingConvention.StdCall)> _
	   Public Shared Function VideoConverter_Convert(ByVal ConvertItem As IntPtr, ByVal Count As Int32, ByVal ConvertOpts As IntPtr, ByVal hRendParent As IntPtr, ByVal C_rendWidth As Int32, ByVal C_rendHeight As Int32, ByVal hMsg As IntPtr) As Int32
	End Function
	''' <summary>
	''' imageItem is marshalled from a MediaInfo.ImageItem instance rather than a raw pointer, so
	''' its native layout comes from that type's definition.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_ConvertFromImage", CallingConvention:=CallingConvention.StdCall)> _
	   Public Shared Function Dvdmark_ConvertFromImage(ByVal imageItem As MediaInfo.ImageItem, ByVal pConvert As IntPtr, ByVal hRendParent As IntPtr, ByVal C_rendWidth As Int32, ByVal C_rendHeight As Int32, ByVal hMsg As IntPtr) As Int32
	End Function
	<DllImport("EncoderDLL.dll", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function VideoConverter_AbortObj(ByVal TimeLineConverter As IntPtr) As Int32
	End Function
	''' <summary>
	''' Returns the handle taken by VideoConverter_ConvertOnCurThread, VideoConverter_AbortObj,
	''' VideoConverter_DestoryObj and the handle overloads of DvdMark_GetDuration and
	''' DvdMark_GetCurrentTime.
	''' </summary>
	<DllImport("EncoderDLL.dll", CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function VideoConverter_CreateConverterObj() As IntPtr
	End Function
	<DllImport("EncoderDLL.dll", CallingConvention:=CallingConvention.StdCall)> _
	 Public Shared Function VideoConverter_DestoryObj(ByVal TimeLineConverter As IntPtr) As IntPtr

	End Function
	''' <summary>
	''' Matches VideoConverter_Convert argument for argument, apart from the leading
	''' TimeLineConverter handle.
	''' </summary>
	<DllImport("EncoderDLL.dll", CallingConvention:=CallingConvention.StdCall)> _
Public Shared Function VideoConverter_ConvertOnCurThread(ByVal TimeLineConverter As IntPtr, ByVal MediaItem As IntPtr, ByVal Count As Int32, ByVal convertOpts As IntPtr, ByVal hRendParent As IntPtr, ByVal C_rendWidth As Int32, ByVal C_rendHeight As Int32, ByVal hMsg As IntPtr) As Int32
	End Function
	''' <summary>
	''' Matches Dvdmark_ConvertFromImage, with the converter handle pConverter added as the first
	''' argument.
	''' </summary>
	<DllImport("EncoderDLL.dll", EntryPoint:="VideoConverter_ConvertFromImageOnCurThread", CallingConvention:=CallingConvention.StdCall)> _
  Public Shared Function Dvdmark_ConvertFromImageOnCurThread(ByVal pConverter As IntPtr, ByVal imageItem As MediaInfo.ImageItem, ByVal pConvert As IntPtr, ByVal hRendParent As IntPtr, ByVal C_rendWidth As Int32, ByVal C_rendHeight As Int32, ByVal hMsg As IntPtr) As Int32
	End Function

	''' <summary>
	''' Returns the IntPtr that DecoderGetPosition, DecoderSeek, DecoderPause, DecoderResume and
	''' DecoderDestroy take as CDecoder.
	''' </summary>
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DecoderRender(ByVal info As MediaInfo.DecoderRenderInfo) As IntPtr
	End Function
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Sub DecoderDestroy(ByVal CDecoder As IntPtr)
	End Sub
	''' <summary>
	''' Status is ByRef, so the marshaller passes its address and the native side can write into the
	''' caller's variable besides returning the 64-bit position.
	''' </summary>
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DecoderGetPosition(ByVal CDecoder As IntPtr, ByRef Status As Int32) As Int64
	End Function
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DecoderSeek(ByVal CDecoder As IntPtr, ByVal time As Int64) As Int32
	End Function
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DecoderPause(ByVal CDecoder As IntPtr) As Int32
	End Function
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DecoderResume(ByVal CDecoder As IntPtr) As Int32
	End Function
	''' <summary>
	''' The file details go in as a MediaInfo.DecoderFileInfo instance, while decInfo is a
	''' caller-supplied IntPtr passed by value, so the caller owns and frees the memory behind it.
	''' </summary>
	<DllImport("PSEncoder.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
	Public Shared Function DecoderGetInfomation(ByVal fileinfo As MediaInfo.DecoderFileInfo, ByVal decInfo As IntPtr) As Int32
	End Function
End Class
