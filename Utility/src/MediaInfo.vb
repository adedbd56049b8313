' Mirrors, for unmanaged interop, the data a media decoding and rendering library exchanges:
' constants, result codes, enums, and sequential-layout structures whose strings and arrays are
' fixed-size inline buffers, so field order is the binary layout. MediaItem is the central
' per-clip record. CreateMediaItem fills it from a DECODER_INFO probe result, deriving the crop
' size, the stream-disable flags, unit volume and a centred watermark box, and stamps Cbsize from
' the marshalled size. Property setters clamp colour adjustments and convert volume and fade
' lengths into the raw units the fields hold. Equality on MediaItem and WatermarkInfo is field by
' field, and MediaItem delegates its watermark check to WatermarkInfo's operator. GetErrorString
' lazily builds one shared table that maps ResultCode values to message text.
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Collections.Generic

Public Class MediaInfo
	Public Class NativeConstants

		''' <summary>
		''' One million ticks per second, the same scale that FadeIn_length and FadeOut_length
		''' multiply seconds by.
		''' </summary>
		Public Const AV_TIME_BASE As Long = 1000000

		Public Shared Is24fts As Boolean = False

		''' <summary>
		''' CM_FFDECODER_PLAY_END and CM_IMAGE_CALLBACK both evaluate to &amp;H401, so a receiver
		''' cannot tell them apart by message number alone. WM_USER may be referenced before its
		''' declaration because constants resolve independently of order.
		''' </summary>
		Public Const CM_FFDECODER_PLAY_END As Integer = WM_USER + 1
		Public Const CM_FFDECODER_STOP As Integer = WM_USER + 2

		Public Const CM_IMAGE_CALLBACK As Integer = WM_USER + 1

		Public Shared OpenFiles As String()

		Public Const DECODER_STATUS_ERROR As Integer = -1
		Public Const DECODER_STATUS_RUNING As Integer = 1
		Public Const DECODER_STATUS_STOP As Integer = 0

		Public Const FF_MPEG_DVD_NTSC_16x9 As Integer = 2
		Public Const FF_MPEG_DVD_NTSC_4x3 As Integer = 1
		Public Const FF_MPEG_DVD_PAL_16x9 As Integer = 4
		Public Const FF_MPEG_DVD_PAL_4x3 As Integer = 3

		''' <summary>
		''' These duplicate the outer MediaInfo.MaxViewValue and MinViewValue. MediaItem's clamping
		''' setters resolve the outer pair, because MediaItem is nested in MediaInfo, not in
		''' NativeConstants.
		''' </summary>
		Public Const MaxViewValue As Integer = 200
		Public Const MinViewValue As Integer = -200

		Public Const WM_USER As Integer = &H400
	End Class

	''' <summary>
	''' Shared by every caller. It is built on the first GetErrorString call, and only rebuilt if it
	''' is found empty.
	''' </summary>
	Private Shared _errorString As Dictionary(Of ResultCode, String)

	''' <summary>
	''' Returns the message for a code, or an empty string for any code without an entry. That
	''' covers RENDER_OK and RENDER_PTHREAD_FAILED, which are never added. For example,
	''' RENDER_WAVE_OPEN (1101) yields the sound-device message.
	''' </summary>
	Public Shared Function GetErrorString(ByVal code As ResultCode) As String
		Dim str As String = ""
		If _errorString Is Nothing OrElse _errorString.Values.Count = 0 Then
			' A fresh dictionary is created before filling because Add throws on a key that
			' already exists.
			_errorString = New Dictionary(Of ResultCode, String)()

			_errorString.Add(MediaInfo.ResultCode.RENDER_MEDIAITEM_SIZE, "Wrong parameter size.")
			_errorString.Add(MediaInfo.ResultCode.RENDER_MEDIAITEM_COUNT, "Wrong parameter quantity.")

			_errorString.Add(MediaInfo.ResultCode.RENDER_AUDIO_INIT, "Failed to initialization audio player.")
			_errorString.Add(MediaInfo.ResultCode.RENDER_WAVE_OPEN, "Failed to Turn on the sound device.")

			_errorString.Add(MediaInfo.ResultCode.RENDER_VIDEO_INIT, "Failed to initialization video player.")
			_errorString.Add(MediaInfo.ResultCode.RENDER_VIDEO_CREATEWINDOW, "Failed to create view.")
			_errorString.Add(MediaInfo.ResultCode.RENDER_VIDEO_DIRECTX, "Failed to create DirectX.")

			_errorString.Add(MediaInfo.ResultCode.RENDER_DIRECTSOUND_INIT, "Failed to create DirectSound.")
		End If

		' Checking ContainsKey first avoids the KeyNotFoundException the indexer would raise for
		' unlisted codes.
		If _errorString.ContainsKey(code) Then
			str = _errorString(code)
		End If

		Return str
	End Function

	Friend Enum ControlState As Integer
		Focused = 3
		Hover = 1
		Normal = 0
		Pressed = 2
	End Enum

	''' <summary>
	''' Codes are grouped by range: 1001–1003 cover parameters and threads, 1100s cover audio, and
	''' 1110s cover video. Zero means success.
	''' </summary>
	Public Enum ResultCode As Integer
		RENDER_OK = 0
		RENDER_MEDIAITEM_SIZE = 1001
		RENDER_MEDIAITEM_COUNT = 1002
		RENDER_PTHREAD_FAILED = 1003

		RENDER_AUDIO_INIT = 1100
		RENDER_WAVE_OPEN = 1101
		RENDER_DIRECTSOUND_INIT = 1102

		RENDER_VIDEO_INIT = 1110
		RENDER_VIDEO_CREATEWINDOW = 1111
		RENDER_VIDEO_DIRECTX = 1112
	End Enum

	''' <summary>
	''' These numbers travel unchanged in ConvertOption.video_qp. High carries the smallest value
	''' and Low the largest.
	''' </summary>
	Public Enum VideoQuality As Integer
		Middle = 27
		High = 24
		Low = 30
	End Enum

	''' <summary>
	''' Each style is a distinct power of two, so styles combine with Or. For example,
	''' FONTSTYLE_BOLD Or FONTSTYLE_ITALIC gives 3, and a style is tested with And.
	''' </summary>
	Public Enum FontStyle As Integer
		FONTSTYLE_NONE = 0
		FONTSTYLE_BOLD = 1
		FONTSTYLE_ITALIC = 2
		FONTSTYLE_UNDERLINE = 4
		FONTSTYLE_STIKEOUT = 8
	End Enum

	''' <summary>
	''' Pack 1 removes all padding. No CharSet is declared, so these fixed strings use the default
	''' marshalling character set, while the structures that embed this one declare Unicode.
	''' </summary>
	<SerializableAttribute()> _
	<StructLayoutAttribute(LayoutKind.Sequential, Pack:=1)> _
	Public Structure DECODER_INFO
		Public m_Duration As Long

		Public m_Seekable As Integer
		Public m_Can_Deinterlace As Integer

		Public m_bVideoStream As Integer

		Public m_VideoFormat As Integer
		Public m_Width As Integer
		Public m_Height As Integer

		Public m_CodecWidth As Integer
		Public m_CodecHeight As Integer
		Public m_VideoBitrate As Integer
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=64)> _
		Public m_VideoCodecName As String
		Public m_FrameRateNum As Integer
		Public m_FrameRateDen As Integer

		Public m_defaultAudioStream As Integer
		Public m_AudioStreamCount As Integer
		''' <summary>
		''' Always marshals exactly 99 entries. CreateMediaItem indexes this array with
		''' m_defaultAudioStream, so the array must exist and that index must lie in 0..98.
		''' </summary>
		<MarshalAsAttribute(UnmanagedType.ByValArray, SizeConst:=99)> _
		Public m_AudioStreamInfo() As AudioStremInfo

		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=260)> _
		Public m_Thumbnail As String

		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=260)> _
		Public m_framesPosFileName As String
	End Structure

	<SerializableAttribute()> _
	<StructLayoutAttribute(LayoutKind.Sequential, Pack:=1)> _
	Public Structure AudioStremInfo
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=32)> _
		Public m_audioStreamName As String

		Public m_audioSteamId As Integer
		Public m_bAudioStream As Integer

		Public m_AudioFormat As Integer
		Public m_SampleRate As Integer
		Public m_nChannel As Integer
		Public m_BitsPerSample As Integer
		Public m_audioBitrate As Integer
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=64)> _
		Public m_audioCodecName As String
	End Structure

	''' <summary>
	''' Unicode with Pack 1. Every ByValTStr field is an inline buffer of SizeConst UTF-16
	''' characters, one of which is taken by the terminating null.
	''' </summary>
	<StructLayoutAttribute(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
	Public Structure ConvertOption
		' general option
		Public cbSize As Integer
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=256)> _
		Public outfile As String

		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=64)> _
		Public format As String
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=64)> _
		Public target As String
		Public device As Integer

		' video option
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=64)> _
		Public vcodec As String
		Public video_tag As Integer
		Public video_bitrate As Integer
		Public video_quality As Integer
		Public frame_num As Integer
		Public frame_den As Integer
		Public width As Integer
		Public height As Integer
		Public aspect_width As Integer
		Public aspect_height As Integer
		Public video_disable As Integer

		''' <summary>
		''' VideoQuality is declared As Integer, so this field occupies the same four bytes as the
		''' integer fields around it.
		''' </summary>
		Public video_qp As VideoQuality

		' audio option
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=64)> _
		Public acodec As String
		Public audio_tag As Integer
		Public audio_bitrate As Integer
		Public audio_quality As Integer
		Public audio_sample_rate As Integer
		Public audio_channels As Integer
		Public audio_sample_bits As Integer
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=8)> _
		Public audio_lang As String
		Public audio_disable As Integer

		''' <summary>
		''' Although private and unused here, it still occupies four bytes, so m_SplitTime and the
		''' fields after it keep their offsets.
		''' </summary>
		Private reserved As Integer

		Public m_SplitTime As Long
		Public unregistered As Integer
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=256)> _
		Public logofile As String
	End Structure

	''' <summary>
	''' No StructLayout is given, so the VB default of sequential layout applies. It embeds a whole
	''' MediaItem for the audio track.
	''' </summary>
	Public Structure ImageItem
		Public m_cbsize As Integer

		Public m_FrameRateNum As Integer
		Public m_FrameRateDen As Integer
		Public m_ImageStartPos As Integer
		Public m_ImageCount As Integer
		Public m_isLoop As Integer
		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=260)> _
		Public m_FileName As String

		Public m_audioItem As MediaItem
	End Structure

	Public Enum ViewTypes As Integer
		Original = 0
		_16__9 = 1
		_4__3 = 2
		Full = 3
	End Enum

	Public Enum ViewoMediaTypes
		VIDEO_MEDIA_TYPE_NORMAL = 0
		VIDEO_MEDIA_TYPE_STATIC = 1
		VIDEO_MEDIA_TYPE_FLUSH = 2
	End Enum

	Public Enum Water_Type As Integer
		''' <summary>
		''' 没有水印
		''' </summary>
		WATERMARK_TYPE_NONE = 0
		''' <summary>
		''' 图片水印
		''' </summary>
		WATERMARK_TYPE_IMAGE = 1
		''' <summary>
		''' 文字水印
		''' </summary>
		WATERMARK_TYPE_TEXT = 2
	End Enum

	''' <summary>
	''' Sizes WatermarkInfo.waterText. Because ByValTStr reserves the final slot for the null
	''' terminator, at most 2047 characters survive marshalling.
	''' </summary>
	Public Const Max_WaterText As Int32 = 2048

	Public Structure HDC__
		Dim unused As Integer
	End Structure

	Public Structure HWND__
		Dim unused As Integer
	End Structure

	''' <summary>
	''' Unicode with Pack 1, so the field order below is the exact binary order.
	''' </summary>
	<SerializableAttribute()> _
	<StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Unicode)> _
	Public Structure WatermarkInfo
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
		Public imagePath As String
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=Max_WaterText)> _
		Public waterText As String
		Public fontInfo As TextInfo
		Public transparency As Integer
		Public watermartType As Water_Type
		Public m_RotateAngle As Integer
		Public m_RotateFlip_X As Integer
		Public m_RotateFlip_Y As Integer
		Public water_X As Integer
		Public water_Y As Integer
		Public water_W As Integer
		Public water_H As Integer
		Public m_changed_flag As WATERMARK_FLAG

		''' <summary>
		''' Equality covers every field except m_changed_flag. Two infos that differ only in that
		''' flag therefore compare equal.
		''' </summary>
		Public Shared Operator =(ByVal a As WatermarkInfo, ByVal b As WatermarkInfo) As Boolean
			Return isEquals(a, b)
		End Operator

		Public Shared Operator <>(ByVal a As WatermarkInfo, ByVal b As WatermarkInfo) As Boolean
			Return Not isEquals(a, b)
		End Operator

		Private Shared Function isEquals(ByVal a As WatermarkInfo, ByVal b As WatermarkInfo) As Boolean
			' VB string <> treats Nothing and an empty string as equal, so an unset imagePath
			' matches a blank one. Any difference in the nested font fields makes the result
			' False.
			If a.imagePath <> b.imagePath OrElse a.waterText <> b.waterText OrElse a.fontInfo.fontName <> b.fontInfo.fontName OrElse a.fontInfo.fontStyle <> b.fontInfo.fontStyle _
                OrElse a.fontInfo.fontSize <> b.fontInfo.fontSize OrElse a.fontInfo.fontColor <> b.fontInfo.fontColor OrElse a.transparency <> b.transparency _
                OrElse a.watermartType <> b.watermartType OrElse a.m_RotateAngle <> b.m_RotateAngle OrElse a.m_RotateFlip_X <> b.m_RotateFlip_X OrElse a.m_RotateFlip_Y <> b.m_RotateFlip_Y _
                OrElse a.water_X <> b.water_X OrElse a.water_Y <> b.water_Y OrElse a.water_W <> b.water_W OrElse a.water_H <> b.water_H Then
				Return False
			Else
				Return True
			End If
		End Function

	End Structure

	''' <summary>
	''' Transparency runs from 0 to 255. The default of 128 sits at the midpoint.
	''' </summary>
	Public Const DefaultTransparency As Int32 = &H80
	Public Const MinTransparency As Int32 = &H0
	Public Const MaxTransparency As Int32 = &HFF

	<SerializableAttribute()> _
	<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
	Public Structure TextInfo
		''' <summary>
		''' Thirty UTF-16 slots, one reserved for the terminator, so font names longer than 29
		''' characters are cut when marshalled.
		''' </summary>
		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=30)> _
		Public fontName As String
		Public fontStyle As FontStyle 'fontstyle_none, fontstyle_bold, fontstyle_italic, fontstyle_underline, fontstyle_stikeout
		Public fontSize As Integer
		''' <summary>
		''' Holds a packed ARGB integer. CreateMediaItem stores Color.White.ToArgb here, which is -1
		''' (&amp;HFFFFFFFF).
		''' </summary>
		Public fontColor As Integer
	End Structure

	''' <summary>
	''' SUCCESS, FAILED and PROCESSING are plain states. The CHANGE values are bits: CHANGE_ALL (12)
	''' is CHANGE_AREA (4) Or CHANGE_IMAGE (8), so test them with And.
	''' </summary>
	Public Enum WATERMARK_FLAG
		WATERMARK_FLAG_SUCCESS = 0
		WATERMARK_FLAG_FAILED = 1
		WATERMARK_FLAG_PROCESSING = 2
		WATERMARK_FLAG_CHANGE_AREA = 4
		WATERMARK_FLAG_CHANGE_IMAGE = 8
		WATERMARK_FLAG_CHANGE_ALL = 12
	End Enum

	Public Const DefaultVolume As Integer = 100
	''' <summary>
	''' This evaluates to 300.
	''' </summary>
	Public Const MaxVolume As Integer = DefaultVolume * 3
	''' <summary>
	''' MediaItem's Satruation, Brightness and Contrast setters clamp to this range of -200..200.
	''' </summary>
	Public Const MaxViewValue As Int32 = 200
	Public Const MinViewValue As Int32 = -MaxViewValue
	Public Const MaxVolumeFade As Integer = 10
	Public Const DefaultFade As Integer = 0
	''' <summary>
	''' At 21, this value lies just above the valid depth range of -20..20, so it can never be
	''' mistaken for a real depth.
	''' </summary>
	Public Shared ReadOnly Property DefaultDepthValue As Long
		Get
			Return MaxDepthValue + 1
		End Get
	End Property
	''' <summary>
	''' At -21, this value lies just below the depth range. CreateMediaItem stores it in
	''' PEffectArgs_3D.arg1 to mean that no depth has been chosen.
	''' </summary>
	Public Shared ReadOnly Property NoneValue As Integer
		Get
			Return MinDepthValue - 1
		End Get
	End Property
	Public Const MinDepthValue As Integer = -20
	Public Const MaxDepthValue As Integer = 20

	''' <summary>
	''' No property sets this here, but MediaItem.isEquals compares both of its lengths.
	''' </summary>
	<SerializableAttribute()> _
	Public Structure FadeInfo
		Public m_fadeIn_len As Long
		Public m_fadeOut_len As Long
	End Structure

	''' <summary>
	''' The per-clip record handed across the interop boundary. Field order and types fix the binary
	''' layout, so adding, removing or reordering fields changes what the receiving side reads.
	''' Cbsize records the marshalled size.
	''' </summary>
	<SerializableAttribute()> _
	<StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Unicode)> _
	Public Structure MediaItem
		Private m_cbsize As Integer

		<MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=260)> _
		Public m_FileName As String
		Private m_MediaType As ViewoMediaTypes
		Private m_Info As DECODER_INFO

		Private m_MediaStartPos As Long 'in ms
		Private m_MediaEndPos As Long ' in ms

		Private m_VideoDisable As Integer
		Private m_AudioDisable As Integer

		Private m_RotateAngle As RotateAngles
		Private m_RotateFlip_X As Integer
		Private m_RotateFlip_Y As Integer

		Private m_cropX As Integer
		Private m_cropY As Integer
		Private m_cropW As Integer
		Private m_cropH As Integer

		Private m_ViewType As ViewTypes

		Private m_satruation As Integer
		Private m_brightness As Integer
		Private m_Contrast As Integer

		Private m_audioStreamIndex As Integer

		Private m_volume As Integer
		Private m_fadeIn_len As Long
		Private m_fadeOut_len As Long

		Private m_EffectID As Effects
		Private m_EffectID_3d As Effects_3D

		Private m_pEffectArgs As EffectsArgs
		Private m_pEffectArgs_3D As EffectsArgs

		Private m_watermarkInfo As WatermarkInfo

		Private m_fadeVideoInfo As FadeInfo

		Public m_bEnableHwaccel As Integer

		Private m_isMixAudio As Integer
		Private m_isLoopAudio As Integer

		Public Property Cbsize() As Integer
			Get
				Return m_cbsize
			End Get
			Set(ByVal value As Integer)
				m_cbsize = value
			End Set
		End Property

		Public Property FileName() As String
			Get
				Return m_FileName
			End Get
			Set(ByVal value As String)
				m_FileName = value
			End Set
		End Property

		Public Property MediaType() As ViewoMediaTypes
			Get
				Return m_MediaType
			End Get
			Set(ByVal value As ViewoMediaTypes)
				m_MediaType = value
			End Set
		End Property

		Public Property Info() As DECODER_INFO
			Get
				Return m_Info
			End Get
			Set(ByVal value As DECODER_INFO)
				m_Info = value
			End Set
		End Property

		Public Property MediaStartPos() As Long
			Get
				Return m_MediaStartPos
			End Get
			Set(ByVal value As Long)
				m_MediaStartPos = value
			End Set
		End Property

		Public Property MediaEndPos() As Long
			Get
				Return m_MediaEndPos
			End Get
			Set(ByVal value As Long)
				m_MediaEndPos = value
			End Set
		End Property

		Public Property VideoDisable() As Integer
			Get
				Return m_VideoDisable
			End Get
			Set(ByVal value As Integer)
				m_VideoDisable = value
			End Set
		End Property

		Public Property AudioDisable() As Integer
			Get
				Return m_AudioDisable
			End Get
			Set(ByVal value As Integer)
				m_AudioDisable = value
			End Set
		End Property

		Public Property RotateAngle() As RotateAngles
			Get
				Return m_RotateAngle
			End Get
			Set(ByVal value As RotateAngles)
				m_RotateAngle = value
			End Set
		End Property

		Public Property RotateFlip_X() As Integer
			Get
				Return m_RotateFlip_X
			End Get
			Set(ByVal value As Integer)
				m_RotateFlip_X = value
			End Set
		End Property

		Public Property RotateFlip_Y() As Integer
			Get
				Return m_RotateFlip_Y
			End Get
			Set(ByVal value As Integer)
				m_RotateFlip_Y = value
			End Set
		End Property

		Public Property CropX() As Integer
			Get
				Return m_cropX
			End Get
			Set(ByVal value As Integer)
				m_cropX = value
			End Set
		End Property

		Public Property CropY() As Integer
			Get
				Return m_cropY
			End Get
			Set(ByVal value As Integer)
				m_cropY = value
			End Set
		End Property

		Public Property CropW() As Integer
			Get
				Return m_cropW
			End Get
			Set(ByVal value As Integer)
				m_cropW = value
			End Set
		End Property

		Public Property CropH() As Integer
			Get
				Return m_cropH
			End Get
			Set(ByVal value As Integer)
				m_cropH = value
			End Set
		End Property

		Public Property ViewType() As ViewTypes
			Get
				Return m_ViewType
			End Get
			Set(ByVal value As ViewTypes)
				m_ViewType = value
			End Set
		End Property

		''' <summary>
		''' Out-of-range values are clamped rather than rejected. For example, setting 250 stores
		''' 200, and setting -300 stores -200. Brightness and Contrast apply the same rule.
		''' </summary>
		Public Property Satruation() As Integer
			Get
				Return m_satruation
			End Get
			Set(ByVal value As Integer)
				If value > MaxViewValue Then
					value = MaxViewValue
				End If
				If value < MinViewValue Then
					value = MinViewValue
				End If
				m_satruation = value
			End Set
		End Property

		Public Property Brightness() As Integer
			Get
				Return m_brightness
			End Get
			Set(ByVal value As Integer)
				If value > MaxViewValue Then
					value = MaxViewValue
				End If
				If value < MinViewValue Then
					value = MinViewValue
				End If
				m_brightness = value
			End Set
		End Property

		Public Property Contrast() As Integer
			Get
				Return m_Contrast
			End Get
			Set(ByVal value As Integer)
				If value > MaxViewValue Then
					value = MaxViewValue
				End If
				If value < MinViewValue Then
					value = MinViewValue
				End If
				m_Contrast = value
			End Set
		End Property

		Public Property AudioStreamIndex() As Integer
			Get
				Return m_audioStreamIndex
			End Get
			Set(ByVal value As Integer)
				m_audioStreamIndex = value
			End Set
		End Property

		''' <summary>
		''' Raw m_volume is a fixed-point gain in which 256 means 1.0. Above 1.0 the scale is
		''' compressed by half. For example, setting 3.0 stores ((3-1)/2+1)*256 = 512, and the
		''' getter maps 512 back to (2-1)*2+1 = 3.0.
		''' </summary>
		Public Property Volume() As Single
			Get
				' Integer divided by Single gives a Single. For example, a raw value of 384 reads
				' as 1.5, and the branch below expands it to 2.0.
				Dim vol As Single = (m_volume / 256.0F)
				If vol > 1 Then
					vol = (vol - 1) * 2 + 1
				End If
				Return vol
			End Get
			Set(ByVal value As Single)
				If value > 1 Then 'value (1.0,3.0]
					value = ((value - 1.0F) / 2) + 1.0F
				End If
				' Math.Round rounds half to even by default, so the added 0.5 leaves exact
				' products unchanged. For example, 1.0 gives 256.5, which rounds to 256.
				m_volume = CInt(Math.Round(value * 256 + 0.5))
			End Set
		End Property

		''' <summary>
		''' Seconds are stored as millionths. For example, setting 3 stores 3,000,000, and the
		''' getter divides by 1e6 and rounds back to 3. The product is formed in Integer before
		''' widening to Long, so only values within about ±2147 fit without overflowing.
		''' </summary>
		Public Property FadeIn_length As Integer
			Get
				Return CInt(m_fadeIn_len / 1000000.0)
			End Get
			Set(ByVal value As Integer)
				m_fadeIn_len = (value * 1000 * 1000)
			End Set
		End Property

		Public Property FadeOut_length As Integer
			Get
				Return CInt(m_fadeOut_len / 1000000.0)
			End Get
			Set(ByVal value As Integer)
				m_fadeOut_len = (value * 1000 * 1000)
			End Set
		End Property

		Public Property EffectID() As Effects
			Get
				Return m_EffectID
			End Get
			Set(ByVal value As Effects)
				m_EffectID = value
			End Set
		End Property

		Public Property EffectID_3d() As Effects_3D
			Get
				Return m_EffectID_3d
			End Get
			Set(ByVal value As Effects_3D)
				m_EffectID_3d = value
			End Set
		End Property

		Public Property PEffectArgs() As EffectsArgs
			Get
				Return m_pEffectArgs
			End Get
			Set(ByVal value As EffectsArgs)
				m_pEffectArgs = value
			End Set
		End Property

		Public Property PEffectArgs_3D() As EffectsArgs
			Get
				Return m_pEffectArgs_3D
			End Get
			Set(ByVal value As EffectsArgs)
				m_pEffectArgs_3D = value
			End Set
		End Property

		''' <summary>
		''' WatermarkInfo is a structure, so this getter returns a copy. Change the copy and assign
		''' it back, as CreateMediaItem does.
		''' </summary>
		Public Property WaterMarkInfo() As WatermarkInfo
			Get
				Return m_watermarkInfo
			End Get
			Set(ByVal value As WatermarkInfo)
				m_watermarkInfo = value
			End Set
		End Property


		''' <summary>
		''' Stored as an integer 0 or 1 to keep a four-byte slot in the layout. The getter treats
		''' only exactly 1 as True.
		''' </summary>
		Public Property IsMixAudio() As Boolean
			Get
				Return m_isMixAudio = 1
			End Get
			Set(ByVal value As Boolean)
				m_isMixAudio = If(value, 1, 0)
			End Set
		End Property

		Public Property IsLoopAudio() As Boolean
			Get
				Return m_isLoopAudio = 1
			End Get
			Set(ByVal value As Boolean)
				m_isLoopAudio = If(value, 1, 0)
			End Set
		End Property
		''' <summary>
		''' Builds a default item covering the whole clip. It starts at position 0 and ends at
		''' m_Duration, with no rotation, an original view and unit volume. The crop is the full
		''' frame, and a hidden watermark box is placed at the centre. For 1920x1080 the box is
		''' 480x270 at (720, 405).
		''' </summary>
		Public Shared Function CreateMediaItem(ByVal fileName As String, ByVal mediaInfo As DECODER_INFO) As MediaItem
			Dim item As New MediaItem()

			With item
				.FileName = fileName

				' video
				.MediaType = ViewoMediaTypes.VIDEO_MEDIA_TYPE_NORMAL
				.Info = mediaInfo

				' MediaStartPos stays at its default of 0, so the range spans the whole duration.
				.MediaEndPos = mediaInfo.m_Duration

				.RotateAngle = RotateAngles.ROTATE_ANGLE_0

				' 裁剪
				.CropW = mediaInfo.m_Width
				.CropH = mediaInfo.m_Height

				' 比例
				.ViewType = ViewTypes.Original

				' 音量
				.Volume = 1.0F

				' fadeout / fadein
				.FadeOut_length = 0
				.FadeIn_length = 0

				.m_bEnableHwaccel = 0

				' Xor 1 flips a 0/1 presence flag into a disable flag. A value of 1, meaning a
				' video stream is present, gives 0, meaning enabled. Flag values other than 0 or 1
				' do not map this way.
				.VideoDisable = mediaInfo.m_bVideoStream Xor 1
				' Reads the default audio stream's entry. This needs m_AudioStreamInfo to be
				' non-empty and m_defaultAudioStream to be a valid index into it.
				.AudioDisable = mediaInfo.m_AudioStreamInfo(mediaInfo.m_defaultAudioStream).m_bAudioStream Xor 1

				.AudioStreamIndex = mediaInfo.m_defaultAudioStream

				.EffectID = Effects.No_Effect

				' Marshal.SizeOf depends only on the type's marshalled layout, so every item gets
				' the same value regardless of field contents.
				.Cbsize = System.Runtime.InteropServices.Marshal.SizeOf(item)

				' watermark
				Dim watermarkInfo As WatermarkInfo = .WaterMarkInfo
				watermarkInfo.watermartType = Water_Type.WATERMARK_TYPE_NONE

				' One quarter of the frame in each dimension. CInt rounds half to even, so 1366/4
				' = 341.5 gives 342.
				watermarkInfo.water_H = CInt(item.CropH / 4)
				watermarkInfo.water_W = CInt(item.CropW / 4)

				' Centres the box using the remaining width and height. For 1920 wide,
				' (1920-480)/2 gives 720.
				watermarkInfo.water_X = CInt((item.CropW - watermarkInfo.water_W) / 2)
				watermarkInfo.water_Y = CInt((item.CropH - watermarkInfo.water_H) / 2)

				watermarkInfo.transparency = DefaultTransparency

				' This is another value copy. It is written back through watermarkInfo.fontInfo
				' before the watermark is stored.
				Dim textInfo As TextInfo = watermarkInfo.fontInfo
				textInfo.fontColor = Color.White.ToArgb
				textInfo.fontName = "Arial"
				textInfo.fontSize = 72
				textInfo.fontStyle = FontStyle.FONTSTYLE_NONE
				watermarkInfo.fontInfo = textInfo

				.WaterMarkInfo = watermarkInfo

				' Marks the 3D depth argument as NoneValue (-21), because zero would be a
				' legitimate depth.
				Dim effectsArgs As EffectsArgs = .PEffectArgs_3D
				effectsArgs.arg1 = NoneValue
				.PEffectArgs_3D = effectsArgs
			End With
			Return item
		End Function

		Public Shared Operator =(ByVal a As MediaItem, ByVal b As MediaItem) As Boolean
			Return isEquals(a, b)
		End Operator

		Public Shared Operator <>(ByVal a As MediaItem, ByVal b As MediaItem) As Boolean
			Return Not isEquals(a, b)
		End Operator

		''' <summary>
		''' Compares every field except m_Info and the non-3D m_pEffectArgs. The watermark
		''' comparison uses WatermarkInfo's operator, which ignores m_changed_flag.
		''' </summary>
		Private Shared Function isEquals(ByVal a As MediaItem, ByVal b As MediaItem) As Boolean
			If a.m_cbsize <> b.m_cbsize OrElse a.m_FileName <> b.m_FileName OrElse a.m_MediaType <> b.m_MediaType _
                OrElse a.m_MediaStartPos <> b.m_MediaStartPos OrElse a.m_MediaEndPos <> b.m_MediaEndPos OrElse a.m_VideoDisable <> b.m_VideoDisable OrElse a.m_AudioDisable <> b.m_AudioDisable _
                OrElse a.m_RotateAngle <> b.m_RotateAngle OrElse a.m_RotateFlip_X <> b.m_RotateFlip_X OrElse a.m_RotateFlip_Y <> b.m_RotateFlip_Y OrElse a.m_cropX <> b.m_cropX OrElse a.m_cropY <> b.m_cropY _
                OrElse a.m_cropW <> b.m_cropW OrElse a.m_cropH <> b.m_cropH OrElse a.m_ViewType <> b.m_ViewType OrElse a.m_satruation <> b.m_satruation OrElse a.m_brightness <> b.m_brightness _
                OrElse a.m_Contrast <> b.m_Contrast OrElse a.m_audioStreamIndex <> b.m_audioStreamIndex OrElse a.m_volume <> b.m_volume OrElse a.m_fadeIn_len <> b.m_fadeIn_len OrElse a.m_fadeOut_len <> b.m_fadeOut_len _
                OrElse a.m_EffectID <> b.m_EffectID OrElse a.m_EffectID_3d <> b.m_EffectID_3d OrElse a.m_pEffectArgs_3D.arg1 <> b.m_pEffectArgs_3D.arg1 OrElse a.m_pEffectArgs_3D.arg2 <> b.m_pEffectArgs_3D.arg2 OrElse a.m_pEffectArgs_3D.arg3 <> b.m_pEffectArgs_3D.arg3 OrElse a.m_pEffectArgs_3D.arg4 <> b.m_pEffectArgs_3D.arg4 OrElse a.m_pEffectArgs_3D.arg5 <> b.m_pEffectArgs_3D.arg5 OrElse a.m_pEffectArgs_3D.arg6 <> b.m_pEffectArgs_3D.arg6 OrElse a.m_bEnableHwaccel <> b.m_bEnableHwaccel _
                OrElse a.m_isMixAudio <> b.m_isMixAudio OrElse a.m_isLoopAudio <> b.m_isLoopAudio OrElse a.m_watermarkInfo <> b.m_watermarkInfo OrElse a.m_fadeVideoInfo.m_fadeIn_len <> b.m_fadeVideoInfo.m_fadeIn_len OrElse a.m_fadeVideoInfo.m_fadeOut_len <> b.m_fadeVideoInfo.m_fadeOut_len Then
				Return False
			Else
				Return True
			End If
		End Function

	End Structure

	''' <summary>
	''' Paths here are 512-character inline buffers, unlike the 260-character buffers in MediaItem.
	''' </summary>
	<StructLayoutAttribute(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
	Public Structure PSVideo
		Public m_cbSize As Integer

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=512)> _
		Public m_in_file As String
		Public m_info As DECODER_INFO

		Public m_start_time As Long 'int64
		Public m_stop_time As Long 'int64

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=512)> _
		Public m_out_file As String
		Public m_out_type As Integer
	End Structure

	<StructLayoutAttribute(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
	Public Structure PSPic
		Public m_cbSize As Integer

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=512)> _
		Public m_in_file As String

		Public m_info As DECODER_INFO

		Public m_out_width As Integer
		Public m_out_height As Integer

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=512)> _
		Public m_out_files As String
	End Structure

	<StructLayoutAttribute(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
	Public Structure PSEnc
		Public m_cbSize As Integer

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=512)> _
		Public m_audio_file As String
		Public m_audio_info As DECODER_INFO
		Public m_start_time As Long 'int64
		Public m_stop_time As Long 'int64

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=512)> _
		Public m_out_file As String
		Public m_out_type As Integer
		Public hwndMessage As IntPtr
		Public pContext As IntPtr
	End Structure

	<SerializableAttribute()> _
	<StructLayoutAttribute(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
	Public Structure DecoderFileInfo
		Public cbSize As Integer

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> _
		Public file As String
		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> _
		Public sample As String
	End Structure

	''' <summary>
	''' Unlike its neighbours, this declares no Pack. Default alignment therefore applies, and
	''' padding may sit before the Long and IntPtr fields.
	''' </summary>
	<StructLayoutAttribute(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
	Public Structure DecoderRenderInfo
		Public cbSize As Integer

		<MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> _
		Public file As String
		Public info As DECODER_INFO

		Public DisableVideo As Integer
		Public DisableAudio As Integer

		Public MediaStart As Long
		Public MediaStop As Long

		Public Parent As IntPtr
	End Structure

	''' <summary>
	''' Dim fields in a structure are Public. The six integers are laid out back to back with no
	''' padding.
	''' </summary>
	<SerializableAttribute()> _
	<StructLayoutAttribute(LayoutKind.Sequential, Pack:=1)> _
	Public Structure EffectsArgs
		Dim arg1 As Integer
		Dim arg2 As Integer
		Dim arg3 As Integer
		Dim arg4 As Integer
		Dim arg5 As Integer
		Dim arg6 As Integer

	End Structure


	''' <summary>
	''' The numeric values travel unchanged in MediaItem's EffectID. Declaration order does not
	''' follow numeric order.
	''' </summary>
	Public Enum Effects
		No_Effect = 0
		Old_film = 1035
		Emboss = 1034
		Gray = 1036
	End Enum

	Public Enum Effects_3D
		Turn_off_3D_Effect = 0
		Red_Blue = 1071
		Green_Red = 1072
		Yellow_Blue = 1073
	End Enum

	''' <summary>
	''' Each value equals its angle in degrees.
	''' </summary>
	Public Enum RotateAngles
		ROTATE_ANGLE_0 = 0
		ROTATE_ANGLE_90 = 90
		ROTATE_ANGLE_180 = 180
		ROTATE_ANGLE_270 = 270
	End Enum
End Class
