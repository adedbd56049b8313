' Declares managed copies of native structures, enums and constants for a media conversion and
' playback library. They use sequential layout with Pack 1 and fixed-size MarshalAs buffers so
' each value can be marshaled byte for byte. MediaInfo describes the video stream and up to 99
' AudioStremInfo entries. It is nested inside MediaItem, which also carries per-clip edit
' settings, effect ids with EffectsArgs, and a WatermarkInfo. ConvertOption holds output settings,
' and MetaDataInfos holds tags. MediaItem keeps its raw native fields private and exposes
' properties that clamp values, convert seconds to microseconds, map a float volume to fixed point
' and map Booleans to 0/1 integers.
Imports System.Runtime.InteropServices

''' <summary>
''' The class has no instance members: everything in it is a nested type, a constant or a Shared
''' member, so it is used only as a namespace for the interop definitions.
''' </summary>
Public Class MediaInfoDLL

#Region "Basic struct type "

    '*	@brief MediaInfo结构
    '*
    '*	所有视频,音频和字幕流的信息

    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure AudioStremInfo
        ''' <summary>
        ''' No CharSet is given, so the default ANSI marshaling applies and the two name buffers
        ''' take 32 and 64 bytes. With the seven Integer fields between them, one entry is 124 bytes
        ''' under Pack 1. A string longer than SizeConst minus one characters is cut to leave room
        ''' for the terminator.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> _
        Public m_audioStreamName As String ' 音频流名称
        Public m_audioSteamId As Integer ' 音频流唯一标识符
        Public m_bAudioStream As Integer ' 是否存在辅助音频流,0:不存在；1：存在
        Public m_AudioFormat As Integer ' 音频流的音频格式
        Public m_SampleRate As Integer ' 音频采样率
        Public m_nChannel As Integer ' 通道数
        Public m_BitsPerSample As Integer ' 每个采样点的采用位数
        Public m_audioBitrate As Integer ' 音频比特率
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> _
        Public m_audioCodecName As String ' 音频编码格式名
    End Structure

    ''' <summary>
    ''' Also ANSI by default, even when embedded in the Unicode MediaItem, because a nested
    ''' structure keeps its own CharSet. The audio array is stored inline, so the managed array must
    ''' hold exactly 99 elements before marshaling to native or the marshaler rejects the length.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure MediaInfo
        ''' <summary>
        ''' Long is 8 bytes; with Pack 1 the Integer fields that follow start immediately after it
        ''' with no padding.
        ''' </summary>
        Public m_Duration As Long ' 时长

        Public m_Seekable As Integer ' 是否支持seek，0为否，1为是
        Public m_Can_Deinterlace As Integer  '是否支持去交叉
        Public m_bVideoStream As Integer '是否存在视频流，0:不存在；1：存在
        Public m_VideoFormat As Integer ' 视频流的格式
        Public m_Width As Integer ' 画面的宽
        Public m_Height As Integer ' 画面的高
        Public m_CodecWidth As Integer ' 编码时帧宽
        Public m_CodecHeight As Integer ' 编码时帧高
        Public m_VideoBitrate As Integer ' 视频比特率（预留，未启用）
        '视频编码格式名
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> _
        Public m_VideoCodecName As String
        ''' <summary>
        ''' Frame rate is kept as a fraction so non-integer rates stay exact, for example 30000 over
        ''' 1001 for about 29.97 frames per second.
        ''' </summary>
        Public m_FrameRateNum As Integer ' 视频帧率分子
        Public m_FrameRateDen As Integer ' 视频帧率分母

        Public m_defaultAudioStream As Integer ' 默认音频流
        ''' <summary>
        ''' The fixed array always has 99 slots, so this count, not the array length, tells how many
        ''' audio entries are meaningful.
        ''' </summary>
        Public m_AudioSteamCnt As Integer ' 音频流数量
        '音频数组
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=99)> _
        Public m_AudioStreamInfo() As AudioStremInfo
        '缩略图
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public m_Thumbnail As String

        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public m_framesPosFileName As String
    End Structure


    ''' <summary>
    ''' Implicit values: MP4 is 0 and MOV is 1.
    ''' </summary>
    Public Enum metaFormat
        MP4
        MOV
    End Enum

    '//! 元数据的各种类型
    ' 大部分是字符串类型，另外一些几种类型单独罗列出来
    '@brief 元数据类型，属性列表
    Public Enum MetadataType
        ''' <summary>
        ''' Values are implicit, so NONE is 0, TITLE is 1 and DESCRIPTION is 17. MetaDataInfo.key
        ''' marshals this as a 4-byte integer, so inserting or reordering members shifts every later
        ''' value seen by native code.
        ''' </summary>
        MetadataType_NONE
        TITLE '//! 标题
        COMMENT '//! 注释
        ARIST '!< 艺术家
        GENRE ' * 流派 （目前用的数据文件拉丁文文件名，与显示名称无关，不推荐使用）
        GENRES ' * 流派 （统一显示名称,优先使用）
        COMPOSER ' 作者
        ALBUM ' 专辑
        ALBUM_ARTIST ' 专辑作者
        IMAGEPATH ' 专辑封面图片，只可填入，不可提取(文件路径)
        TRACKNUMBER ' 曲目编号
        DISKNUMBER ' 集目编号
        GROUPING ' 分组
        YEAR ' 年代
        TV_SHOW_NAME ' TV 信息，tv节目名
        TV_SEASON ' tv 季
        TV_EPISODE ' tv集编号
        TV_EPISODE_ID ' tv 集编号
        DESCRIPTION ' tv 一段tv内容的描述
    End Enum

    ''' <summary>
    ''' Explicit values: the unset marker is -1, outside the two real value types 0 and 1.
    ''' </summary>
    Public Enum MetadataValueType
        METADATATYPE_SHORT = 0
        METADATATYPE_STRING = 1
        MetadataValueType_NONE = -1
    End Enum

    ''' <summary>
    ''' The 25 names are reached by position, from "Rap" at index 0 to "Other" at index 24, so their
    ''' order acts as a numbering.
    ''' </summary>
    Public Shared GenreType As String() =
    {
        "Rap",
        "Blues/R&B",
        "Books & Spoken",
        "Children's Music",
        "Classical",
        "Country",
        "Dance",
        "Easy Listening",
        "Electronic",
        "Folk",
        "Hip Hop/Rap",
        "Holiday",
        "House",
        "Industrial",
        "Jazz",
        "New Age",
        "Pop",
        "Religious",
        "Rock",
        "Soundtrack",
        "Techno",
        "Trance",
        "Unclassifiable",
        "World",
        "Other"
    }

    '//! 单个元数据的头部结构体
    ' key获取类型，value为值的内容 ，需要做强制类型转换，所有数据存到此内存中，通过索引转换获取。
    '@brief 媒体文件中，某个需要保存的添加的数据或者读取的MetaDataInfo类型属性信息
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure MetaDataInfo
        ''' <summary>
        ''' Each entry is the 4-byte key followed by a 4096-byte raw buffer, 4100 bytes in all. The
        ''' value array must be exactly 4096 bytes long when marshaled, and its bytes are read
        ''' according to the key.
        ''' </summary>
        Public key As MetadataType
        'MetaData类型
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4096)> _
        Public value As Byte()

        'MetaData内容
    End Structure


    '//! 元数据信息,元数据的最大数定义为64。
    '@brief 媒体文件中的元数据信息
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure MetaDataInfos
        ''' <summary>
        ''' Only the first count of the 64 inline slots are meaningful. The whole block is 4 + 64 ×
        ''' 4100 = 262,404 bytes, and the array must be allocated with exactly 64 entries.
        ''' </summary>
        Public count As Integer
        ' 个数
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)> _
        Public metaDataInfoArr() As MetaDataInfo
    End Structure


    '/** 枚举定义  视频的缩放显示类型：原始比例，16 : 9 ，4:3，全屏 */
    Public Enum ViewTypes
        ''' <summary>
        ''' Explicit values 0 to 3 fix the numbers native code receives for each display mode.
        ''' </summary>
        Original = 0 '//! 原始比例
        _16__9 = 1
        '//! 16:9
        _4__3 = 2
        '//! 4:3
        Full = 3
        '//! 全屏
    End Enum

    ' 旋转角度 90 180 270
    Public Enum RotateAngles
        ''' <summary>
        ''' Each member's value equals its angle in degrees, so converting to Integer gives the
        ''' rotation directly, for example 90 for ROTATE_ANGLE_90.
        ''' </summary>
        ROTATE_ANGLE_0 = 0
        ROTATE_ANGLE_90 = 90
        ROTATE_ANGLE_180 = 180
        ROTATE_ANGLE_270 = 270
    End Enum

    '/** 视频媒体类型 */
    Public Enum ViewoMediaTypes
        ''' <summary>
        ''' Implicit values: NORMAL is 0, STATIC is 1 and FLUSH is 2.
        ''' </summary>
        VIDEO_MEDIA_TYPE_NORMAL
        '//! 普通媒体
        VIDEO_MEDIA_TYPE_STATIC
        '//! 静态图片
        VIDEO_MEDIA_TYPE_FLUSH ' 闪动的文字或者图片
    End Enum

    ''' <summary>
    ''' Unicode CharSet makes m_FileName take 260 two-byte characters, which is 520 bytes. All
    ''' fields are private and are marshaled in declaration order, so their order is the native
    ''' layout and must not be changed. The properties below only add conversions on top of it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Unicode)>
    Public Structure MediaItem

        ''' <summary>
        ''' Passed through unchanged by Cbsize; nothing in this structure computes it.
        ''' </summary>
        Private m_cbsize As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Private m_FileName As String
        '//< 文件名
        Private m_MediaType As ViewoMediaTypes
        '//< 媒体文件类型
        Private m_Info As MediaInfo
        'MediaInfo信息
        Private m_MediaStartPos As Long
        '//< 媒体的有效范围，用时长表示，即开始媒体，单位是usec(微秒)
        Private m_MediaEndPos As Long
        '//< 媒体的有效范围，用时长表示，即末尾时间，单位是usec(微秒)
        Private m_VideoDisable As Integer
        '//< 禁止视频视图
        Private m_AudioDisable As Integer
        '//< 禁止音频视图
        Private m_RotateAngle As RotateAngles
        '//< 旋转角度
        Private m_RotateFlip_X As Integer
        '//< X方向旋转
        Private m_RotateFlip_Y As Integer
        '//< Y方向旋转

        Private m_cropX As Integer
        '检测窗口的起始x坐标，默值-1
        Private m_cropY As Integer
        '检测窗口的起始y坐标，默值-1
        Private m_cropW As Integer
        '检测窗口的宽度，默值-1
        Private m_cropH As Integer
        '检测窗口的高度，默值-1

        ' 视频缩放显示类型
        Private m_ViewType As ViewTypes
        ''' <summary>
        ''' Saturation, brightness and contrast are held within MinViewValue to MaxViewValue (-200
        ''' to 200) by their setters.
        ''' </summary>
        Private m_satruation As Integer
        ' 饱和度
        Private m_brightness As Integer
        ' 亮度
        Private m_Contrast As Integer
        ' 对比度
        Private m_audioStreamIndex As Integer
        '音频下标
        Private m_volume As Integer
        ' 音量，值为浮点乘以256
        Private m_fadeIn_len As Long
        ' 淡入或者淡出的长度，单位微秒
        Private m_fadeOut_len As Long
        ' 淡入或者淡出的长度，单位微秒

        ' 视频特效
        Private m_EffectID As Effects
        ''' <summary>
        ''' Enum-typed fields marshal as their underlying 4-byte Integer, so the values declared in
        ''' Effects and Effects_3D are what native code sees.
        ''' </summary>
        Private m_EffectID_3d As Effects_3D
        ' 视频特效参数
        Private m_pEffectArgs As EffectsArgs
        Private m_pEffectArgs_3D As EffectsArgs
        ' 水印信息
        Private m_watermarkInfo As WatermarkInfo

        ' 视频淡入或者淡出的长度，单位微秒
        Private m_Video_fadeIn_len As Long
        ' 视频淡入或者淡出的长度，单位微秒
        Private m_Video_fadeOut_len As Long
        ' 视频淡入或者淡出的长度，单位微秒

        '是否支持硬件加速，1:支持，0:不支持
        Private m_bEnableHwaccel As Integer
        ''' <summary>
        ''' Like m_bEnableHwaccel, these flags stay as 4-byte integers in the layout; the Boolean
        ''' properties map them to 1 and 0.
        ''' </summary>
        Private m_isMixAudio As Integer
        '是否混音，多个wav文件，1:混音，0:不混音
        Private m_isLoopAudio As Integer
        '是否循环

        Public Property Cbsize() As Integer
            Get
                Return m_cbsize
            End Get
            Set(value As Integer)
                m_cbsize = value
            End Set
        End Property

        Public Property FileName() As String
            Get
                Return m_FileName
            End Get
            Set(value As String)
                m_FileName = value
            End Set
        End Property

        Public Property MediaType() As ViewoMediaTypes
            Get
                Return m_MediaType
            End Get
            Set(value As ViewoMediaTypes)
                m_MediaType = value
            End Set
        End Property
        Public Property Info() As MediaInfo
            Get
                Return m_Info
            End Get
            Set(value As MediaInfo)
                m_Info = value
            End Set
        End Property
        Public Property MediaStartPos() As Long
            Get
                Return m_MediaStartPos
            End Get
            Set(value As Long)
                m_MediaStartPos = value
            End Set
        End Property
        Public Property MediaEndPos() As Long
            Get
                Return m_MediaEndPos
            End Get
            Set(value As Long)
                ' The current fade-out is read in whole seconds and written back after the end
                ' position changes. The end position itself does not affect it, so the net effect
                ' is to truncate the fade-out to whole seconds: 2,500,000 µs becomes 2 s and is
                ' stored back as 2,000,000 µs.
                Dim end_fadeout As Integer = FadeOut_length
                m_MediaEndPos = value
                FadeOut_length = end_fadeout
            End Set
        End Property
        Public Property VideoDisable() As Integer
            Get
                Return m_VideoDisable
            End Get
            Set(value As Integer)
                m_VideoDisable = value
            End Set
        End Property
        Public Property AudioDisable() As Integer
            Get
                Return m_AudioDisable
            End Get
            Set(value As Integer)
                m_AudioDisable = value
            End Set
        End Property
        Public Property RotateAngle() As RotateAngles
            Get
                Return m_RotateAngle
            End Get
            Set(value As RotateAngles)
                m_RotateAngle = value
            End Set
        End Property
        Public Property RotateFlip_X() As Integer
            Get
                Return m_RotateFlip_X
            End Get
            Set(value As Integer)
                m_RotateFlip_X = value
            End Set
        End Property
        Public Property RotateFlip_Y() As Integer
            Get
                Return m_RotateFlip_Y
            End Get
            Set(value As Integer)
                m_RotateFlip_Y = value
            End Set
        End Property
        Public Property CropX() As Integer
            Get
                Return m_cropX
            End Get
            Set(value As Integer)
                m_cropX = value
            End Set
        End Property
        Public Property CropY() As Integer
            Get
                Return m_cropY
            End Get
            Set(value As Integer)
                m_cropY = value
            End Set
        End Property
        Public Property CropW() As Integer
            Get
                Return m_cropW
            End Get
            Set(value As Integer)
                m_cropW = value
            End Set
        End Property
        Public Property CropH() As Integer
            Get
                Return m_cropH
            End Get
            Set(value As Integer)
                m_cropH = value
            End Set
        End Property
        ' 视频缩放显示类型
        Public Property ViewType() As ViewTypes
            Get
                Return m_ViewType
            End Get
            Set(value As ViewTypes)
                m_ViewType = value
            End Set
        End Property
        Public Property Satruation() As Integer
            ' 饱和度
            Get
                Return m_satruation
            End Get
            Set(value As Integer)

                ' Clamps instead of rejecting: 250 is stored as 200 and -300 as -200. Brightness
                ' and Contrast below apply the same bounds.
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
            ' 亮度
            Get
                Return m_brightness
            End Get
            Set(value As Integer)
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
            ' 对比度
            Get
                Return m_Contrast
            End Get
            Set(value As Integer)
                If value > MaxViewValue Then
                    value = MaxViewValue
                End If
                If value < MinViewValue Then
                    value = MinViewValue
                End If
                m_Contrast = value
            End Set
        End Property
        '音频下标
        Public Property AudioStreamIndex() As Integer
            Get
                Return m_audioStreamIndex
            End Get
            Set(value As Integer)
                m_audioStreamIndex = value
            End Set
        End Property
        ''' <summary>
        ''' Exposes the fixed-point field as a float, where 1.0 maps to 256. Above 1.0 the stored
        ''' scale is compressed by half, so the stored value grows more slowly than the volume the
        ''' caller sees. The getter and setter are inverses of each other.
        ''' </summary>
        Public Property Volume() As Single
            ' 音量，值为浮点乘以256 ：
            Get
                ' Reading 384 gives 384 / 256 = 1.5; because that exceeds 1.0, the excess is
                ' doubled to give (1.5 − 1) × 2 + 1 = 2.0.
                Dim vol As Single = m_volume / 256.0F
                If vol > 1.0F Then
                    vol = (vol - 1.0F) * 2.0F + 1.0F
                End If
                Return vol
            End Get
            Set(value As Single)
                If value > 1.0F Then
                    ' Setting 2.0 compresses the excess to (2.0 − 1) / 2 + 1 = 1.5 before scaling;
                    ' values up to 1.0 are scaled linearly.
                    value = (value - 1.0F) / 2.0F + 1.0F
                End If
                ' Fix truncates toward zero, so adding 0.5 rounds non-negative results to the
                ' nearest integer: 1.5 gives 384.5 and stores 384, and 0.5 gives 128.5 and stores
                ' 128.
                m_volume = CInt(Fix(value * 256.0F + 0.5))
            End Set
        End Property

        ' 淡入的长度，以秒为单位，内部按微秒保存。
        Public Property FadeIn_length() As Integer
            Get
                ' Integer division drops the fraction, so 2,500,000 µs reads as 2 seconds;
                ' sub-second fades cannot be read back through this property.
                Return CInt(m_fadeIn_len \ 1000000)
            End Get
            Set(value As Integer)
                m_fadeIn_len = value * 1000000
            End Set
        End Property


        Public Property FadeOut_length() As Integer
            ' 淡出的长度，以秒为单位，内部按微秒保存。
            Get
                ' Same truncation as FadeIn_length; the MediaEndPos setter relies on this getter
                ' and this setter to round the stored value to whole seconds.
                Return CInt(m_fadeOut_len \ 1000000)
            End Get
            Set(value As Integer)
                m_fadeOut_len = value * 1000000
            End Set
        End Property

        ' 视频特效
        Public Property EffectID() As Effects
            Get
                Return m_EffectID
            End Get
            Set(value As Effects)
                m_EffectID = value
            End Set
        End Property

        Public Property EffectID_3d() As Effects_3D
            Get
                Return m_EffectID_3d
            End Get
            Set(value As Effects_3D)
                m_EffectID_3d = value
            End Set
        End Property
        ' 视频特效参数
        Public Property PEffectArgs() As EffectsArgs
            Get
                Return m_pEffectArgs
            End Get
            Set(value As EffectsArgs)
                m_pEffectArgs = value
            End Set
        End Property

        Public Property PEffectArgs_3D() As EffectsArgs
            Get
                Return m_pEffectArgs_3D
            End Get
            Set(value As EffectsArgs)
                m_pEffectArgs_3D = value
            End Set
        End Property
        ' 水印信息
        Public Property WaterMarkInfo() As WatermarkInfo
            Get
                Return m_watermarkInfo
            End Get
            Set(value As WatermarkInfo)
                m_watermarkInfo = value
            End Set
        End Property

        ' 视频淡入的长度，以秒为单位，内部按微秒保存
        Public Property Video_FadeIn_len() As Long
            Get
                ' Although the property is Long, the result passes through CInt and is always
                ' whole seconds, so 1,700,000 µs reads as 1.
                Return CInt(m_Video_fadeIn_len \ 1000000)
            End Get
            Set(value As Long)
                m_Video_fadeIn_len = value * 1000000
            End Set
        End Property


        Public Property Video_FadeOut_len() As Long
            '视频淡出的长度，以秒为单位，内部按微秒保存
            Get
                Return CInt(m_Video_fadeOut_len \ 1000000)
            End Get
            Set(value As Long)
                m_Video_fadeOut_len = value * 1000000
            End Set
        End Property

        Public Property EnableHwaccel() As Boolean

            Get
                ' Only a stored 1 reads as True; any other value, including 2 or -1 written
                ' directly by native code, reads as False.
                Return m_bEnableHwaccel = 1
            End Get
            Set(value As Boolean)
                m_bEnableHwaccel = If(value, 1, 0)
            End Set
        End Property

        Public Property IsMixAudio() As Boolean
            Get
                Return m_isMixAudio = 1
            End Get
            Set(value As Boolean)
                m_isMixAudio = If(value, 1, 0)
            End Set
        End Property

        Public Property IsLoopAudio() As Boolean

            Get
                Return m_isLoopAudio = 1
            End Get
            Set(value As Boolean)
                m_isLoopAudio = If(value, 1, 0)
            End Set
        End Property

    End Structure

    ''' <summary>
    ''' Returns a fixed English message for a render result code, or an empty string when there is
    ''' none. The lookup table is Shared and is built on first use.
    ''' </summary>
    Public Shared Function GetErrorString(ByVal code As ResultCode) As String
        Dim str As String = ""
        ' The table is built when it has not been created yet, or rebuilt when it has become
        ' empty; otherwise the existing entries are reused.
        If (_errorString Is Nothing) OrElse (_errorString.Values.Count = 0) Then
            _errorString = New Dictionary(Of ResultCode, String)()
            _errorString.Add(ResultCode.RENDER_MEDIAITEM_SIZE, "Wrong parameter size.")
            _errorString.Add(ResultCode.RENDER_MEDIAITEM_COUNT, "Wrong parameter quantity.")
            _errorString.Add(ResultCode.RENDER_AUDIO_INIT, "Failed to initialization audio player.")
            _errorString.Add(ResultCode.RENDER_WAVE_OPEN, "Failed to Turn on the sound device.")
            _errorString.Add(ResultCode.RENDER_VIDEO_INIT, "Failed to initialization video player.")
            _errorString.Add(ResultCode.RENDER_VIDEO_CREATEWINDOW, "Failed to create view.")
            _errorString.Add(ResultCode.RENDER_VIDEO_DIRECTX, "Failed to create DirectX.")
            _errorString.Add(ResultCode.RENDER_DIRECTSOUND_INIT, "Failed to create DirectSound.")
        End If
        ' Codes without an entry return the empty string set above. That includes RENDER_OK and
        ' RENDER_PTHREAD_FAILED, and any undefined integer cast to ResultCode.
        If _errorString.ContainsKey(code) Then
            str = _errorString(code)
        End If
        Return str
    End Function
    Private Shared _errorString As Dictionary(Of ResultCode, String)
    ''' <summary>
    ''' Codes are grouped by range: 1001 to 1003 cover parameters and threads, 1100 to 1102 audio
    ''' setup, and 1110 to 1112 video setup.
    ''' </summary>
    Public Enum ResultCode
        RENDER_OK = 0
        ' 成功
        RENDER_MEDIAITEM_SIZE = 1001
        ' 入参大小错误
        RENDER_MEDIAITEM_COUNT = 1002
        ' 入参个数错误
        RENDER_PTHREAD_FAILED = 1003
        ' 创建线程失败
        RENDER_AUDIO_INIT = 1100
        ' 创建音频处理器失败
        RENDER_WAVE_OPEN = 1101
        ' 打开声卡失败
        RENDER_DIRECTSOUND_INIT = 1102
        ' 初始化DirectSound设备失败

        RENDER_VIDEO_INIT = 1110
        ' 初始化视频处理器失败
        RENDER_VIDEO_CREATEWINDOW = 1111
        ' 创建画布失败
        RENDER_VIDEO_DIRECTX = 1112
        ' 初始化DirectX失败
    End Enum
    ' 字体样式 ：粗体、斜体、下划线、删除线
    Public Enum FontStyle
        ''' <summary>
        ''' Values are distinct powers of two, so styles combine with Or: bold plus underline is 1
        ''' Or 4 = 5.
        ''' </summary>
        FONTSTYLE_NONE = 0
        ' 使用正常的字形
        FONTSTYLE_BOLD = 1
        ' 使用粗体字形
        FONTSTYLE_ITALIC = 2
        ' 使用斜体字形
        FONTSTYLE_UNDERLINE = 4
        ' 使用下划线字形
        FONTSTYLE_STIKEOUT = 8
        ' 在文本中间绘制一条水平线
    End Enum

    '@brief 水印文本的基本属性
    <StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Unicode)>
    Public Structure TextInfo
        ''' <summary>
        ''' Unicode CharSet makes the font name 30 two-byte characters, including the terminator, so
        ''' at most 29 visible characters survive marshaling.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=30)> _
        Public fontName As String
        Public fontStyle As FontStyle
        Public fontSize As Integer
        Public fontColor As Integer ' HTML/CSS 中的颜色值格式：RGBA
    End Structure

    ''' <summary>
    ''' CHANGE_ALL is 4 Or 8 = 12. The change bits 4 and 8 do not overlap the status values 0, 1 and
    ''' 2.
    ''' </summary>
    Public Enum WATERMARK_FLAG
        ' 全部内容改变
        WATERMARK_FLAG_CHANGE_ALL = WATERMARK_FLAG_CHANGE_AREA Or WATERMARK_FLAG_CHANGE_IMAGE
        ' 区域改变
        WATERMARK_FLAG_CHANGE_AREA = 4
        ' 内容改变
        WATERMARK_FLAG_CHANGE_IMAGE = 8
        ' 成功
        WATERMARK_FLAG_SUCCESS = 0
        ' 失败
        WATERMARK_FLAG_FAILED = 1
        ' 水印更新中，此时不允许修改水印属性
        WATERMARK_FLAG_PROCESSING = 2
    End Enum

    '视频水印支持的类型
    Public Enum Water_Type
        ' 无
        WATERMARK_TYPE_NONE = 0
        ' 图片
        WATERMARK_TYPE_IMAGE = 1
        ' 文本
        WATERMARK_TYPE_TEXT = 2

    End Enum
    '@brief 水印的基本属性
    '用于创建水印的一组数据
    <StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Unicode)>
    Public Structure WatermarkInfo
        ''' <summary>
        ''' Both buffers use Unicode. The text buffer size equals Max_WaterText (2048), so at most
        ''' 2047 characters reach native code; the image path follows the 260-character path limit
        ''' used elsewhere in this file.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public imagePath As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2048)> _
        Public waterText As String
        Public fontInfo As TextInfo
        ''' <summary>
        ''' MinTransparency and MaxTransparency (0 to 255) bound this value, but nothing in this
        ''' structure enforces them; a negative value is kept as is.
        ''' </summary>
        Public transparency As Integer
        ' 水印透明度，如果有设置透明度此值非负，没有则为负数
        Public watermartType As Water_Type
        ' 水印类型
        Public m_RotateAngle As Integer
        ' 旋转角度
        Public m_RotateFlip_X As Integer
        ' X方向旋转
        Public m_RotateFlip_Y As Integer
        ' Y方向旋转

        Public water_X As Integer
        Public water_Y As Integer
        Public water_W As Integer
        Public water_H As Integer
        ''' <summary>
        ''' Holds one of the WATERMARK_FLAG values as a 4-byte integer, such as 12 when both area
        ''' and image changed.
        ''' </summary>
        Public m_changed_flag As WATERMARK_FLAG
    End Structure
    '@brief 视频质量
    Public Enum VideoQuality
        ''' <summary>
        ''' High has the smallest number, and each step down in quality adds 3. The value is used as
        ''' a quantizer in ConvertOption.video_qp, where a lower number means higher quality.
        ''' </summary>
        High = 26
        Middle = 29
        Low = 32
    End Enum

    ' 注: 以下类型必须与HXVCAPI.H中的HXVC_HANDLE和HXVC_OPTION结构体布局严格一致
    ' 注2: 结构体务必将Pack设为1
    Public Const MaxViewValue As Integer = 200 ' 显示的最大值
    ''' <summary>
    ''' These bounds are what the MediaItem setters for saturation, brightness and contrast clamp
    ''' to.
    ''' </summary>
    Public Const MinViewValue As Integer = -200 ' 显示的最小值

    Public Const MaxVolume As Integer = 300 ' 音量的最大值
    Public Const DefaultVolume As Integer = 100 ' 默认的音量值
    Public Const MaxTransparency As Integer = 255 ' 透明度的最大值
    Public Const MinTransparency As Integer = 0 ' 透明度的最小值
    ''' <summary>
    ''' The depth range is -20 to 20; DefaultDepthValue (21) and NoneValue (-21) are derived just
    ''' outside it, so they cannot be confused with a real depth.
    ''' </summary>
    Public Const MaxDepthValue As Integer = 20 ' 最大景深值
    Public Const MinDepthValue As Integer = -20 ' 最小景深值

    '@brief 水印文字的最大字符数
    Public Const Max_WaterText As Integer = 2048
    Public Const DefaultFade As Integer = 0 ' 默认的淡入淡出值
    Public Const DefaultTransparency As Integer = 128 ' 默认的透明度
    ''' <summary>
    ''' Expressed in seconds, for example 10 allows at most a ten-second volume fade.
    ''' </summary>
    Public Const MaxVolumeFade As Integer = 10 ' 默认的音量淡入淡出最大值，值为进来的时间，比如10，表示进来的时间不能大于十秒

#End Region

#Region " Convert configuration structures "

    ''' <summary>
    ''' Has no StructLayout or MarshalAs attributes, so it is a managed-only holder of plain
    ''' strings. It has one field per MetadataType member after NONE, in the same order. Nothing in
    ''' this class converts it to MetaDataInfos.
    ''' </summary>
    Public Structure MetaData
        Public Title As String
        Public Comment As String
        Public Arist As String
        Public Genre As String
        Public Composer As String
        Public Album As String
        Public Album_Artist As String
        Public ImagePath As String
        Public TruckNumber As String
        Public DiskNumber As String
        Public Grouping As String
        Public Year As String
        Public TV_Show_Name As String
        Public TV_Season As String
        Public TV_Episode As String
        Public TV_Episode_ID As String
        Public Description As String
    End Structure

    ''' <summary>
    ''' Unicode CharSet, so outfile and logofile take 512 bytes each and the 64-character fields
    ''' take 128 bytes each. The private fields are still marshaled in declaration order, so they
    ''' count toward the layout.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Unicode)>
    Public Structure ConvertOption

        ''' <summary>
        ''' Passed to native code as given; nothing here fills it in.
        ''' </summary>
        Public cbSize As Integer

        ' ========= Output settings =========
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public outfile As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> _
        Public format As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> _
        Public target As String
        ''' <summary>
        ''' Integer fields sit directly after the fixed string buffers because Pack 1 removes
        ''' alignment padding.
        ''' </summary>
        Public device As Integer
        ' ========= Video settings =========
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> _
        Public vcodec As String
        Public video_tag As Integer
        Public video_bitrate As Integer
        '如果有设置了视频质量参数，则忽略视频码率参数
        Public video_quality As Integer
        ' use to set quality level (VQP in VCD/SVCD)
        Public frame_num As Integer
        ' 帧率的分子
        Public frame_den As Integer
        ' 帧率的分母
        Private width_Renamed As Integer
        ' 设置宽
        Private height_Renamed As Integer
        ' 设置高
        Public aspect_width As Integer
        ' display aspect ratio width
        Public aspect_height As Integer
        ' display aspect ratio height
        Public video_disable As Integer
        ' 设置禁止视频流输出
        Public video_qp As VideoQuality
        ' 视频质量参数,如果大于0就表示有设置,量化精度0-35，精度越低质量越高。


        ' ========= Audio settings =========
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> _
        Public acodec As String
        Public audio_tag As Integer
        Public audio_bitrate As Integer
        ' 如果大于0就表示有设置,如果有设置了音频质量参数，则忽略音频码率参数
        Public audio_quality As Integer
        ' use to set quality level (AQP in VCD/SVCD)
        Public audio_sample_rate As Integer
        ' 采样率,常见有：48000, 44100, 22050, 11025, 8000
        Public audio_channels As Integer
        '	2: 立体声	1: 单声道[默认]
        Public audio_sample_bits As Integer
        '16-bit[默认]
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> _
        Public audio_lang As String
        ''' <summary>
        ''' The private reserved field is never read here, but it keeps its 4 bytes so m_SplitTime
        ''' lands at the offset native code expects.
        ''' </summary>
        Public audio_disable As Integer
        '  设置禁止音频流输出
        Private reserved As Integer

        ' MPEG-TS
        '@brief 设置切片时间，以秒为单位。
        Public m_SplitTime As Long

        ' HXVC reserved positions, do NOT modify!
        Public unregistered As Integer
        ' 设置为1表示启用未注册用户版本
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public logofile As String
        '图片位置,存放bmp格式的文件位置

        Public Property Width() As Integer
            Get
                ' Width and Height only wrap the private fields; renaming the fields does not
                ' change the layout, but moving them would.
                Return width_Renamed
            End Get
            Set(value As Integer)
                width_Renamed = value
            End Set
        End Property

        Public Property Height() As Integer
            Get
                Return height_Renamed
            End Get
            Set(value As Integer)
                height_Renamed = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' Six consecutive Integers, 24 bytes under Pack 1. MediaItem carries one instance for the 2D
    ''' effect and one for the 3D effect.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure EffectsArgs
        Public arg1 As Integer
        Public arg2 As Integer
        Public arg3 As Integer
        Public arg4 As Integer
        Public arg5 As Integer
        Public arg6 As Integer
    End Structure

