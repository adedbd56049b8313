' Renders frames of a media item into a folder of bitmap images through the native EncoderDLL
' converter. StartCreate wipes and recreates the item's screenshot folder. It then copies a
' conversion option structure and the media item into unmanaged memory, creates a converter
' handle, runs the conversion and releases everything in its Finally block. The handle and an
' in-progress flag are kept in fields so that StopCreate can abort a running conversion.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace FunctionClass
''' <summary>
''' 缩略图创建工具
''' </summary>
Public Class ThumbnailCreater

    ''' <summary>
    ''' 是否创建缩略图中
    ''' </summary>
    Private _isConverting As Boolean
    ''' <summary>
    ''' 用于制作标题动画的转换器用柄
    ''' </summary>
    Private _timeLineConverter As IntPtr

    ''' <summary>
    ''' 重置文件目录
    ''' </summary>
    Private Sub resetFolder(ByVal folder As String)
        ' The recursive delete removes numbered frames left by an earlier run, so they do not sit
        ' beside the new ones.
        If Directory.Exists(folder) Then
            Directory.Delete(folder, True)
        End If
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>
    ''' 开始创建缩略图
    ''' </summary>
    Public Function StartCreate(fileInfo As Utility.FileItemInfo) As Boolean
        Dim convertOptionPtr As IntPtr = IntPtr.Zero
        Dim optionMarshalled As Boolean = False
        Dim itemPtr As IntPtr = IntPtr.Zero
        Dim itemType As Type = Nothing
        Try
            resetFolder(fileInfo.ScreenshotFolder)

            Dim convertOption As New MediaInfo.ConvertOption
            ' The %d placeholder lets each frame be written as its own numbered bitmap in the
            ' freshly reset folder.
            convertOption.outfile = fileInfo.ScreenshotFolder + "\%d.bmp"  '输出路径
            convertOption.format = "image2"           '固定参数
            convertOption.target = ""                 '转换类型
            convertOption.device = 0                  '转换目标设备
            convertOption.vcodec = "bmp"              '固定格式
            convertOption.video_bitrate = 0           '视频比特率
            convertOption.frame_num = 1               '帧信息,用于计算帧率.固定参数
            convertOption.frame_den = 10              '帧信息,用于计算帧率.固定参数
            convertOption.width = 320                 '输出图片宽
            convertOption.height = 240                '输出图片高
            convertOption.aspect_width = 1            '横轴比例
            convertOption.aspect_height = 1           '纵轴比例
            convertOption.video_disable = 0           '固定参数
            convertOption.unregistered = 0            '是否需要注册
            Dim logoPath = ""
            ' Menu types 2 and 4 use watermark2.png from the application folder, and any other
            ' value, such as 1, uses watermark.png.
            If ParamLists.MenuType = 4 OrElse ParamLists.MenuType = 2 Then
                logoPath = Application.StartupPath + "\watermark2.png"   '水印文件，不设置则不加水印
            Else
                logoPath = Application.StartupPath + "\watermark.png"   '水印文件，不设置则不加水印
            End If
            convertOption.logofile = logoPath
            convertOption.audio_disable = 1 '禁用音频
            ' cbSize is filled in before allocation so the native side receives the structure's
            ' own size and the buffer is exactly that large.
            convertOption.cbSize = Marshal.SizeOf(convertOption)  '结构体大小
            convertOptionPtr = Marshal.AllocHGlobal(convertOption.cbSize)
            Marshal.StructureToPtr(convertOption, convertOptionPtr, False)
            ' This is set right after marshalling, so Finally destroys the marshalled fields only
            ' when they were really written.
            optionMarshalled = True

            Dim mediaItem = fileInfo.MediaItem
            mediaItem.AudioDisable = 1
            ' Caps the converted span at 30,000,000 position units: start 5,000,000 with end
            ' 80,000,000 becomes end 35,000,000, and shorter spans stay as they are.
            If (mediaItem.MediaEndPos - mediaItem.MediaStartPos) > 30000000L Then
                mediaItem.MediaEndPos = mediaItem.MediaStartPos + 30000000L
            End If
            itemPtr = Marshal.AllocHGlobal(mediaItem.Cbsize)
            Marshal.StructureToPtr(mediaItem, itemPtr, False)
            ' The type is recorded only after StructureToPtr, so a non-Nothing value also marks
            ' that the item memory holds marshalled fields to destroy.
            itemType = mediaItem.GetType()

            _timeLineConverter = EncoderDLL.VideoConverter_CreateConverterObj()
            _isConverting = True
            Dim result = EncoderDLL.VideoConverter_ConvertOnCurThread(_timeLineConverter, itemPtr, 1, convertOptionPtr, IntPtr.Zero, 500, 480, IntPtr.Zero)
            _isConverting = False
            ' A zero result means success, and Return True still runs Finally, so the buffers and
            ' the converter are released on both paths.
            If result <> 0 Then
                Trace.WriteLine("[Error] Failed to convert titles of a film, result=" & result & ".")
            Else
                Return True
            End If
        Catch ex As Exception
            Trace.WriteLine("[Error] Failed to convert titles of a film, error:" & vbLf & ex.Message)
        Finally
            If itemType IsNot Nothing Then Marshal.DestroyStructure(itemPtr, itemType)
            If itemPtr <> IntPtr.Zero Then Marshal.FreeHGlobal(itemPtr)
            If optionMarshalled Then Marshal.DestroyStructure(convertOptionPtr, GetType(MediaInfo.ConvertOption))
            If convertOptionPtr <> IntPtr.Zero Then Marshal.FreeHGlobal(convertOptionPtr)
            ' Zeroing the field after destroying the handle keeps StopCreate from aborting a
            ' handle that no longer exists.
            If _timeLineConverter <> IntPtr.Zero Then
                EncoderDLL.VideoConverter_DestoryObj(_timeLineConverter)
                _timeLineConverter = IntPtr.Zero
            End If
        End Try
        Return False
    End Function

    ''' <summary>
    ''' 停止创建
    ''' </summary>
    Public Sub StopCreate()
        ' Aborts only while the flag is set and a handle exists; before StartCreate runs or after
        ' it finishes, this does nothing.
        If _isConverting AndAlso _timeLineConverter <> IntPtr.Zero Then
            EncoderDLL.VideoConverter_AbortObj(_timeLineConverter)
        End If
    End Sub
End Class
End Namespace
