' Drives a single shared video player that hands an array of media items to a native rendering
' library and reflects its state in a progress bar. StartPlay copies the items into unmanaged
' memory and starts rendering into one or two panels. Later calls such as SetPlayStyle, getItem
' and SetPlayTime read or rewrite that same memory block. Every change to PlayState raises
' PlayStateChanged, and the class's own handler starts or stops the 100 ms progress timer, and on
' the Other state frees the buffer and forgets the panels. PlayProgress must be assigned before
' any playback starts, because the handlers and the timer use it without checking.
Imports WELVALIX.Controls
Imports System.IO
Public Class VideoPlay
    Private Shared _videoPlayer As VideoPlay
#Region "Fields"
    ''' <summary>
    ''' Count of items in the unmanaged block; together with _pMediaItemsArray it defines the bounds
    ''' used by getItem and SetPlayStyle.
    ''' </summary>
    Private _mediaItemsArrayNum As Integer
    ''' <summary>
    ''' Unmanaged block owned by this instance: allocated in StartPlay and freed only when PlayState
    ''' becomes Other.
    ''' </summary>
    Private _pMediaItemsArray As IntPtr = IntPtr.Zero

    Private panelPlayer1 As Panel
    Private panelPlayer2 As Panel
    Private _progressTimer As New Timer
    Private _playState As ParamLists.PlayerStatus = ParamLists.PlayerStatus.Other
#End Region