#End Region

#Region "Particular Effects"


    ''' <summary>
    ''' The hexadecimal values are passed to native code as they are through MediaItem.m_EffectID;
    ''' No_Effect is 0.
    ''' </summary>
    Public Enum Effects
        No_Effect = &H0
        Old_film = &H40B
        Emboss = &H40A
        Gray = &H40C
    End Enum


    ''' <summary>
    ''' Evaluates to 20 + 1 = 21, returned as Long, one above the largest valid depth.
    ''' </summary>
    Public Shared ReadOnly Property DefaultDepthValue() As Long
        Get
            Return MaxDepthValue + 1
        End Get
    End Property
    ''' <summary>
    ''' Turn_off_3D_Effect is 0; the other values are passed as they are through
    ''' MediaItem.m_EffectID_3d.
    ''' </summary>
    Public Enum Effects_3D
        Turn_off_3D_Effect = &H0
        Red_Blue = &H42F
        Green_Red = &H430
        Yellow_Blue = &H431
    End Enum

    ''' <summary>
    ''' Evaluates to -20 − 1 = -21, one below the smallest valid depth, so it marks "no value"
    ''' without colliding with a real one.
    ''' </summary>
    Public Shared ReadOnly Property NoneValue As Integer
        Get
            Return MinDepthValue - 1
        End Get
    End Property
#End Region

End Class
