Imports CustControls
Imports Utility.Logic
Imports MessageManager
Imports WELVALIX.Win
Imports AVCHDConverter.AppInfo
Imports Microsoft.Win32
Imports EnumData
Imports Utility
Imports System.ComponentModel
Imports System.IO
Imports logic
Imports ShowMessage
Imports CommonLibrary
Imports System.Threading
Imports System.Threading.Thread
Imports WELVALIX.SkinsManager
Imports WELVALIX.Ctrls
Imports ProFileControls
Imports ImageButton = WELVALIX.Controls.ImageButton
Imports WELVALIX.Controls
Imports System.Resources
Imports system.Reflection
Imports Conversion
Imports System.Runtime.InteropServices
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
#Region "field and Properties"
    Private _lstAddFiles As New List(Of Threading.Thread)
    Private erroyFiles As New List(Of String)
    Private isAutoUpdate As Boolean = True
    Private WithEvents txt_OutputFilePath As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Btn_Play As ImageButton
    Public WithEvents TaskView As TaskView
    Private WithEvents prepertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Btn_BuyNow As ImageButton
    Public WithEvents Btn_Reg As ImageButton
    Public WithEvents registToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Btn_Browse As ImageButton
    Private WithEvents Btn_Split As ImageButton
    Private WithEvents SplitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents splitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Btn_StartConverter As ImageButton
    Private WithEvents Timer_Start As System.Windows.Forms.Timer
    Private WithEvents Btn_Stop As ImageButton
    Private WithEvents Btn_StopConvert As WELVALIX.Controls.ImageButton
    Private WithEvents supportToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Public WithEvents toolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Btn_Trim As ImageButton
    Private WithEvents trimToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Pic_GettingStart As System.Windows.Forms.PictureBox
    Private WithEvents updateProductToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Btn_Up As ImageButton
    Private WithEvents Btn_Next As ImageButton