#Region "Properties"
    Public Property PlayProgress As PlayProgressBar
    ''' <summary>
    ''' Each time when in "Play", "Pause", "Stop", "Other"
    ''' </summary>
    Public Property PlayState As ParamLists.PlayerStatus
        Get
            Return _playState
        End Get
        Set(ByVal value As ParamLists.PlayerStatus)
            _playState = value
            ' The new state is mirrored into ParamLists before the event fires, so handlers
            ' reading either place see the same value.
            ParamLists.Playerstatus_ = _playState
            RaiseEvent PlayStateChanged(Me, New EventArgs)
        End Set
    End Property
    Public Shared ReadOnly Property VideoPlayer As VideoPlay
        Get
            If _videoPlayer Is Nothing Then
                ' Created lazily on first access; after Display has cleared it, the next access
                ' builds a fresh instance with its own timer.
                _videoPlayer = New VideoPlay
            End If
            Return _videoPlayer
        End Get
    End Property
#End Region

#Region "Events"
    Public Event PlayStateChanged As EventHandler
#End Region

    Private Sub New()
        _progressTimer.Interval = 100
        AddHandler _progressTimer.Tick, AddressOf progressTimer_Tick
        ' Subscribed here, before any outside subscriber can be, so the class's own state handling
        ' runs ahead of outside handlers.
        AddHandler PlayStateChanged, AddressOf VideoPlay_PlayerStateChanged
    End Sub
    Public Shared Sub Display()
        If _videoPlayer IsNot Nothing Then
            ' Playback is stopped before the shared instance is dropped, so the native renderer is
            ' not left running for an unreachable object.
            _videoPlayer.StopPlay()
            _videoPlayer = Nothing
        End If
    End Sub


    Public Function getItem(ByVal ArrayIndex As Integer) As MediaInfo.MediaItem
        ' Item address is the block start plus the marshalled struct size times the index; no
        ' bounds check is made against _mediaItemsArrayNum.
        Dim ADDhandle As New IntPtr(_pMediaItemsArray.ToInt32 + Runtime.InteropServices.Marshal.SizeOf(GetType(MediaInfo.MediaItem)) * ArrayIndex)
        Return CType(Runtime.InteropServices.Marshal.PtrToStructure(ADDhandle, GetType(MediaInfo.MediaItem)), MediaInfo.MediaItem)
    End Function

    Public Shared Function GetNewString(ByVal charstring() As Char) As String
        Dim temp As String = ""
        ' Appends every char, including any trailing null chars, so a fixed-size buffer comes back
        ' at its full length.
        For i As Integer = 0 To charstring.Length - 1
            temp += charstring(i)
        Next
        Return temp
    End Function
    Private Function panduanStrIsNum(ByVal s As String) As Boolean
        Dim ch As Char
        ' An empty string has no chars to reject, so it yields True.
        For Each ch In s
            If (ch < "0"c OrElse ch > "9"c) Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Shared Function IsVideo(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then
            ' A missing name counts as video.
            Return True
        Else
            Const audio_type As String = ".aac;.ac3;.aiff;.amr;.ape;.flac;.mp3;.mp2;.wav;.mka;.ra;.ogg;.wma;.m4a;.asf"
            Dim extension As String = Path.GetExtension(fileName)
            ' The trailing ";" on both sides makes the match whole-extension only, so ".mp" does
            ' not match ".mp3"; an extension of two characters or fewer, such as ".a" or none,
            ' counts as not video.
            Return (extension.Length > 2) AndAlso Not (audio_type & ";").Contains(extension.ToLower & ";")
        End If
    End Function
    Private Sub progressTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim current As Long = GetCurrentTime()
        ' The duration is re-read on every tick, so the bar's maximum follows the renderer even
        ' when the item list changes.
        PlayProgress.MaxValue = GetDuration()
        PlayProgress.Value = current
        Dim i As Long = PlayProgress.MaxValue
        Dim j As Long = PlayProgress.Value
    End Sub
    Private Sub VideoTrack_TBar_DragValueChanged(ByVal sender As Object, ByVal e As WELVALIX.Controls.PlayProgressBar.ProgressDragValueChangedEventArgs)
        ' The bar is disabled during the seek so further drags are not sent; Finally re-enables it
        ' even if the seek throws.
        Me.PlayProgress.Enabled = False
        Try
            VideoPlayer.SetPlayTime(e.NewValue)
        Catch
        Finally
            Me.PlayProgress.Enabled = True
        End Try
    End Sub
    Private Sub VideoPlay_PlayerStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If PlayState = ParamLists.PlayerStatus.Other Then
            ' Going to Other releases the native item block, so any later StartPlay(Nothing, ...)
            ' returns -1 until new items are passed in.
            Runtime.InteropServices.Marshal.FreeHGlobal(_pMediaItemsArray)
            _pMediaItemsArray = IntPtr.Zero
            _mediaItemsArrayNum = Nothing
            Dim oPanel As Panel = Nothing
            panelPlayer1 = oPanel
            panelPlayer2 = Nothing
            PlayProgress.Value = 0
        ElseIf PlayState = ParamLists.PlayerStatus.Stop Then
            PlayProgress.Value = 0
        End If
        If PlayState = ParamLists.PlayerStatus.Play Then
            _progressTimer.Start()
            PlayProgress.Enabled = True
        Else
            _progressTimer.Stop()
            PlayProgress.Enabled = False
        End If
    End Sub
#Region "PlayControl"
    Public Function SetPlayTime(ByVal start_time As Long) As Boolean
        Dim b As Boolean = False
        ' Seeks below 1,000,000 are raised to it; in the units FormatTime uses, that is one
        ' second.
        If start_time < 1000000 Then
            start_time = 1000000
        End If
        If (Me.PlayState <> ParamLists.PlayerStatus.Play) Then
            ' When not playing, rendering is restarted on the remembered panels, reusing the item
            ' block already in memory; a failed restart returns False without seeking.
            If Me.StartPlay(Nothing, panelPlayer1, panelPlayer2) <> 0 Then
                Return b
            End If
            PlayState = ParamLists.PlayerStatus.Play
            ' A short pause after the restart before the seek request is sent.
            System.Threading.Thread.Sleep(50)
        End If
        If Me.PlayState = ParamLists.PlayerStatus.Play Then
            If EncoderDLL.Dvdmark_RenderSeek(start_time) = 0 Then
                b = True
            End If
        End If
        Return b
    End Function

    ''' <summary>
    ''' 返回渲染工作的状态， 0 表示成功，非0 表示出错
    ''' </summary>
    Public Function StartPlay(ByVal mediaItems As MediaInfo.MediaItem(), ByVal pan1 As Panel, Optional ByVal pan2 As Panel = Nothing) As Integer
        Dim nRet As Integer = -1
        Me.panelPlayer1 = pan1
        Me.panelPlayer2 = pan2
        Try
            If mediaItems IsNot Nothing Then
                _mediaItemsArrayNum = mediaItems.Length
                Dim marshalsize As Integer = Runtime.InteropServices.Marshal.SizeOf(GetType(MediaInfo.MediaItem))
                ' Buffer size is the marshalled struct size times the item count, e.g. 3 items of
                ' 500 bytes allocate 1500 bytes.
                Dim arraySIze As Integer = marshalsize * _mediaItemsArrayNum
                _pMediaItemsArray = Runtime.InteropServices.Marshal.AllocHGlobal(arraySIze)
                For i As Integer = 0 To mediaItems.Length - 1
                    Dim oItem As MediaInfo.MediaItem = mediaItems(i)
                    ' The byte limit passed is the name's own byte count, so TrimString returns
                    ' the name unchanged here.
                    oItem.FileName = TrimString(mediaItems(i).FileName, System.Text.Encoding.Unicode.GetByteCount(mediaItems(i).FileName))
                    Dim ADDhandle As New IntPtr(_pMediaItemsArray.ToInt32 + oItem.Cbsize * i)
                    Runtime.InteropServices.Marshal.StructureToPtr(oItem, ADDhandle, False)
                Next
            Else
                ' With no new items, the block from an earlier call is reused; with none
                ' allocated, -1 is returned.
                If _pMediaItemsArray = IntPtr.Zero Then
                    Return -1
                End If
            End If
            Dim phandle As IntPtr
            Dim pwidth As Integer
            Dim pheight As Integer
            If pan2 Is Nothing Then
                phandle = IntPtr.Zero
                pwidth = 0
                pheight = 0
            Else
                phandle = pan2.Handle
                pwidth = pan2.Width
                pheight = pan2.Height
            End If
            nRet = EncoderDLL.VideoConverter_Render(_pMediaItemsArray, pan1.Handle, pan1.Width, pan1.Height, _mediaItemsArrayNum, phandle, pwidth, pheight)
            If nRet = 0 Then
                ' Removing before adding keeps exactly one subscription, even when StartPlay is
                ' called again by SetPlayTime.
                RemoveHandler PlayProgress.DragValueChanged, AddressOf VideoTrack_TBar_DragValueChanged
                AddHandler PlayProgress.DragValueChanged, AddressOf VideoTrack_TBar_DragValueChanged
                ' Setting Play starts the progress timer through the state handler.
                PlayState = ParamLists.PlayerStatus.Play
                nRet = 0
                Call EncoderDLL.Dvdmark_SetMessageHwind(pan1.TopLevelControl.Handle)
            End If
        Catch ex As Exception
            ' Any exception is shown and the method still returns nRet, which stays -1 unless
            ' rendering had already succeeded.
            MessageBox.Show(ex.Message & "VideoPlay 203")
        End Try
        Return nRet
    End Function

    Public Sub SetCrop(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        EncoderDLL.Dvdmark_SetCrop(x, y, w, h)
    End Sub
    Public Sub SetPlayStyle(ByVal mediaItem As MediaInfo.MediaItem, Optional ByVal isWater As Boolean = False, Optional ByVal ArryIndex As Integer = -1)
        Dim nFadeInTime As Integer
        Dim nFadEOutTime As Integer
        nFadeInTime = mediaItem.FadeIn_length
        nFadEOutTime = mediaItem.FadeOut_length
        ' Every item except ArryIndex is overwritten with mediaItem, keeping only that slot's own
        ' start and end positions.
        For j As Integer = 0 To _mediaItemsArrayNum - 1
            If ArryIndex > -1 AndAlso j = ArryIndex Then
                Continue For
            End If
            Dim ADDhandle As New IntPtr(_pMediaItemsArray.ToInt32 + Runtime.InteropServices.Marshal.SizeOf(GetType(MediaInfo.MediaItem)) * j)
            Dim oItem As MediaInfo.MediaItem = CType(Runtime.InteropServices.Marshal.PtrToStructure(ADDhandle, GetType(MediaInfo.MediaItem)), MediaInfo.MediaItem)
            mediaItem.MediaStartPos = oItem.MediaStartPos
            mediaItem.MediaEndPos = oItem.MediaEndPos
            ' Fade-in is kept only on the first slot and fade-out only on the last, e.g. with 3
            ' items slot 0 fades in, slot 2 fades out and slot 1 has neither.
            If j <> 0 Then
                mediaItem.FadeIn_length = 0
            Else
                mediaItem.FadeIn_length = nFadeInTime
            End If
            If j <> _mediaItemsArrayNum - 1 Then
                mediaItem.FadeOut_length = 0
            Else
                mediaItem.FadeOut_length = nFadEOutTime
            End If
            ' Unless a watermark change is being applied, each slot keeps its existing watermark
            ' changed flag.
            If (isWater = False) Then
                Dim water As MediaInfo.WatermarkInfo = mediaItem.WaterMarkInfo
                Dim temp As MediaInfo.WatermarkInfo = oItem.WaterMarkInfo
                water.m_changed_flag = temp.m_changed_flag
                mediaItem.WaterMarkInfo = water
            End If
            Runtime.InteropServices.Marshal.StructureToPtr(mediaItem, ADDhandle, False)

        Next
    End Sub
    ''' <summary>
    ''' 停止后，上一层应该把截图显示到panel上面
    ''' </summary>
    Public Function StopPlay() As Boolean
        Dim nRet As Boolean = False
        ' A successful abort moves the state to Other rather than Stop, which frees the item block
        ' and clears the panels.
        If PlayState <> ParamLists.PlayerStatus.Stop Then
            Try
                If EncoderDLL.DvdMark_Abort() = 0 Then
                    PlayState = ParamLists.PlayerStatus.Other
                    nRet = True
                End If
            Catch
            End Try
        End If
        Return nRet
    End Function

    Public Function ResumePlay() As Boolean
        Dim nRet As Boolean = False
        ' Only a paused player is resumed; from any other state False is returned without calling
        ' the library.
        If PlayState = ParamLists.PlayerStatus.Pause Then
            Try
                If EncoderDLL.DvdMark_Resume() = 0 Then
                    PlayState = ParamLists.PlayerStatus.Play
                    nRet = True
                End If
            Catch
            End Try
        End If
        Return nRet
    End Function

    Public Function PausePlay() As Boolean
        Dim nRet As Boolean = False
        ' Only a playing player is paused; exceptions from the library are swallowed and give
        ' False.
        If PlayState = ParamLists.PlayerStatus.Play Then
            Try
                If EncoderDLL.DvdMark_Pause() = 0 Then
                    PlayState = ParamLists.PlayerStatus.Pause
                    nRet = True
                End If
            Catch
            End Try
        End If
        Return nRet
    End Function

    ''' <summary>
    ''' 获得当前播放的时间
    ''' </summary>
    Public Function GetCurrentTime() As Long
        Dim time As Long = 0
        ' In the Stop state 0 is returned without calling the library; every other state, Other
        ' included, asks the renderer.
        If PlayState <> ParamLists.PlayerStatus.Stop Then
            time = EncoderDLL.DvdMark_GetCurrentTime()
        End If
        Return time
    End Function

    ''' <summary>
    ''' 获得播放视频的总时长
    ''' </summary>
    Public Function GetDuration() As Long
        Dim time As Long = 0
        If PlayState <> ParamLists.PlayerStatus.Stop Then
            time = EncoderDLL.DvdMark_GetDuration()
        End If
        Return time
    End Function
#End Region
    Public Shared Function FormatTime(ByVal VideoTimeLength As Long) As String
        ' The value is divided by 1,000,000 to get whole seconds; e.g. 3,725,000,000 gives 3725 s,
        ' which is 1 hour, 2 minutes and 5 seconds, shown as "01:02:05".
        Dim totalseconds As Integer = CType(Fix(VideoTimeLength / 1000000), Integer)
        Dim hour As Integer = 0
        Dim minutes As Integer = 0
        Dim seconds As Integer = 0
        hour = CType(Fix(totalseconds / 3600), Integer)
        If totalseconds Mod 3600 <> 0 Then
            minutes = CType(Fix((totalseconds Mod 3600) / 60), Integer)
        End If
        If totalseconds Mod 3600 Mod 60 <> 0 Then
            seconds = totalseconds Mod 3600 Mod 60
        End If
        Return (String.Format("{0:d2}:{1:d2}:{2:d2}", hour, minutes, seconds))

    End Function
    Public Shared Function TrimString(ByVal src As String, ByVal length As Integer) As String
        Dim arr_char As Char() = src.ToCharArray()
        Dim arr_byte As Byte() = System.Text.Encoding.Unicode.GetBytes(arr_char)
        If System.Text.Encoding.Unicode.GetByteCount(src) <= length Then
            Return (System.Text.Encoding.Unicode.GetString(arr_byte))
        Else
            ' Bytes are cut to an even count so no UTF-16 unit is split, e.g. a limit of 7 keeps 6
            ' bytes (3 chars) and appends "...".
            Return (System.Text.Encoding.Unicode.GetString(arr_byte, 0, length - (length Mod 2)) & "...")

        End If

    End Function
End Class
