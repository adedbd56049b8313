' Wraps a native player and encoder so that a list of media clips can be previewed in WinForms
' panels. StartPlay copies MediaItem structures into one unmanaged block, and the native player
' reads from that block; the style setters later rewrite the same block in place. PlayState is the
' shared state, and every assignment to it raises PlayStateChanged. The class handles that event
' itself: it starts or stops a 100 ms timer that mirrors position and duration into PlayProgress,
' and it frees the block once the state returns to Default. The remaining shared helpers cover
' time formatting, clip splitting, metadata, file-type checks and thumbnails.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO

Public Class VideoPlay

    Public Enum PlayerState
        [Default]
        IsPlaying
        IsPausing
        Finished
        IsEncounteringError
        ''' <summary>
        ''' Default is the first member, so it gets 0. IsStopped and IsStoped are aliases of it, so
        ''' any check against Default also matches both of them.
        ''' </summary>
        IsStopped = [Default]
        IsStoped = [Default]
    End Enum
    ''' <summary>
    ''' IsConvertPicture compares these values with the decimal text of a file's first two bytes.
    ''' Only PNG is tested there.
    ''' </summary>
    Public Enum FileExtension
        _7Z = 55122
        BMP = 6677
        EXE = 7790
        GIF = 7173
        JPG = 255216
        PNG = 13780
        RAR = 8297
        SWF = 6787
        TIF = 1229531648
        VALIDFILE = 9999999
        ZIP = 8075
    End Enum

    Public newPicSavePath As String = ""
    Private panelPlayer1 As Panel
    Private panelPlayer2 As Panel
    ''' <summary>
    ''' Ticks every 100 ms once started. VideoPlay_PlayerStateChanged runs it only while the state
    ''' is IsPlaying.
    ''' </summary>
    Private _progressTimer As New Windows.Forms.Timer()
    ''' <summary>
    ''' Counts the MediaItem entries in the unmanaged block. It is reset to 0 when the block is
    ''' freed.
    ''' </summary>
    Private _mediaItemsArrayNum As Integer
    ''' <summary>
    ''' IntPtr.Zero means no block is held. In that state StartPlay(Nothing, ...) returns -1 and
    ''' cannot replay anything.
    ''' </summary>
    Private _pMediaItemsArray As IntPtr = IntPtr.Zero
    Public Shared MediaDataFormat() As String = {"mp4", "mov", "avi"}
    Public Event PlayStateChanged As EventHandler
    ''' <summary>
    ''' Single instance behind the VideoPlayer property. Display clears it, so the next read creates
    ''' a fresh player.
    ''' </summary>
    Private Shared _videoPlayer As VideoPlay

    ''' <summary>
    ''' The constructor is private, so instances come only from VideoPlayer. Subscribing to its own
    ''' event makes every PlayState assignment run the state handler.
    ''' </summary>
    Private Sub New()
        Me._progressTimer.Interval = 100
        AddHandler Me._progressTimer.Tick, AddressOf progressTimer_Tick
        AddHandler Me.PlayStateChanged, AddressOf VideoPlay_PlayerStateChanged
    End Sub

    ''' <summary>
    ''' Picks the next snapshot name from files whose base name is all digits and whose extension
    ''' matches the configured format. It then passes that name to the native encoder as a Unicode
    ''' HGlobal string and frees the string after the call. A missing directory or a conversion
    ''' error is logged, and the method returns False.
    ''' </summary>
    Public Function ClipPicture() As Boolean
        Try

            Dim imageName As String = ""
            Dim di As New DirectoryInfo(SavePicPath)
            Dim fi() As FileInfo = di.GetFiles
            Dim PicList As New ArrayList
            For Each P As FileInfo In fi
                Dim picstr As String = Path.GetFileNameWithoutExtension(P.Name)
                If panduanStrIsNum(picstr) AndAlso Path.GetExtension(P.Name).ToLower = "." & AppInfo.SysSetInfo.SysUserSetInfo.Options.PicFormat.ToLower Then
                    PicList.Add(picstr)
                End If
            Next
            ' The sort compares strings, which matches numeric order only for names of equal
            ' width. The five-digit names written below have that width.
            PicList.Sort()
            If PicList.Count > 0 Then
                ' Example: existing 00000, 00001 and 00007 give 7. Adding one gives "000008", and
                ' keeping the last five digits gives 00008. After 99999 the last five digits of
                ' "00000100000" are 00000 again.
                Dim PicNum As Integer = Convert.ToInt32(PicList(PicList.Count - 1))
                Dim PicNewNum As String = "00000" & Convert.ToString(PicNum + 1)
                PicNewNum = PicNewNum.Substring(PicNewNum.Length - 5, 5)
                imageName = SavePicPath & "\" & PicNewNum & "." & AppInfo.SysSetInfo.SysUserSetInfo.Options.PicFormat
            Else
                imageName = SavePicPath & "\" & "00000" & "." & AppInfo.SysSetInfo.SysUserSetInfo.Options.PicFormat
            End If

            Dim image As IntPtr = Marshal.StringToHGlobalUni(imageName)
            EncoderDLL.ClipPicture(image)
            Marshal.FreeHGlobal(image)
            Return True
        Catch ex As Exception
            MessageManager.LogManager.WriteLineError("Failed to clip picture, error:" & ex.Message & ".")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Stopping first sets the state to Default. Through the state handler, that frees the native
    ''' block before the instance is dropped.
    ''' </summary>
    Public Shared Sub Display()
        If Not _videoPlayer Is Nothing Then
            _videoPlayer.StopPlay()
            _videoPlayer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Divides by 1,000,000 and truncates with Fix, so the input is in millionths of a second.
    ''' Example: 3,725,500,000 gives 3725 s, which is 1 h, 2 min and 5 s, shown as 01:02:05. Hours
    ''' are not wrapped at 24, and d2 only sets a minimum width. The Mod checks only skip assigning
    ''' values that are already 0.
    ''' </summary>
    Public Shared Function FormatTime(ByVal VideoTimeLength As Long) As String
        Dim time As Integer = CInt(Fix((VideoTimeLength) / 1000000))
        Dim hour As Integer = 0
        Dim mint As Integer = 0
        Dim second As Integer = 0
        hour = time \ 3600
        If time Mod 3600 <> 0 Then mint = (time Mod 3600) \ 60
        If (time Mod 3600) Mod 60 <> 0 Then
            second = (time Mod 3600) Mod 60
        End If
        Return String.Format("{0:d2}:{1:d2}:{2:d2}", hour, mint, second)
    End Function

    ''' <summary>
    ''' Returns 0 without calling the native side while the state is Default. The progress timer
    ''' polls this method.
    ''' </summary>
    Public Function GetCurrentTime() As Long
        Dim currentTime As Long = 0L
        If Not Me.PlayState = PlayerState.Default Then
            currentTime = EncoderDLL.GetCurrentTime()
        End If
        Return currentTime
    End Function

    ''' <summary>
    ''' Like GetCurrentTime, this returns 0 while the state is Default.
    ''' </summary>
    Public Function GetDuration() As Long
        Dim duration As Long = 0L
        If Not Me.PlayState = PlayerState.Default Then
            duration = EncoderDLL.GetDuration()
        End If
        Return duration
    End Function

    Public Function getItem(ByVal ArrayIndex As Integer) As MediaInfoDLL.MediaItem
        ' Entries sit back to back at Marshal.SizeOf strides. The index must lie in 0 to
        ' _mediaItemsArrayNum - 1 while the native array is allocated, because nothing here checks
        ' it.
        Dim MediaItemPtr As New IntPtr(_pMediaItemsArray.ToInt64 + Marshal.SizeOf(GetType(MediaInfoDLL.MediaItem)) * ArrayIndex)
        Return CType(Marshal.PtrToStructure(MediaItemPtr, GetType(MediaInfoDLL.MediaItem)), MediaInfoDLL.MediaItem)
    End Function

    ''' <summary>
    ''' Builds one MediaItem for each timespan of the list item, each carrying that span's start and
    ''' end. Example with three spans: index 0 keeps only the fade-in, index 2 keeps only the
    ''' fade-out, and index 1 has all four fade lengths set to 0. A single span keeps both fades.
    ''' With no timespans (Nothing or empty) the stored item is returned alone.
    ''' </summary>
    Public Shared Function GetMediaItemInfoByListItem(ByVal pli As TaskViewItem) As MediaInfoDLL.MediaItem()
        Dim mediaItem As MediaInfoDLL.MediaItem
        Dim Item As MediaInfoDLL.MediaItem
        Dim arryMetaItems As MediaInfoDLL.MediaItem() = Nothing
        If Not pli.MediaTimespans Is Nothing AndAlso pli.MediaTimespans.Count > 0 Then
            ReDim arryMetaItems(pli.MediaTimespans.Count - 1)
            Dim item1 As Integer = 0
            For Each t As VideoTimespan In pli.MediaTimespans
                mediaItem = pli.ItemConfigInfo.MediaItemInfo
                mediaItem.MediaStartPos = t.StartTime
                mediaItem.MediaEndPos = t.EndTime
                Item = pli.ItemConfigInfo.MediaItemInfo
                mediaItem.FileName = Item.FileName
                If item1 <> 0 Then
                    mediaItem.FadeIn_length = 0
                    mediaItem.Video_FadeIn_len = 0
                End If
                If item1 <> (pli.MediaTimespans.Count - 1) Then
                    mediaItem.FadeOut_length = 0
                    mediaItem.Video_FadeOut_len = 0
                End If
                arryMetaItems(item1) = mediaItem
                item1 += 1
            Next
        Else
            ReDim arryMetaItems(0)
            arryMetaItems(0) = pli.ItemConfigInfo.MediaItemInfo
        End If
        Return arryMetaItems
    End Function

    ''' <summary>
    ''' Asks the native side for metadata and for a BMP picture written under the MetaDataNewPicture
    ''' directory. A return of 0 means success, and then the structure at the returned pointer is
    ''' copied into info. Any other code sets info to Nothing and is passed back unchanged. The
    ''' directory setting is joined to the file name with no separator, so it needs to end with one.
    ''' </summary>
    Public Shared Function GetMetaDataInfo(ByRef info As MediaInfoDLL.MetaDataInfos, ByVal fileName As String) As Integer
        Dim dataInfo As MediaInfoDLL.MetaDataInfos
        ' Passing the string's own UTF-16 byte count makes TrimString return the name unchanged.
        Dim file As IntPtr = Marshal.StringToHGlobalUni(TrimString(fileName, Encoding.Unicode.GetByteCount(fileName)))
        If Not Directory.Exists(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture) Then
            Directory.CreateDirectory(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture)
        End If
        Dim picFile As String = AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture & Path.GetFileNameWithoutExtension(fileName) & ".bmp"
        Dim imageFileName As IntPtr = Marshal.StringToHGlobalUni(TrimString(picFile, Encoding.Unicode.GetByteCount(picFile)))
        Dim pMetaDataInfo As IntPtr = IntPtr.Zero
        Dim ret As Integer = EncoderDLL.getMetaDataInfo(file, pMetaDataInfo, imageFileName)
        Marshal.FreeHGlobal(file)
        Marshal.FreeHGlobal(imageFileName)
        If ret = 0 Then
            dataInfo = CType(Marshal.PtrToStructure(pMetaDataInfo, GetType(MediaInfoDLL.MetaDataInfos)), MediaInfoDLL.MetaDataInfos)
            info = dataInfo
            Return ret
        End If
        info = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Appends every element, including any trailing null characters the array holds.
    ''' </summary>
    Public Shared Function GetNewString(ByVal charstring() As Char) As String
        Dim str As String = ""
        For i As Integer = 0 To charstring.Length - 1
            str &= charstring(i)
        Next
        Return str
    End Function

    ''' <summary>
    ''' Reads the first two bytes and joins their decimal text. Enum.Parse accepts numeric text, so
    ''' any such pair parses, and only a value equal to PNG returns True. A file shorter than two
    ''' bytes makes ReadByte throw, and the exception propagates. Opening errors happen before the
    ''' Try and also propagate.
    ''' </summary>
    Public Shared Function IsConvertPicture(ByVal fileName As String) As Boolean
        Dim fs As FileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
        Dim r As BinaryReader = New BinaryReader(fs)
        Dim fileclass As String = String.Empty
        Dim _IsAllow As Boolean = False
        Dim _validData As FileExtension
        Try
            fileclass = r.ReadByte().ToString()
            fileclass = fileclass & r.ReadByte().ToString()
            '转换为枚举
            Try
                _validData = CType(System.Enum.Parse(GetType(FileExtension), fileclass), FileExtension)
                Return _validData = FileExtension.PNG
            Catch
                _IsAllow = False
            End Try
            Return _IsAllow
        Catch ex As Exception
            Throw ex
        Finally
            If Not fs Is Nothing Then
                fs.Close()
                r.Close()
            End If
        End Try
    End Function

    Public Shared Function IsVideo(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then
            Return True
        End If
        ' Duplicate entries in this list have no effect, because only containment is tested.
        Dim audioSuffixStr As String = ".aac;.ac3;.aiff;.amr;.ape;.flac;.mp3;.mp2;.wav;.mka;.ra;.ogg;.wma;.m4a;.wv;.tta;.tak;.shn;.dts;.caf;.m4b;.mpc;.mka;.qcp;.amr;.awb;.voc;.vox;.m4r"
        Dim str As String = Path.GetExtension(fileName)
        ' An extension of two characters or fewer, including none, counts as audio, and so does a
        ' whole listed extension; ".mp" is not one. A null or empty name counts as video.
        If str.Length <= 2 OrElse (audioSuffixStr & ";").Contains(str.ToLower & ";") Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True only if every character lies in the ASCII range 0 to 9. An empty string also
    ''' returns True.
    ''' </summary>
    Private Function panduanStrIsNum(ByVal s As String) As Boolean
        For Each c As Char In s
            If c > "9"c OrElse c < "0"c Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Acts only from IsPlaying. The state changes only when the native call returns 0, and the
    ''' state handler then stops the timer and disables the bar. On failure or exception the method
    ''' returns False and the state is unchanged.
    ''' </summary>
    Public Function PausePlay() As Boolean
        Dim flag As Boolean = False
        If Me.PlayState = PlayerState.IsPlaying Then
            Try
                If EncoderDLL.VideoPause() = 0 Then
                    Me.PlayState = PlayerState.IsPausing
                    flag = True
                End If
            Catch ex As Exception
                MessageManager.LogManager.WriteLineError("Failed to pause video, erroc:" & ex.Message & ".")
            End Try
        End If
        Return flag
    End Function

    ''' <summary>
    ''' Sets MaxValue before Value on each tick. PlayProgress has to be assigned before playback
    ''' starts, or this tick dereferences Nothing.
    ''' </summary>
    Private Sub progressTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim currentTime As Long = Me.GetCurrentTime
        Me.PlayProgress.MaxValue = Me.GetDuration
        Me.PlayProgress.Value = currentTime
        Dim d1 As Long = Me.PlayProgress.MaxValue
        Dim d2 As Long = Me.PlayProgress.Value
    End Sub

    ''' <summary>
    ''' Mirrors PausePlay. It acts only from IsPausing and moves to IsPlaying only on a native 0.
    ''' </summary>
    Public Function ResumePlay() As Boolean
        Dim flag As Boolean = False
        If Me.PlayState = PlayerState.IsPausing Then
            Try
                If EncoderDLL.ResumeVideo() = 0 Then
                    Me.PlayState = PlayerState.IsPlaying
                    flag = True
                End If
            Catch ex As Exception
                MessageManager.LogManager.WriteLineError("Failed to resume video, error:" & ex.Message & ".")
            End Try
        End If
        Return flag
    End Function

    Public Sub SetCrop(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        EncoderDLL.SetCrop(x, y, w, h)
    End Sub

    ''' <summary>
    ''' Copies the template over every native entry except ArryIndex; the default -1 rewrites them
    ''' all. Each entry keeps its own start and end. The audio fade-in goes only to entry 0 and the
    ''' fade-out only to the last entry. Example: with three entries and ArryIndex 1, entries 0 and
    ''' 2 are rewritten, 0 with the fade-in and 2 with the fade-out, and entry 1 is left as is.
    ''' </summary>
    Public Sub SetPlayStyle(ByVal mediaItem As MediaInfoDLL.MediaItem, Optional ByVal isWater As Boolean = False, Optional ByVal ArryIndex As Integer = -1)
        Dim oldMetaItem As MediaInfoDLL.MediaItem
        Dim watermark As MediaInfoDLL.WatermarkInfo
        Dim watermarkOld As MediaInfoDLL.WatermarkInfo
        Dim _fadeInLength As Integer = mediaItem.FadeIn_length
        Dim _fadeOutLength As Integer = mediaItem.FadeOut_length
        For i As Integer = 0 To Me._mediaItemsArrayNum - 1
            Dim changeflag As Boolean
            If ArryIndex > -1 AndAlso (i = ArryIndex) Then
                changeflag = False
            Else
                changeflag = True
            End If
            If changeflag Then
                Dim itemAddr As New IntPtr(_pMediaItemsArray.ToInt64 + Marshal.SizeOf(GetType(MediaInfoDLL.MediaItem)) * i)
                oldMetaItem = CType(Marshal.PtrToStructure(itemAddr, GetType(MediaInfoDLL.MediaItem)), MediaInfoDLL.MediaItem)
                mediaItem.MediaStartPos = oldMetaItem.MediaStartPos
                mediaItem.MediaEndPos = oldMetaItem.MediaEndPos
                If Not (i = 0) Then
                    mediaItem.FadeIn_length = 0
                Else
                    mediaItem.FadeIn_length = _fadeInLength
                End If
                If Not (i = (Me._mediaItemsArrayNum - 1)) Then
                    mediaItem.FadeOut_length = 0
                Else
                    mediaItem.FadeOut_length = _fadeOutLength
                End If
                ' Unless the call changes the watermark, each entry keeps its stored watermark
                ' change flag instead of the template's flag.
                If Not isWater Then
                    watermark = mediaItem.WaterMarkInfo
                    watermarkOld = oldMetaItem.WaterMarkInfo
                    watermark.m_changed_flag = watermarkOld.m_changed_flag
                    mediaItem.WaterMarkInfo = watermark
                End If
                Marshal.StructureToPtr(mediaItem, itemAddr, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Positions below 1,000,000 are raised to that value, so 200,000 becomes 1,000,000. When not
    ''' playing, the method restarts from the stored block and panels, and a missing block makes
    ''' StartPlay return -1, so the seek is skipped. A paused player is restarted here, not resumed.
    ''' </summary>
    Public Function SetPlayTime(ByVal start_time As Long) As Boolean
        Dim flag As Boolean = False
        If start_time < 1000000 Then
            start_time = 1000000
        End If
        If Me.PlayState <> PlayerState.IsPlaying AndAlso Me.StartPlay(Nothing, Me.panelPlayer1, Me.panelPlayer2) = 0 Then
            ' StartPlay has already set IsPlaying on success. Because the setter fires on every
            ' assignment, this line raises the event a second time.
            Me.PlayState = PlayerState.IsPlaying
            Threading.Thread.Sleep(50)
        End If
        If Me.PlayState = PlayerState.IsPlaying AndAlso EncoderDLL.SetCurrentTime(start_time) = 0 Then
            flag = True
        End If
        Return flag
    End Function

    ''' <summary>
    ''' Same walk as SetPlayStyle, but for the video fade fields: the video fade-in goes to entry 0
    ''' and the video fade-out to the last entry. The template's audio fade fields are written to
    ''' each rewritten entry as they are.
    ''' </summary>
    Public Sub SetVideoTransitionStyle(ByVal mediaItem As MediaInfoDLL.MediaItem, Optional ByVal isWater As Boolean = False, Optional ByVal ArryIndex As Integer = -1)
        Dim oldMetaItem As MediaInfoDLL.MediaItem
        Dim watermark As MediaInfoDLL.WatermarkInfo
        Dim watermarkOld As MediaInfoDLL.WatermarkInfo
        Dim _distoEffectInfo As Long = mediaItem.Video_FadeIn_len
        Dim _distoEffectOut As Long = mediaItem.Video_FadeOut_len
        For i As Integer = 0 To Me._mediaItemsArrayNum - 1
            Dim changeflag As Boolean
            If ArryIndex > -1 AndAlso (i = ArryIndex) Then
                changeflag = False
            Else
                changeflag = True
            End If
            If changeflag Then
                Dim itemAddr As New IntPtr(_pMediaItemsArray.ToInt64 + Marshal.SizeOf(GetType(MediaInfoDLL.MediaItem)) * i)
                oldMetaItem = CType(Marshal.PtrToStructure(itemAddr, GetType(MediaInfoDLL.MediaItem)), MediaInfoDLL.MediaItem)
                mediaItem.MediaStartPos = oldMetaItem.MediaStartPos
                mediaItem.MediaEndPos = oldMetaItem.MediaEndPos
                If Not (i = 0) Then
                    mediaItem.Video_FadeIn_len = 0
                Else
                    mediaItem.Video_FadeIn_len = _distoEffectInfo
                End If
                If Not (i = (Me._mediaItemsArrayNum - 1)) Then
                    mediaItem.Video_FadeOut_len = 0
                Else
                    mediaItem.Video_FadeOut_len = _distoEffectOut
                End If
                If Not isWater Then
                    watermark = mediaItem.WaterMarkInfo
                    watermarkOld = oldMetaItem.WaterMarkInfo
                    watermark.m_changed_flag = watermarkOld.m_changed_flag
                    mediaItem.WaterMarkInfo = watermark
                End If
                Marshal.StructureToPtr(mediaItem, itemAddr, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes each MediaItem field to the info log, one line per field.
    ''' </summary>
    Private Sub ShowMediaItem(ByVal item As MediaInfoDLL.MediaItem)
        MessageManager.LogManager.WriteLine("Cbsize = " & item.Cbsize, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("FileName = " & item.FileName, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("MediaType = " & item.MediaType, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("MediaInfo = " & Convert.ToString(item.Info), MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("MediaStartPos = " & item.MediaStartPos, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("MediaEndPos = " & item.MediaEndPos, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("VideoDisable = " & item.VideoDisable, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("AudioDisable = " & item.AudioDisable, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("RotateAngle = " & item.RotateAngle, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("RotateFlip_X = " & item.RotateFlip_X, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("RotateFlip_Y = " & item.RotateFlip_Y, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("CropX = " & item.CropX, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("CropY = " & item.CropY, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("CropW = " & item.CropW, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("CropH = " & item.CropH, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("ViewType = " & item.ViewType, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("Satruation = " & item.Satruation, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("Brightness = " & item.Brightness, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("Contrast = " & item.Contrast, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("AudioStreamIndex = " & item.AudioStreamIndex, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("Volume = " & item.Volume, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("FadeIn_length = " & item.FadeIn_length, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("FadeOut_length = " & item.FadeOut_length, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("EffectID = " & item.EffectID, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("EffectID_3d = " & Convert.ToString(CInt(item.EffectID_3d)), MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("PEffectArgs = " & Convert.ToString(item.PEffectArgs), MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("PEffectArgs_3D = " & Convert.ToString(item.PEffectArgs_3D), MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("WaterMarkInfo = " & Convert.ToString(item.WaterMarkInfo), MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("Video_FadeIn_len = " & item.Video_FadeIn_len, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("Video_FadeOut_len = " & item.Video_FadeOut_len, MessageManager.InfoType.Info)
        MessageManager.LogManager.WriteLine("EnableHwaccel = " & item.EnableHwaccel, MessageManager.InfoType.Info)
    End Sub

    ''' <summary>
    ''' With items given, frees any earlier block and allocates a new one sized for all entries,
    ''' then writes each item with Cbsize set. With Nothing, it replays the block already held. pan2
    ''' is an optional second window; without it a zero handle and size are passed. It returns the
    ''' native code, or -1 on exception or when there is nothing to play.
    ''' </summary>
    Public Function StartPlay(ByVal mediaItems() As MediaInfoDLL.MediaItem, ByVal pan1 As Panel, Optional ByVal pan2 As Panel = Nothing) As Integer
        Dim nRt As Integer = -1
        panelPlayer1 = pan1
        panelPlayer2 = pan2
        Try
            If Not mediaItems Is Nothing Then
                MessageManager.LogManager.WriteLine("Play media, count=" & mediaItems.Length & ".", MessageManager.InfoType.Info)
                _mediaItemsArrayNum = mediaItems.Length
                Dim length As Integer = Marshal.SizeOf(GetType(MediaInfoDLL.MediaItem)) * _mediaItemsArrayNum
                ' FreeHGlobal does nothing for IntPtr.Zero, so the first call needs no check.
                Marshal.FreeHGlobal(_pMediaItemsArray)
                _pMediaItemsArray = Marshal.AllocHGlobal(length)
                For i As Integer = 0 To mediaItems.Length - 1
                    Dim Item As MediaInfoDLL.MediaItem = mediaItems(i)
                    Item.Cbsize = Marshal.SizeOf(GetType(MediaInfoDLL.MediaItem))
                    Item.FileName = TrimString(mediaItems(i).FileName, Encoding.Unicode.GetByteCount(mediaItems(i).FileName))
                    ' Entries are written at Cbsize strides, the marshalled size of MediaItem that
                    ' getItem and the style setters read at too.
                    Dim PMediaItemPtr As New IntPtr(_pMediaItemsArray.ToInt64 + Item.Cbsize * i)
                    Marshal.StructureToPtr(Item, PMediaItemPtr, False)
                Next
            ElseIf _pMediaItemsArray = IntPtr.Zero Then
                Return -1
            End If
            Dim videoPreHwnd As IntPtr
            Dim videoPreWidth As Integer
            Dim videoPreHeight As Integer
            If pan2 Is Nothing Then
                videoPreHwnd = IntPtr.Zero
                videoPreWidth = 0
                videoPreHeight = 0
            Else
                videoPreHwnd = pan2.Handle
                videoPreWidth = pan2.Width
                videoPreHeight = pan2.Height
            End If
            Dim n As Integer = EncoderDLL.VideoPlayer(_pMediaItemsArray, pan1.Handle, pan1.Width, pan1.Height, _mediaItemsArrayNum, videoPreHwnd, videoPreWidth, videoPreHeight)
            If n = 0 Then
                ' Removing the handler before adding it keeps a single subscription across
                ' repeated starts; removing an absent handler does nothing.
                RemoveHandler PlayProgress.DragValueChanged, AddressOf Me.VideoTrack_TBar_DragValueChanged
                AddHandler PlayProgress.DragValueChanged, AddressOf Me.VideoTrack_TBar_DragValueChanged
                PlayState = PlayerState.IsPlaying
                nRt = 0
                ' pan1 must sit on a form, because its top-level handle is what gets passed to the
                ' native side.
                EncoderDLL.SetMessageHwind(pan1.TopLevelControl.Handle)
                Return nRt
            End If
            nRt = n
        Catch ex As Exception
            MessageBox.Show(ex.Message & "VideoPlay 203")
        End Try
        Return nRt
    End Function

    ''' <summary>
    ''' Acts from any state other than Default. A native 0 sets Default, and the state handler then
    ''' frees the block, forgets the panels and zeroes the bar. If the abort fails, the state stays
    ''' as it was.
    ''' </summary>
    Public Function StopPlay() As Boolean
        Dim flag As Boolean = False
        If Not (Me.PlayState = PlayerState.Default) Then
            Try
                If EncoderDLL.AbortVideo() = 0 Then
                    Me.PlayState = PlayerState.Default
                    flag = True
                End If
            Catch ex As Exception
                MessageManager.LogManager.WriteLineError("Failed to abort video, error:" & ex.Message & ".")
            End Try
        End If
        Return flag
    End Function

    ''' <summary>
    ''' Scales the image to fit inside the destination box while keeping its aspect ratio. It
    ''' centers the result on a white background and never enlarges it; with isTile it stretches the
    ''' image to fill the box. Example: 1920×1080 into 160×120 gives 160×90 drawn at (0, 15). The
    ''' caller owns the returned Bitmap.
    ''' </summary>
    Public Shared Function ThumbAsJPG(ByVal OriginImage As System.Drawing.Image, ByVal DestWidth As Integer, ByVal DestHeight As Integer, Optional ByVal isTile As Boolean = False) As System.Drawing.Bitmap
        Dim imageFormat As System.Drawing.Imaging.ImageFormat = OriginImage.RawFormat
        Dim OriWidth As Integer
        Dim OriHeight As Integer
        Dim newX As Integer
        Dim newY As Integer
        newX = 0
        newY = 0
        OriWidth = OriginImage.Width
        OriHeight = OriginImage.Height
        If isTile = False Then
            If OriWidth > DestWidth Then
                OriHeight = ((OriHeight * DestWidth) \ OriWidth)
                OriWidth = DestWidth

            End If
            If OriHeight > DestHeight Then
                OriWidth = ((OriWidth * DestHeight) \ OriHeight)
                OriHeight = DestHeight
            End If
            newX = (DestWidth - OriWidth) \ 2
            newY = (DestHeight - OriHeight) \ 2

        Else
            OriWidth = DestWidth
            OriHeight = DestHeight
        End If
        Dim NewBitMap As New Bitmap(DestWidth, DestHeight)
        Dim g As Graphics = Graphics.FromImage(NewBitMap)
        Try
            g.Clear(System.Drawing.Color.White)
            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(OriginImage, New Rectangle(newX, newY, OriWidth, OriHeight))
        Finally
            If Not g Is Nothing Then
                g.Dispose()
            End If
        End Try
        Return NewBitMap
    End Function

    ''' <summary>
    ''' A Nothing source throws before any trimming.
    ''' </summary>
    Public Shared Function TrimString(ByVal src As String, ByVal length As Integer) As String
        Dim arybyte As Byte()
        Dim charstring As Char() = src.ToCharArray
        arybyte = Encoding.Unicode.GetBytes(charstring)
        ' Callers pass the string's own UTF-16 byte count, so the text comes back unchanged. A
        ' smaller length keeps that many bytes and adds "...", e.g. "abcdef" with 6 gives
        ' "abc...". An odd length keeps one byte less, so no character is split.
        If Encoding.Unicode.GetByteCount(src) > length Then
            Return (Encoding.Unicode.GetString(arybyte, 0, length - (length Mod 2)) & "...")
        End If
        Return Encoding.Unicode.GetString(arybyte)
    End Function

    ''' <summary>
    ''' Runs after every PlayState assignment. On Default it frees the unmanaged block and clears
    ''' the count, the panels and the bar, so a later StartPlay(Nothing, ...) returns -1. On
    ''' Finished it only zeroes the bar. In both cases, and in any state except IsPlaying, it stops
    ''' the timer and disables the bar.
    ''' </summary>
    Private Sub VideoPlay_PlayerStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.PlayState = PlayerState.Default Then
            Marshal.FreeHGlobal(_pMediaItemsArray)
            _pMediaItemsArray = IntPtr.Zero
            _mediaItemsArrayNum = 0
            Dim panelLeft As Panel = Nothing
            panelPlayer2 = Nothing
            panelPlayer1 = panelLeft
            Me.PlayProgress.Value = 0
        ElseIf Me.PlayState = PlayerState.Finished Then
            Me.PlayProgress.Value = CLng(0)
        End If
        If Me.PlayState = PlayerState.IsPlaying Then
            Me._progressTimer.Start()
            Me.PlayProgress.Enabled = True
            Return
        End If
        Me._progressTimer.Stop()
        Me.PlayProgress.Enabled = False
    End Sub

    ''' <summary>
    ''' The bar is disabled during the seek and re-enabled in Finally, even when the seek throws.
    ''' The seek goes through the shared instance.
    ''' </summary>
    Private Sub VideoTrack_TBar_DragValueChanged(ByVal sender As Object, ByVal e As WELVALIX.Controls.PlayProgressBar.ProgressDragValueChangedEventArgs)
        Me.PlayProgress.Enabled = False
        Try
            VideoPlayer.SetPlayTime(e.NewValue)
        Catch ex As Exception
            MessageManager.LogManager.WriteLineError("Failed to seek play time, error:" & ex.Message & ".")
        Finally
            Me.PlayProgress.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Creates the instance on first read, and again after Display has cleared it.
    ''' </summary>
    Public Shared ReadOnly Property VideoPlayer() As VideoPlay
        Get
            If _videoPlayer Is Nothing Then
                _videoPlayer = New VideoPlay
            End If
            Return _videoPlayer
        End Get
    End Property

    ''' <summary>
    ''' The setter raises PlayStateChanged even when the value does not change.
    ''' </summary>
    Public Property PlayState() As PlayerState
        Get
            Return Me.playState_
        End Get
        Set(ByVal value As PlayerState)
            Me.playState_ = value
            RaiseEvent PlayStateChanged(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Every state change and every timer tick writes to this bar, so it has to be set before the
    ''' first PlayState assignment.
    ''' </summary>
    Public Property PlayProgress() As WELVALIX.Controls.PlayProgressBar

    Private playState_ As PlayerState

    ''' <summary>
    ''' The fallback appends "PicFiles" with no separator, so SetInfoFileDir needs a trailing one.
    ''' ClipPicture adds the separator before the file name itself.
    ''' </summary>
    Private ReadOnly Property SavePicPath() As String
        Get
            If String.IsNullOrEmpty(AppInfo.SysSetInfo.SysUserSetInfo.Options.SnapShotDir) Then
                Return AppInfo.SysSetInfo.SysUserSetInfo.SetInfoFileDir & "PicFiles"
            Else
                Return AppInfo.SysSetInfo.SysUserSetInfo.Options.SnapShotDir
            End If
        End Get
    End Property

End Class