#End Region
#Region "Methods"
    Public Sub New()
        Threading.Thread.CurrentThread.Priority = ThreadPriority.Highest
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Control.CheckForIllegalCrossThreadCalls = False
        Me.MainImage.ImeMode = Windows.Forms.ImeMode.NoControl
        ConverterManager.ConvertProFile = New ProFileControls.ProfileManager
        ConverterManager.ConvertProFile.InitControl()
    End Sub
    Private Sub aboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aboutToolStripMenuItem1.Click
        Dim frmAbout As New FrmAbout
        frmAbout.ShowDialog()
    End Sub
    Private Sub AddFileBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddFile.Click, addFIlesToolStripMenuItem.Click
        ' Clicks are ignored while files are still being added.
        If isAdding = False Then
            Dim dr As DialogResult = OpenVideoDialog.ShowDialog()
            Me.Update()
            If dr = Windows.Forms.DialogResult.OK Then
                StartAddFiles(OpenVideoDialog.FileNames, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads each file through the engine, adds a row for each file that passes CheckMediaInfo,
    ''' and at the end names the rejected files in one message. The splash that StartAddFiles
    ''' shows while displayProcess is True closes once the last pending batch is done.
    ''' </summary>
    Private Sub AddFiles(ByVal files() As String, ByVal displayProcess As Boolean)
        Try
            isAdding = True
            Dim addMdch As System.Action = Nothing
            Dim addFalid As System.Action = Nothing
            For i As Integer = 0 To files.Length - 1
                Dim file As String = files(i)
                ' TempFileDir is joined without a separator, so it must end with one. The name
                ' uses a 12-hour clock and four fractional-second digits, for example
                ' 02:05:09.1234 gives "0205091234".
                Dim thumbImage As String = AppInfo.SysSetInfo.SysUserSetInfo.TempFileDir + Date.Now.ToString("yyyyMMddhhmmssffff") + ".bmp"
                Dim pt As IntPtr = IntPtr.Zero
                Dim fileName As String = VideoPlay.TrimString(file, System.Text.Encoding.Unicode.GetByteCount(file))
                Dim pfileName As IntPtr = Marshal.StringToHGlobalUni(fileName)
                Dim pThumbImage As IntPtr = Marshal.StringToHGlobalUni(thumbImage)
                Dim isThumb As Integer = -1
                If (Not VideoPlay.IsVideo(fileName)) Then
                    isThumb = EncoderDLL.GetMediaInfo(pfileName, pThumbImage, pt, 1)
                Else
                    isThumb = EncoderDLL.GetMediaInfo(pfileName, pThumbImage, pt, 0)
                End If


                ' Success needs both a zero return and a non-null info pointer; anything else
                ' falls through to the failure path below.
                If isThumb = 0 AndAlso pt <> IntPtr.Zero Then
                    Dim info As MediaInfoDLL.MediaInfo = CType(Marshal.PtrToStructure(pt, GetType(MediaInfoDLL.MediaInfo)), MediaInfoDLL.MediaInfo)
                    If CheckMediaInfo(info) Then

                        addMdch = New System.Action(Sub() AddTaskViewItem(fileName, info, thumbImage))
                        ' AddFiles can run on an adding thread, so Invoke runs the action on the
                        ' UI thread and waits for it.
                        If Me.InvokeRequired Then
                            Me.Invoke(addMdch)
                        Else
                            addMdch.Invoke()
                        End If
                        ' Skips the failure log and message for files that passed.
                        Continue For
                    End If
                End If

                ' Reached when GetMediaInfo fails, returns no info, or CheckMediaInfo rejects the
                ' file; the file is named in the summary after the loop.
                LogManager.WriteLineError("Filed to add file, file name:" + file)
                erroyFiles.Add(file)
            Next
            If erroyFiles.Count > 0 Then
                addFalid = New System.Action(Sub() ShowResult.ShowMessage(erroyFiles))
                If Me.InvokeRequired Then
                    Me.Invoke(addFalid)
                Else
                    addFalid.Invoke()
                End If
            End If
            LastConvertOptionChanged()
        Finally
            erroyFiles.Clear()
            isAdding = False

            ' Runs even when an exception ends the loop, so this batch always leaves the pending
            ' list. AddFiles runs on the UI thread while its adding thread waits in Invoke, and
            ' the batches run in the order they were queued, so this batch's entry is the oldest.
            If _lstAddFiles.Count > 0 Then
                _lstAddFiles.RemoveAt(0)
            End If


            If _frmProcess IsNot Nothing Then
                If _frmProcess.Visible Then
                    ' The progress form closes only after the last adding thread has finished.
                    If _lstAddFiles.Count <= 0 Then
                        _frmProcess.Close()
                    End If
                End If
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Builds the row of one accepted file and puts it last in the queue: the whole clip, its
    ''' default audio stream, the full frame as crop, the name without extension as output name and
    ''' the selected row's profile (or the one last chosen when nothing is selected). The first row
    ''' added to an empty selection becomes the selected one.
    ''' </summary>
    Private Sub AddTaskViewItem(ByVal fileName As String, ByVal info As MediaInfoDLL.MediaInfo, ByVal thumbImage As String)
        Dim item As New TaskViewItem
        Dim mediaItem As New MediaInfoDLL.MediaItem
        mediaItem.Cbsize = Marshal.SizeOf(GetType(MediaInfoDLL.MediaItem))
        mediaItem.FileName = fileName
        mediaItem.Info = info
        mediaItem.MediaStartPos = 0
        mediaItem.MediaEndPos = info.m_Duration
        mediaItem.VideoDisable = If(info.m_bVideoStream = 0, 1, 0)
        mediaItem.AudioDisable = If(info.m_AudioSteamCnt > 0, 0, 1)
        mediaItem.AudioStreamIndex = info.m_defaultAudioStream
        mediaItem.CropW = info.m_Width
        mediaItem.CropH = info.m_Height
        mediaItem.Volume = 1.0!
        ' No watermark yet: a centred quarter box, the default transparency and white Arial 72 text,
        ' and no 3D depth, as Utility's MediaItem factory gives a new item.
        Dim water As MediaInfoDLL.WatermarkInfo = mediaItem.WaterMarkInfo
        water.water_W = CInt(info.m_Width / 4)
        water.water_H = CInt(info.m_Height / 4)
        water.water_X = CInt((info.m_Width - water.water_W) / 2)
        water.water_Y = CInt((info.m_Height - water.water_H) / 2)
        water.transparency = MediaInfoDLL.DefaultTransparency
        water.fontInfo = New MediaInfoDLL.TextInfo With {.fontName = "Arial", .fontSize = 72, .fontColor = Color.White.ToArgb}
        mediaItem.WaterMarkInfo = water
        mediaItem.PEffectArgs_3D = New MediaInfoDLL.EffectsArgs With {.arg1 = MediaInfoDLL.NoneValue}
        item.ItemConfigInfo.MediaItemInfo = mediaItem
        item.IsShowMetaBtn = Me.TaskView.isShowMetaBtn
        item.VideoOutName = Path.GetFileNameWithoutExtension(fileName)
        Dim typeId As Integer = AppInfo.SysSetInfo.SysUserSetInfo.VideTypeId
        If Me.TaskView.SelectedItem IsNot Nothing Then
            typeId = Me.TaskView.SelectedItem.ConverterTypeId
        End If
        ' Until a profile has been chosen once, rows take the catalogue's first (lowest id).
        If ConverterManager.ConvertProFile.GetProfileInfo(typeId) Is Nothing AndAlso ConverterManager.ConvertProFile.ProfileInfos_Display.Count > 0 Then
            typeId = ConverterManager.ConvertProFile.ProfileInfos_Display.Min(Function(p) p.Id)
        End If
        item.ConverterTypeId = typeId

        Dim streams As New Dictionary(Of Integer, String)
        For i As Integer = 0 To info.m_AudioSteamCnt - 1
            streams.Add(i, info.m_AudioStreamInfo(i).m_audioStreamName)
        Next
        item.SetAudioStreamArr(streams, info.m_defaultAudioStream)

        ' GetMediaInfo leaves a frame at thumbImage for a video; failing that, a frame is taken
        ' one second in.
        If mediaItem.VideoDisable = 0 Then
            item.ThumbnailImagePath = If(File.Exists(thumbImage), thumbImage, GetNewImage(item))
        End If

        Me.TaskView.AddItem(item, Me.TaskView.ItemsList.Count)
        If Me.TaskView.SelectedItem Is Nothing Then
            Me.TaskView.SelectedItem = item
        End If
    End Sub
    Private Sub Check_Resolution()
        Dim IsShow As Boolean = False
        For Each item As TaskViewItem In TaskView.ItemsList
            ' The pixel count is compared with 1024 * 768 = 786432, so 1280 x 720 = 921600 counts
            ' as larger. The loop stops at the first match.
            If item.ItemConfigInfo.MediaItemInfo.Info.m_Width * item.ItemConfigInfo.MediaItemInfo.Info.m_Height > (1024 * 768) Then
                IsShow = True
                Exit For
            End If
        Next

        If IsShow Then
            If AppInfo.SysSetInfo.SysUserSetInfo.IsShowMessageNext Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Whether there have video or audio.
    ''' </summary>
    ''' <param name="info">MediaInfoDLL.MediaInfo</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function CheckMediaInfo(ByVal info As MediaInfoDLL.MediaInfo) As Boolean

        Dim isValid As Boolean = False

        'Judge if the file length less than 0.5 second.
        If info.m_Duration < 500000 Then
            GoTo lab_CheckFailed
        End If

        'Judge if  the media have no video or audio streams or no video stream and audio stream.
        If info.m_bVideoStream = 0 Then
            ' The bounds check must precede the index on the next line, or an out-of-range default
            ' stream would throw instead of rejecting the file. Audio is checked only when there
            ' is no video stream.
            If info.m_defaultAudioStream < 0 OrElse info.m_defaultAudioStream >= info.m_AudioStreamInfo.Length Then
                GoTo lab_CheckFailed
            End If
            If info.m_AudioStreamInfo(info.m_defaultAudioStream).m_bAudioStream = 0 Then
                GoTo lab_CheckFailed
            End If
        End If
        ' Reached when the clip is long enough and has either a video stream or a usable default
        ' audio stream.
        Return True

lab_CheckFailed:
        ' isValid is never changed, so every jump here returns False.
        Return isValid

    End Function

    Private Sub applyToAllCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_ApplyToAll.CheckedChanged
        ConverterManager.IsApplyToAll = Chk_ApplyToAll.Checked
        ' Updates both the running converter state and the saved user setting.
        AppInfo.SysSetInfo.SysUserSetInfo.IsApplyToAll = Chk_ApplyToAll.Checked
        LastConvertOptionChanged()
    End Sub
    Private Sub btn_3dEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_3dEdit.Click, EditMenuItem_3d.Click
        ShowEdit(True)
    End Sub

    Private Sub btn_download_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_download.Click
        ' StopBtn_Click is called with Nothing for sender and e, so it must not use them.
        StopBtn_Click(Nothing, Nothing)
    End Sub
    Private Sub CaptureBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Capture.Click
        ' A still is taken only when the player has left its Default state.
        If VideoPlay.VideoPlayer.PlayState <> VideoPlay.PlayerState.Default Then
            VideoPlay.VideoPlayer.ClipPicture()
        End If
    End Sub
#End Region
End Class
