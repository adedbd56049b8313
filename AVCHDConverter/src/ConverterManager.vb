' Runs a batch of video conversions through a native encoder, one job at a time, and reports
' progress and state to rows of the main form's task view. StartConvert builds one media-item
' array and one option per job, then loops on a shared command queue, FunctionIdens. ConvertNext
' marshals a job to unmanaged memory and starts it asynchronously; the queued commands then select
' the next step: abort the current job, stop everything, or move on. After an encode,
' EditMediaMetaInfo waits for the external encoder process to exit, writes tags into each output
' file, and marks the row succeeded. All shared state lives in Shared fields, so every instance
' works against the same form, flags and queue.
Imports MediaInfoDLL
Imports System.Runtime.InteropServices
Imports System.IO

Public Class ConverterManager
    ''' <summary>
    ''' Command queue read by the FunctionIdens getter and guarded by _waitIdentity; a 1 stays at
    ''' the head once read, so a stop stays in effect until StartConvert clears the list.
    ''' </summary>
    Private Shared _functionIdens As New List(Of Integer)
    Private Shared _lockCallConvert As New Object
    Private Shared _lockIdent As New Object
    Private Shared _waitIdentity As New Object
    ''' <summary>
    ''' Position of the current job among visible rows; StartConvert sets it to -1 so the first
    ''' ConvertNext moves it to 0.
    ''' </summary>
    Private _convertIndex As Integer = 0
    ''' <summary>
    ''' Effective converting flag, derived from _covertCount in the IsConverting setter rather than
    ''' set directly.
    ''' </summary>
    Private Shared _converting As Boolean
    Private Shared _covertCount As Integer
    Private Shared _isApplyToAll As Boolean
    Private Shared _isMergeFiles As Boolean
    Private Shared _isSuccess As Boolean
    Private Shared _lastOptionItem As TaskViewItem
    Private Shared _mainForm As MainForm
    ''' <summary>
    ''' One MediaItem array per job, indexed like converterItemsOption; in merge mode there is a
    ''' single job holding every source.
    ''' </summary>
    Private converterItemsInfo As MediaItem()()
    Private converterItemsOption() As ConvertOption
    Private Shared pro As ProFileControls.ProfileManager
    ''' <summary>
    ''' Raised with a Nothing sender, and only when the effective converting flag actually flips.
    ''' </summary>
    Public Shared Event ConvertStateChanged As EventHandler
    ''' <summary>
    ''' Commands for FunctionIdens.
    ''' </summary>
    Public Enum GlobalIdens
        ''' <summary>
        ''' Matches Case 1 in StartConvert and the value the FunctionIdens getter leaves in the
        ''' queue.
        ''' </summary>
        StopID = 1
    End Enum
    ''' <summary>
    ''' The form goes into a Shared field, so every shared member uses the form of the most recently
    ''' constructed manager.
    ''' </summary>
    Public Sub New(ByVal mainFrm As MainForm)
        _mainForm = mainFrm
    End Sub

    ''' <summary>
    ''' 转换的文件数
    ''' </summary>
    ''' <returns>可转换的文件数</returns>
    ''' <remarks></remarks>
    Public Function CanConvert() As Integer
        ' In merge mode the result is 0 or 1, decided by the first TaskViewItem found among the
        ' view's controls; otherwise it counts visible rows still waiting to convert.
        Dim convertCount As Integer = 0
        If IsMergeFiles Then
            For Each tvi As Object In _mainForm.TaskView.Controls
                If TypeOf tvi Is TaskViewItem Then
                    If TryCast(tvi, TaskViewItem).ConvertState = ConvertStates.ALLOWCONVERT Then
                        convertCount = 1
                    End If
                    Return convertCount
                End If
            Next
            Return convertCount
        Else
            For Each item As TaskViewItem In _mainForm.TaskView.ItemsList
                If item.Visible AndAlso item.ConvertState = ConvertStates.ALLOWCONVERT Then
                    convertCount += 1
                End If
            Next
            Return convertCount
        End If

    End Function

    ''' <summary>
    ''' 检查分辨率（宽高比）
    ''' </summary>
    ''' <param name="width">宽度</param>
    ''' <param name="height">高度</param>
    ''' <param name="pliTemp">Task View Item</param>
    ''' <remarks></remarks>
    Public Shared Sub CheckResolution(ByRef width As Integer, ByRef height As Integer, ByVal pliTemp As TaskViewItem)
        Dim scaleWidth As Double
        Dim scaleHeight As Double
        ' Fits width and height in place to the profile's size limits; with no profile, or with
        ' any zero limit, both values come back unchanged.
        Dim proInfo As ProFileControls.ProfileInfo = ConvertProFile.GetProfileInfo(pliTemp.ConverterTypeId)
        '获取Profile的宽高信息，根据输入的宽高比获取合适的
        If (Not proInfo Is Nothing) AndAlso proInfo.MinResolution.Width <> 0 AndAlso proInfo.MinResolution.Height <> 0 _
            AndAlso proInfo.MaxResolution.Width <> 0 AndAlso proInfo.MaxResolution.Height <> 0 Then
            ' A zero size falls back to the crop size, or to 320x240 with no crop; the 320x240
            ' case returns at once, skipping the aspect, limit and multiple-of-4 steps.
            If width = 0 OrElse height = 0 Then
                If pliTemp.ItemConfigInfo.MediaItemInfo.CropW = 0 OrElse pliTemp.ItemConfigInfo.MediaItemInfo.CropH = 0 Then
                    width = 320
                    height = 240
                    Return
                Else
                    width = pliTemp.ItemConfigInfo.MediaItemInfo.CropW
                    height = pliTemp.ItemConfigInfo.MediaItemInfo.CropH
                    '判断是否旋转，如果有则把宽高对换
                    If pliTemp.ItemConfigInfo.MediaItemInfo.RotateAngle = MediaInfoDLL.RotateAngles.ROTATE_ANGLE_90 OrElse pliTemp.ItemConfigInfo.MediaItemInfo.RotateAngle = MediaInfoDLL.RotateAngles.ROTATE_ANGLE_270 Then
                        ' XOR swap without a temporary: 1920,1080 becomes 1080,1920.
                        width = width Xor height
                        height = width Xor height
                        width = width Xor height
                    End If
                End If
            End If

            If pliTemp.ItemConfigInfo.MediaItemInfo.ViewType = MediaInfoDLL.ViewTypes._4__3 Then
                ' Trims the longer side to match the ratio, e.g. 1920x1080 at 4:3: 5760 > 4320, so
                ' width becomes 1080*4\3 = 1440.
                If width * 3 > height * 4 Then
                    width = height * 4 \ 3
                Else
                    height = width * 3 \ 4
                End If
            ElseIf pliTemp.ItemConfigInfo.MediaItemInfo.ViewType = MediaInfoDLL.ViewTypes._16__9 Then
                ' E.g. 640x480 at 16:9: 5760 is not greater than 7680, so height becomes 640*9\16
                ' = 360.
                If width * 9 > height * 16 Then
                    width = height * 16 \ 9
                Else
                    height = width * 9 \ 16
                End If
            End If

            Dim remainder As Integer
            ' Scales up by the smaller ratio so both sides reach the minimum, e.g. 160x90 against
            ' 320x240: ratios are 0.5 and 0.375, so width = Fix(160/0.375) = 426 and height = 240;
            ' capping afterwards can change the ratio.
            If height < proInfo.MinResolution.Height OrElse width < proInfo.MinResolution.Width Then '自动调整到恰当比例
                scaleWidth = CDbl(width) / CDbl(proInfo.MinResolution.Width)
                scaleHeight = CDbl(height) / CDbl(proInfo.MinResolution.Height)
                If scaleWidth < scaleHeight Then
                    width = proInfo.MinResolution.Width
                    height = CInt(Fix(height / scaleWidth))
                Else
                    width = CInt(Fix(width / scaleHeight))
                    height = proInfo.MinResolution.Height
                End If

                If width > proInfo.MaxResolution.Width Then width = proInfo.MaxResolution.Width
                If height > proInfo.MaxResolution.Height Then height = proInfo.MaxResolution.Height
            ElseIf width > proInfo.MaxResolution.Width OrElse height > proInfo.MaxResolution.Height Then
                scaleWidth = CDbl(width) / CDbl(proInfo.MaxResolution.Width)
                scaleHeight = CDbl(height) / CDbl(proInfo.MaxResolution.Height)
                If scaleWidth > scaleHeight Then
                    width = proInfo.MaxResolution.Width
                    height = CInt(Fix(height / scaleWidth))
                Else
                    width = CInt(Fix(width / scaleHeight))
                    height = proInfo.MaxResolution.Height
                End If

                If width < proInfo.MinResolution.Width Then width = proInfo.MinResolution.Width
                If height < proInfo.MinResolution.Height Then height = proInfo.MinResolution.Height
            End If
            ' Rounds each side to a multiple of 4: remainder 1 rounds down, 2 or 3 round up, so
            ' 321 gives 320 and 322 gives 324.
            remainder = width Mod 4
            If remainder <> 0 Then
                width = If(remainder > 1, width + (4 - remainder), width - remainder)
            End If
            remainder = height Mod 4
            If remainder <> 0 Then
                height = If(remainder > 1, height + (4 - remainder), height - remainder)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs under _lockCallConvert, so only one call can pick and start a job at a time.
    ''' </summary>
    Private Sub ConvertNext()
        SyncLock _lockCallConvert
            _convertIndex += 1
            ' When no row is left to convert, the else branch lowers IsConverting, which lets
            ' StartConvert's loop end.
            Dim canTrans As Boolean = CanConvert() > 0
            Try
                If canTrans Then
                    ' Wraps the job index, so the run keeps cycling over jobs until CanConvert
                    ' finds nothing left.
                    If _convertIndex >= converterItemsInfo.Length Then '轮休标记
                        _convertIndex = 0
                    End If
                    'control index
                    Dim index As Integer = -1
                    Dim i As Integer = 0
                    ' Maps the job index, which counts visible rows only, back to a position in
                    ' ItemsList; jobs were built in that same visible order, so visibility must
                    ' not change during a run.
                    While i < _mainForm.TaskView.ItemsList.Count
                        If _mainForm.TaskView.ItemsList(i).Visible Then
                            index += 1
                        End If
                        If index = _convertIndex Then
                            Exit While
                        End If
                        i += 1
                    End While

                    Dim item As TaskViewItem = Nothing
                    If IsMergeFiles Then
                        For Each tvi As Object In _mainForm.TaskView.Controls
                            If TypeOf tvi Is TaskViewItem Then
                                item = TryCast(tvi, TaskViewItem)
                                Exit For
                            End If
                        Next
                    Else
                        item = _mainForm.TaskView.ItemsList(i)
                    End If
                    If Not item Is Nothing Then
                        If item.ConvertState = ConvertStates.ALLOWCONVERT Then
                            ' Stop stays disabled while the job starts; both outcomes enable it
                            ' again.
                            item.Btn_Stop.Enabled = False
                            ' The output name is picked just before the start, so files written by
                            ' earlier jobs in the run are seen and avoided.
                            converterItemsOption(_convertIndex).outfile = GetFileName(item.VideoOutName, item.ItemConfigInfo.ConvertOptionInfo.outfile)
                            item.VideoOutFileNameEX = converterItemsOption(_convertIndex).outfile
                            Dim details As IntPtr = GetMediaItemsPtr(converterItemsInfo(_convertIndex))
                            Dim opt As IntPtr = GetOptionPtr(converterItemsOption(_convertIndex))
                            'Async Convert then Callback
                            If EncoderDLL.StartConvert(details, converterItemsInfo(_convertIndex).Length, opt, IntPtr.Zero, 0, 0, item.Handle) = 0 Then
                                EncoderDLL.SendMessage(item.Handle, 2026, 2, IntPtr.Zero)
                                item.Btn_Stop.Enabled = True
                                Exit Try
                            Else
                                ' Set at once (the posted message comes later), so the next pass
                                ' doesn't pick this row again.
                                item.Invoke(New Action(Sub() item.ConvertState = ConvertStates.FAILED))
                                item.Btn_Stop.Enabled = True
                            End If
                        End If
                        ' Reached after a failed start or for a row not waiting to convert, so the
                        ' loop goes straight to the next job.
                        FunctionIdens = 2
                    End If
                Else
                    IsConverting = False
                End If
            Catch ex As Exception
                MessageBox.Show("Failed to convert." + vbLf + ex.Message)
                ' No command follows a failed start, so the run ends here as it does when no
                ' convertible item is left.
                IsConverting = False
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Takes Object so it can be passed as a thread callback; obj is expected to be the
    ''' TaskViewItem that just finished encoding.
    ''' </summary>
    Public Shared Sub EditMediaMetaInfo(ByVal obj As Object)
        Dim curItem As TaskViewItem = TryCast(obj, TaskViewItem)
        Try
            Dim processes As Process() = Nothing
            ' Polls every 500 ms and sleeps at least once, until no process named ffenc is
            ' running, so the output files are complete before tags are written.
            Do
                processes = Process.GetProcessesByName("ffenc")
                Threading.Thread.Sleep(500)
            Loop While processes IsNot Nothing AndAlso processes.Length > 0

            Dim splitSps As Double = 0
            Dim isSplit As Boolean = ((curItem.SplitByTime <> 0) OrElse (curItem.SplitByNumber <> 0))
            If isSplit Then
                If curItem.SplitByNumber <= 0 Then
                    ' SplitByTime is in minutes and is converted to microseconds. E.g. 20 minutes
                    ' of video split every 10 minutes gives 2.0; 2 Mod 10 > 0 adds one, so the
                    ' loop below runs for parts 0, 1 and 2.
                    Dim oneSecLong As Long = CLng(curItem.SplitByTime * 60 * 1000000L)
                    splitSps = curItem.GetTotalTime / oneSecLong
                    If (splitSps Mod curItem.SplitByTime > 0) Then
                        splitSps += 1
                    End If
                Else
                    splitSps = curItem.SplitByNumber
                End If
            End If

            ' A merged run has one output, tagged with the first temp row's metadata; the Return
            ' still runs the Finally block.
            If AppInfo.SysSetInfo.SysUserSetInfo.IsMergeFiles Then
                If _mainForm.ItemsTempConverter IsNot Nothing AndAlso _mainForm.ItemsTempConverter.Count > 0 Then
                    Dim filePath As String = curItem.VideoOutFileNameEX
                    SetMediaMetaInfo(_mainForm.ItemsTempConverter(0), filePath)
                End If
                Return
            End If

            Dim num As Integer = 0
            Dim outfilePath As String
            Dim curOutFileName As String
            ' Runs at least once, so an unsplit file is tagged once; split parts are named like
            ' out_0.mp4, out_1.mp4 next to the base output name.
            Do
                If isSplit Then
                    curOutFileName = curItem.VideoOutName + "_" + CStr(num)
                Else
                    curOutFileName = curItem.VideoOutName
                End If
                outfilePath = If(isSplit, Path.ChangeExtension(curItem.VideoOutFileNameEX, Nothing) & "_" & CStr(num) & Path.GetExtension(curItem.VideoOutFileNameEX), curItem.VideoOutFileNameEX)
                SetMediaMetaInfo(curItem, outfilePath)
                num += 1
            Loop While num < splitSps

        Catch ex As Exception
            ShowMessage.MsgBox.Show("Information", ex.Message, ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Warning, False)
        Finally
            '表示转换成功（不管是否存在不能处理的命令）
            If curItem.InvokeRequired Then
                curItem.BeginInvoke(New Action(AddressOf curItem.ConvertSuccessed))
            Else
                curItem.ConvertSuccessed()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 when nothing is converting; otherwise returns the encoder's current time, read on
    ''' the second call.
    ''' </summary>
    Public Shared Function GetConvertProgress() As Long
        Dim value As Long = -1L
        If IsConverting Then
            EncoderDLL.GetCurrentTime()
            value = EncoderDLL.GetCurrentTime
        End If
        Return value
    End Function

    ''' <summary>
    ''' Returns -1 when idle, else the encoder's duration, the scale for GetConvertProgress.
    ''' </summary>
    Public Shared Function GetConvertProgressMax() As Long
        Dim value As Long = -1L
        If IsConverting Then
            value = EncoderDLL.GetDuration()
        End If
        Return value
    End Function

    ''' <summary>
    ''' Builds an output path in the configured folder and numbers it until no file exists, e.g.
    ''' clip.mp4 and clip(1).mp4 present gives clip(2).mp4; extName is appended as given.
    ''' </summary>
    Private Shared Function GetFileName(ByVal fileName As String, ByVal extName As String) As String
        Dim PathAddress As String = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        If PathAddress(PathAddress.Length - 1) <> "\" Then PathAddress += "\"
        Dim Count As Integer = 1
        Dim outfile As String = PathAddress + fileName + extName
        While File.Exists(outfile)
            outfile = PathAddress + fileName + "(" + Count.ToString + ")" + extName
            Count += 1
        End While
        Return outfile
    End Function

    ''' <summary>
    ''' Packs the array into one unmanaged block, element i at offset i times the struct size,
    ''' setting Cbsize on each element first.
    ''' </summary>
    Private Function GetMediaItemsPtr(ByVal mediaInfoArr() As MediaItem) As IntPtr
        Dim TotalSize As Integer = Marshal.SizeOf(GetType(MediaItem)) * mediaInfoArr.Length
        Dim buf As IntPtr = Marshal.AllocHGlobal(TotalSize)
        For i As Integer = 0 To (mediaInfoArr.Length - 1)
            mediaInfoArr(i).Cbsize = Marshal.SizeOf(GetType(MediaItem))
            Dim partPtr As New IntPtr(buf.ToInt64 + mediaInfoArr(i).Cbsize * i)
            Marshal.StructureToPtr(mediaInfoArr(i), partPtr, False)
        Next

        Return buf
    End Function

    ''' <summary>
    ''' Fills both arrays so index k of each describes the same job; in merge mode there is one job,
    ''' otherwise one per visible row, in list order.
    ''' </summary>
    Private Shared Sub GetMediaOptionInfo(ByRef converterItemsInfo As MediaItem()(), ByRef converterItemsOption() As ConvertOption)
        '获取编码选项信息
        If IsMergeFiles Then
            ' The merge job combines the media items of every visible row in ItemsTempConverter
            ' into one array.
            ReDim converterItemsInfo(0)
            ' 获取所有视频的详细信息
            Dim mlist As New List(Of MediaItem)
            ' The rows were moved out of the view into ItemsTempConverter for the merge item.
            For i As Integer = 0 To (_mainForm.ItemsTempConverter.Count - 1)
                If _mainForm.ItemsTempConverter(i).Visible Then
                    Dim mia() As MediaItem = VideoPlay.GetMediaItemInfoByListItem(_mainForm.ItemsTempConverter(i))
                    mlist.AddRange(mia)
                End If
            Next
            converterItemsInfo(0) = mlist.ToArray
            '获取所有的视频转换选项
            ReDim converterItemsOption(0)
            ' Merge options come from LastOptionItem with splitting turned off, since only one
            ' output is made.
            Dim cov As ConvertOption = LastOptionItem.ItemConfigInfo.ConvertOptionInfo
            cov.m_SplitTime = 0
            Dim width As Integer = cov.Width
            Dim height As Integer = cov.Height
            CheckResolution(width, height, LastOptionItem)
            cov.Width = width
            cov.Height = height
            converterItemsOption(0) = cov
        Else
            Dim itemCount As Integer = 0
            For Each item As TaskViewItem In _mainForm.TaskView.ItemsList
                If item.Visible Then itemCount += 1
            Next
            ReDim converterItemsInfo(itemCount - 1)
            Dim i As Integer = 0
            For Each item As TaskViewItem In _mainForm.TaskView.ItemsList
                If item.Visible Then
                    converterItemsInfo(i) = VideoPlay.GetMediaItemInfoByListItem(item)
                    i += 1
                    If i >= itemCount Then Exit For
                End If
            Next
            ReDim converterItemsOption(itemCount - 1)
            i = 0
            For Each item As TaskViewItem In _mainForm.TaskView.ItemsList
                If item.Visible Then
                    Dim cti As TaskViewItem
                    If IsApplyToAll Then
                        cti = LastOptionItem
                    Else
                        cti = item
                    End If
                    Dim cov As ConvertOption = cti.ItemConfigInfo.ConvertOptionInfo
                    ' Split length in microseconds, either minutes times 60,000,000 or total time
                    ' divided by the part count, e.g. 600,000,000 over 3 parts is 200,000,000;
                    ' with neither split set it is 0.
                    cov.m_SplitTime = CLng(If(cti.SplitByNumber <= 0, cti.SplitByTime * 60 * 1000000L, cti.GetTotalTime / CLng(Fix(cti.SplitByNumber))))
                    Dim width As Integer = cov.Width
                    Dim height As Integer = cov.Height
                    CheckResolution(width, height, cti)
                    cov.Width = width
                    cov.Height = height
                    converterItemsOption(i) = cov
                    i += 1
                    If i >= itemCount Then Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Collects each non-empty public field of MetaData whose upper-cased name, with TRUCK read as
    ''' TRACK, parses as a MetadataType; count returns how many of the 64 slots were filled.
    ''' </summary>
    Private Shared Function GetMetaInfo(ByVal curSetItem As MetaData, ByRef count As Integer) As MetaDataInfo()

        '获取所有媒体源信息
        Dim metaArr(63) As MetaDataInfo
        count = 0
        '获取信息类的所有属性值
        Dim information() As Reflection.FieldInfo = GetType(MetaData).GetFields()
        For n As Integer = 0 To (information.Length - 1)
            Dim currentField As Reflection.FieldInfo = information(n)
            Dim info As Object = currentField.GetValue(curSetItem)
            If info IsNot Nothing AndAlso info.ToString <> "" Then
                Dim curMetaType As MetadataType = MetadataType.MetadataType_NONE
                Try
                    '获取Meta相应的类型
                    curMetaType = CType([Enum].Parse(GetType(MetadataType), currentField.Name.ToUpper.Replace("TRUCK", "TRACK")), MetadataType)
                    ' A cover image that is not .jpg is saved as a JPEG beside it, and that new
                    ' path is the value sent.
                    If currentField.Name.ToUpper = MetadataType.IMAGEPATH.ToString AndAlso File.Exists(info.ToString) Then
                        If Path.GetExtension(info.ToString) <> ".jpg" Then
                            Dim ss As String = Path.GetDirectoryName(info.ToString)
                            Dim ssVal As String = Path.GetFileNameWithoutExtension(info.ToString)
                            Dim cover As Image = System.Drawing.Image.FromFile(info.ToString)
                            cover.Save(ss + "\" + ssVal + ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                            info = ss + "\" + ssVal + ".jpg"
                        End If
                    End If
                Catch ex As Exception
                    MessageManager.LogManager.WriteLineError("Failed to get meta info, error:" + ex.Message + ".")
                End Try
                If curMetaType <> MetadataType.MetadataType_NONE Then
                    '存在的信息放到创建的结构体数组中
                    metaArr(count) = New MetaDataInfo()
                    metaArr(count).key = curMetaType
                    Dim value() As Byte
                    ' Each value is UTF-8 text in a zero-padded 4096-byte buffer.
                    ReDim value(4095)
                    Dim tmpdar() As Byte = SetStringToUTF8(info.ToString)
                    For nv As Integer = 0 To (tmpdar.Length - 1)
                        value(nv) = tmpdar(nv)
                    Next
                    metaArr(count).value = value
                    count += 1
                End If
            End If
        Next
        Return metaArr
    End Function

    ''' <summary>
    ''' Stamps the registration flag and the watermark path from the application folder, then copies
    ''' the option into a block sized by its own cbSize.
    ''' </summary>
    Private Function GetOptionPtr(ByVal convertOption As ConvertOption) As IntPtr
        convertOption.unregistered = AppInfo.SysSetInfo.SysUserSetInfo.IsRegist
        convertOption.logofile = Application.StartupPath + "\" + "watermark.png"

        Dim buf As IntPtr = Marshal.AllocHGlobal(convertOption.cbSize)
        Marshal.StructureToPtr(convertOption, buf, False)
        Return buf
    End Function

    ''' <summary>
    ''' Returns the native result, or -9999 when no item is given; the path is passed as a UTF-16
    ''' unmanaged string.
    ''' </summary>
    Private Shared Function SetMediaMetaInfo(ByVal curItem As TaskViewItem, ByVal filePath As String) As Integer
        '将VideoInfo中的MetaInfo设置到native中
        If curItem IsNot Nothing Then
            Dim count As Integer = 0
            Dim metadatas As MetaDataInfo() = GetMetaInfo(curItem.ItemConfigInfo.MetaDatInfo, count)

            Dim metadatainfos As New MetaDataInfos
            Dim tag As MetaDataInfos = metadatainfos
            tag.count = count
            tag.metaDataInfoArr = metadatas
            metadatainfos = tag
            Dim bufdatas As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(MetaDataInfos)))
            Marshal.StructureToPtr(metadatainfos, bufdatas, True)
            Return EncoderDLL.SetMetaDataInfo(Marshal.StringToHGlobalUni(VideoPlay.TrimString(filePath, System.Text.Encoding.Unicode.GetByteCount(filePath))), bufdatas)
        Else
            Return -9999
        End If
    End Function

    ''' <summary>
    ''' Encodes through the system ANSI code page and then converts to UTF-8, so characters outside
    ''' that code page do not survive; an empty string gives Nothing, but GetMetaInfo only passes
    ''' non-empty text.
    ''' </summary>
    Private Shared Function SetStringToUTF8(ByVal resouceString As String) As Byte()
        Dim utf8Bytes() As Byte
        If System.Text.Encoding.Default.GetByteCount(resouceString) > 0 Then
            '将默认的ANSI编码转成UTF8
            Dim resouceChares() As Char
            resouceChares = resouceString.ToCharArray()
            utf8Bytes = System.Text.Encoding.Default.GetBytes(resouceChares)
            utf8Bytes = System.Text.Encoding.Convert(System.Text.Encoding.Default, System.Text.Encoding.UTF8, utf8Bytes)
            Return utf8Bytes
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Blocks the calling thread until the run ends: it builds the jobs, clears old commands,
    ''' starts the first job, then handles one queued command per pass.
    ''' </summary>
    Friend Sub StartConvert()
        IsSuccess = True
        GetMediaOptionInfo(converterItemsInfo, converterItemsOption)
        _convertIndex = -1
        SyncLock _waitIdentity
            _functionIdens.Clear()
        End SyncLock
        ConvertNext()
        While IsConverting
            Dim temp As Integer
            SyncLock _lockIdent
                ' The getter waits here until a command is queued.
                temp = FunctionIdens
            End SyncLock
            Select Case temp
                Case 0
                    ' Command 0 aborts only the current encode; the loop keeps going, with the
                    ' next step left to a later command.
                    StopConverterOne()
                Case 1
                    ' Command 1 marks the run failed and stops it; it stays in the queue, so each
                    ' later read also returns 1.
                    IsSuccess = False
                    StopConverterAll()
                Case 2
                    ConvertNext()
            End Select

        End While
    End Sub

    ''' <summary>
    ''' Sends a stopped state to each row still waiting or running, then aborts the encoder and
    ''' lowers the converting count.
    ''' </summary>
    Private Shared Sub StopConverterAll()
        ' The rows in the run hear that they stopped before the engine's end message, which the
        ' same message queue brings after it, so the running one doesn't end as SUCCESS.
        For Each item As TaskViewItem In _mainForm.TaskView.ItemsList
            If item.ConvertState = ConvertStates.ALLOWCONVERT OrElse item.ConvertState = ConvertStates.CONVERTING Then
                EncoderDLL.SendMessage(item.Handle, TaskViewItem.MSG_CONVERTER_CHANGE, ConvertStates.STOPED, IntPtr.Zero)
            End If
        Next
        EncoderDLL.AbortVideo()
        IsConverting = False
    End Sub

    Private Shared Sub StopConverterOne()
        Try
            EncoderDLL.AbortVideo()
        Catch ex As Exception
            MessageBox.Show("Failed to stop." + vbLf + ex.Message)
        End Try
    End Sub

    Public Shared Property ConvertProFile() As ProFileControls.ProfileManager
        Get
            Return pro
        End Get
        Set(ByVal value As ProFileControls.ProfileManager)
            pro = value
        End Set
    End Property

    ''' <summary>
    ''' The getter blocks until a command exists and removes every command except 1; the setter
    ''' appends and wakes all waiters.
    ''' </summary>
    Public Shared Property FunctionIdens() As Integer
        Private Get
            ' The list is checked and read under the lock the setter adds under, so a command
            ' queued between the check and the wait still wakes the getter.
            SyncLock _waitIdentity
                While _functionIdens.Count = 0
                    Threading.Monitor.Wait(_waitIdentity)
                End While

                Dim temp As Integer = _functionIdens(0)
                If temp <> 1 Then
                    _functionIdens.RemoveAt(0)
                End If
                Return temp
            End SyncLock
        End Get
        Set(ByVal value As Integer)
            SyncLock _waitIdentity
                _functionIdens.Add(value)
                Threading.Monitor.PulseAll(_waitIdentity)
            End SyncLock
        End Set
    End Property

    Public Shared Property IsApplyToAll() As Boolean
        Get
            Return _isApplyToAll
        End Get
        Set(ByVal value As Boolean)
            _isApplyToAll = value
        End Set
    End Property

    Public Shared Property IsConverting() As Boolean
        Get
            Return _converting
        End Get
        Set(ByVal value As Boolean)
            ' Counts raises and lowers, so the flag stays true while any raise is unmatched, e.g.
            ' true, true, false leaves the count at 1 and raises no event.
            _covertCount += If(value, 1, -1)
            Dim newFlag As Boolean = _covertCount > 0
            If newFlag = _converting Then Exit Property
            _converting = newFlag
            RaiseEvent ConvertStateChanged(Nothing, New EventArgs)
        End Set
    End Property

    Public Shared Property IsMergeFiles() As Boolean
        Get
            Return _isMergeFiles
        End Get
        Set(ByVal value As Boolean)
            _isMergeFiles = value
        End Set
    End Property


    Public Shared Property IsSuccess() As Boolean
        Get
            Return _isSuccess
        End Get
        Set(ByVal value As Boolean)
            _isSuccess = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the options used for merged runs and, with IsApplyToAll, for every row.
    ''' </summary>
    Public Shared Property LastOptionItem() As TaskViewItem
        Get
            Return _lastOptionItem
        End Get
        Set(ByVal value As TaskViewItem)
            _lastOptionItem = value
        End Set
    End Property

End Class
