' Handles the main window's toolbar and menu commands: trimming list items into clips, previewing
' media, starting and stopping conversion, choosing the output folder, the update check and
' loading the profile catalogue. The trim, edit and split commands all stop playback first, then
' show a dialog over TaskView.ItemsList and reselect the current item afterwards. Playback goes
' through the shared VideoPlay.VideoPlayer, whose PlayStateChanged event drives the play, stop and
' capture buttons. Conversion and the update check run on their own threads and share state with
' the UI only through flags such as ConverterManager.IsConverting, ConverterManager.FunctionIdens,
' SysUp.IsNew and isChecked.
Imports System.IO
Imports System.Text
Imports MediaInfoDLL
Imports System.Runtime.InteropServices

Imports System.Threading

Imports WELVALIX.SkinsManager
Imports WELVALIX.Controls
Imports ShowMessage
Imports ProFileControls

Imports Utility
Imports MessageManager


Partial Public Class MainForm
    Inherits Form


#Region "Toolbar Button Click"
    Private Sub Btn_Trim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Trim.Click
        ' Playback is stopped before the trim dialog opens, so the dialog does not work on media
        ' that is still playing.
        StopBtn_Click(Nothing, Nothing)

        Check_Resolution()

        Dim specificSelectedItem As TaskViewItem = TaskView.SelectedItem
        ' Starts at -1, meaning no clip. If the dialog sets it to a clip index, the removals below
        ' lower it so it keeps pointing at the same clip.
        Dim specificIndex As Integer = -1

        If _trimForm Is Nothing Then
            _trimForm = New FrmTrim()
        End If

        ' The dialog returns one TrimInfo per top-level item, in list order. Nothing is returned
        ' when the dialog is cancelled.
        Dim trimInfos As List(Of TrimInfo) = _trimForm.ShowDialog(TaskView.ItemsList, specificIndex)

        Me.Update()
        If trimInfos IsNot Nothing Then

            ' Counts the clip rows already passed, so i - count maps a list position onto the
            ' trimInfos index of a top-level item.
            Dim count As Integer = 0


            For i As Integer = 0 To TaskView.ItemsList.Count - 1
                ' Clip rows have a parent and are skipped. With the list [A, A1, A2, B], where A1
                ' and A2 belong to A, B sits at i=3 with count=2 and so reads trimInfos(1).
                If TaskView.ItemsList(i).GroupParentItem IsNot Nothing Then
                    count += 1
                    Continue For
                End If


                TaskView.ItemsList(i).IsMerge = trimInfos(i - count).IsMerge
                Dim trimDetailList As List(Of VideoTimespan) = trimInfos(i - count).ItemTimespans
                Dim totalSave As Integer = 0

                For Each tr As VideoTimespan In trimDetailList
                    If tr.IsSave Then totalSave += 1
                Next

                ' The item stays a single visible row in two cases. The first is when merging with
                ' more than one kept span. The second is when exactly one span is kept and the
                ' first span covers the whole media range. In both cases its existing clip rows
                ' are cleared and only the kept spans are recorded.
                If (TaskView.ItemsList(i).IsMerge AndAlso totalSave > 1) OrElse (totalSave = 1 AndAlso trimDetailList(0).StartTime = TaskView.ItemsList(i).ItemConfigInfo.MediaItemInfo.MediaStartPos AndAlso trimDetailList(0).EndTime = TaskView.ItemsList(i).ItemConfigInfo.MediaItemInfo.MediaEndPos) Then
                    TaskView.ClearSubItemsByItem(TaskView.ItemsList(i))
                    TaskView.ItemsList(i).GroupSubItems.Clear()

                    Dim j As Integer = 0
                    While j < trimDetailList.Count
                        If Not trimDetailList(j).IsSave Then
                            ' Stepping j back after RemoveAt keeps the element that slid into slot
                            ' j from being skipped.
                            trimDetailList.RemoveAt(j)
                            j -= 1
                        End If
                        j += 1
                    End While
                    TaskView.ItemsList(i).Visible = True

                Else
                    ' Otherwise the parent row is hidden and each kept span becomes its own clip
                    ' row. Spans from index totalItem onward are new clips; spans before it
                    ' correspond, in order, to the clip rows that already exist.
                    TaskView.ItemsList(i).Visible = False
                    specificSelectedItem = TaskView.SelectedItem
                    Dim totalItem As Integer = TaskView.ItemsList(i).GroupSubItems.Count
                    Dim j As Integer = totalItem
                    While j < trimDetailList.Count
                        If trimDetailList(j).IsSave Then
                            Dim trimItem As New TaskViewItem
                            Dim mImfo As MediaItem = TaskView.ItemsList(i).ItemConfigInfo.MediaItemInfo
                            ' Audio streams are carried over into the clip's media info before its
                            ' range is set.
                            CopyAudioStreams(TaskView.ItemsList(i).ItemConfigInfo.MediaItemInfo.Info, mImfo.Info)
                            ' The new start and end are both taken from the span as given.
                            mImfo.MediaStartPos = trimInfos(i - count).ItemTimespans(j).StartTime
                            mImfo.MediaEndPos = trimInfos(i - count).ItemTimespans(j).EndTime

                            trimItem.ItemConfigInfo.MediaItemInfo = mImfo
                            trimItem.ItemConfigInfo.WatermarkSelect = TaskView.ItemsList(i).ItemConfigInfo.WatermarkSelect
                            trimItem.VideoOutName = trimInfos(i - count).ItemTimespans(j).OutName
                            trimItem.GroupParentItem = TaskView.ItemsList(i)
                            trimItem.ItemConfigInfo.MetaDatInfo = TaskView.ItemsList(i).ItemConfigInfo.MetaDatInfo
                            trimItem.ItemConfigInfo.IsLoadMetaInfo = TaskView.ItemsList(i).ItemConfigInfo.IsLoadMetaInfo
                            ' The clip joins the parent's GroupSubItems before being added to the
                            ' view, so the parent and the view list the clips in the same order.
                            TaskView.ItemsList(i).GroupSubItems.Add(trimItem)
                            trimItem.ConverterTypeId = TaskView.ItemsList(i).ConverterTypeId

                            Dim tmpThumbnailImage As String = Nothing

                            ' A fresh thumbnail is only generated for video sources. Audio clips,
                            ' or a failed generation, fall back to the parent's thumbnail.
                            If VideoPlay.IsVideo(TaskView.ItemsList(i).ItemConfigInfo.MediaItemInfo.FileName) Then
                                tmpThumbnailImage = GetNewImage(trimItem)
                            End If

                            If tmpThumbnailImage Is Nothing Then
                                tmpThumbnailImage = TaskView.ItemsList(i).ThumbnailImagePath
                            End If
                            trimItem.ThumbnailImagePath = tmpThumbnailImage

                            ' Inserts the clip right after its parent and earlier clips. A parent
                            ' at index 4 gets span 0 at 5 and span 1 at 6.
                            TaskView.AddItem(trimItem, i + j + 1)
                            trimItem.ItemConfigInfo.ConvertOptionInfo = TaskView.ItemsList(i).ItemConfigInfo.ConvertOptionInfo
                            trimItem.ItemConfigInfo.FrameRateSected = TaskView.ItemsList(i).ItemConfigInfo.FrameRateSected
                        Else
                            ' Unkept spans are dropped from the list so that, by the end,
                            ' MediaTimespans holds kept spans only.
                            trimDetailList.RemoveAt(j)
                            If specificIndex > j Then specificIndex -= 1
                            j -= 1
                        End If
                        j += 1
                    End While

                    ' Updates the clips that already existed. Kept spans get the new range and a
                    ' refreshed thumbnail. Unkept spans delete their clip row, and totalItem and k
                    ' are lowered to stay aligned with the shrinking lists.
                    Dim k As Integer = 0
                    While k < totalItem
                        If trimDetailList(k).IsSave Then
                            Dim subMediaInfo As MediaItem = TaskView.ItemsList(i).GroupSubItems(k).ItemConfigInfo.MediaItemInfo
                            subMediaInfo.MediaStartPos = trimDetailList(k).StartTime
                            subMediaInfo.MediaEndPos = trimDetailList(k).EndTime
                            TaskView.ItemsList(i).GroupSubItems(k).ItemConfigInfo.MediaItemInfo = subMediaInfo
                            Dim tmpThumbnailImage As String = Nothing

                            If VideoPlay.IsVideo(TaskView.ItemsList(i).ItemConfigInfo.MediaItemInfo.FileName) Then
                                tmpThumbnailImage = GetNewImage(TaskView.ItemsList(i).GroupSubItems(k))
                            End If

                            If tmpThumbnailImage Is Nothing Then
                                tmpThumbnailImage = TaskView.ItemsList(i).GroupSubItems(k).ThumbnailImagePath
                            End If

                            TaskView.ItemsList(i).GroupSubItems(k).ThumbnailImagePath = tmpThumbnailImage
                        Else
                            trimDetailList.RemoveAt(k)
                            ' The clip row is removed from the view at the same position as its
                            ' span, keeping the span k and clip k pairing intact for the rest of
                            ' the loop.
                            TaskView.DeleteItem(TaskView.ItemsList(i).GroupSubItems(k))
                            If specificIndex > k Then specificIndex -= 1
                            totalItem -= 1
                            k -= 1
                        End If
                        k += 1
                    End While

                    ' Restores the selection captured before the clip rows were rebuilt.
                    If specificSelectedItem IsNot Nothing Then
                        specificSelectedItem.Selected = True
                    End If

                    ' When the parent is selected and the dialog named a clip that still exists,
                    ' that clip is selected as well.
                    If TaskView.ItemsList(i).Selected AndAlso specificIndex >= 0 AndAlso specificIndex < TaskView.ItemsList(i).GroupSubItems.Count Then
                        TaskView.ItemsList(i).GroupSubItems(specificIndex).Selected = True
                    End If

                End If

                ' Stores the trimmed span list on the top-level item, in both branches.
                TaskView.ItemsList(i).MediaTimespans = trimDetailList
            Next
        Else
            If specificSelectedItem IsNot Nothing Then
                specificSelectedItem.Selected = True
            End If
        End If


        ' Re-sorts after the inserts and deletions, then scrolls to the current selection.
        TaskView.SortItems(Nothing)

        TaskView.ShowSelectedItem(TaskView.SelectedItem)

    End Sub

    Private Sub UpdateNew()

        Dim WorkAutoUpdateThread As New Thread(New ThreadStart(AddressOf AutoUpdateStart))

        ' isChecked is cleared before the worker starts, so the timer cannot act on a result left
        ' over from an earlier check.
        isChecked = False
        WorkAutoUpdateThread.Start()

        ' A forms timer ticks on the UI thread. It polls every 2000 ms until the worker reports
        ' that the check has finished.
        Dim checkTimer As New System.Windows.Forms.Timer()
        AddHandler checkTimer.Tick, New EventHandler(AddressOf timer_Tick)
        checkTimer.Interval = 2000
        checkTimer.Start()

    End Sub
    Private Sub updateProductToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updateProductToolStripMenuItem1.Click

        ' Clears isAutoUpdate before starting the same check that runs at startup.
        isAutoUpdate = False
        UpdateNew()

    End Sub
    Private Sub VideoPlayer_PlayStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Compares the integer values of the player's state against each PlayerState member.
        Select Case CType(VideoPlay.VideoPlayer.PlayState, Integer)
            Case CType(VideoPlay.PlayerState.IsStopped, Integer)
                ' Stopped resets the preview: the panel is hidden, the stop and capture buttons
                ' are disabled, and the time and name labels are cleared.
                Btn_Play.BtnState = False
                Panel_Play.Visible = False
                Btn_Stop.Enabled = False
                lab_time.Text = "00:00:00/00:00:00"
                Lab_FileName.Text = ""
                Btn_Capture.Enabled = False
            Case CType(VideoPlay.PlayerState.IsPlaying, Integer)
                Btn_Play.BtnState = True
                Panel_Play.Visible = True
                Panel_Play.BringToFront()
                ' The preview panel and the capture button only apply to video; audio plays with
                ' the panel hidden.
                If Not VideoPlay.IsVideo(TaskView.SelectedItem.ItemConfigInfo.MediaItemInfo.FileName) Then
                    Panel_Play.Visible = False
                End If
                Btn_Stop.Enabled = True
                If VideoPlay.IsVideo(TaskView.SelectedItem.ItemConfigInfo.MediaItemInfo.FileName) Then
                    Btn_Capture.Enabled = True
                End If
                Dim strFileName As String = TaskView.SelectedItem.VideoOutName
                Dim gFileName As Graphics = Lab_FileName.CreateGraphics()
                Dim Size As Single = gFileName.MeasureString(strFileName, Lab_FileName.Font).Width

                Dim oldIndex As Integer = 1
                ' Shortens the displayed name until it is narrower than three quarters of the
                ' panel (Width minus Width>>2). A 400-pixel panel allows 300 pixels.
                While Size >= (Panel_Play.Width - (Panel_Play.Width >> 2))
                    ' Each pass cuts 2 × oldIndex characters from the full name and appends "...".
                    ' A 40-character name becomes 38 characters plus "...", then 36 plus "...",
                    ' and so on.
                    strFileName = TaskView.SelectedItem.VideoOutName.Substring(0, TaskView.SelectedItem.VideoOutName.Length - (oldIndex << 1)) & "..."
                    Size = gFileName.MeasureString(strFileName, Lab_FileName.Font).Width
                    oldIndex += 1
                End While
                gFileName.Dispose()
                Lab_FileName.Text = strFileName

            Case CType(VideoPlay.PlayerState.IsPausing, Integer)

            Case CType(VideoPlay.PlayerState.IsEncounteringError, Integer)
                ' On a player error, playback is stopped and the play button is set back to
                ' "play". The click handler then takes its start branch, so playback restarts from
                ' the current selection.
                StopBtn_Click(Btn_Stop, EventArgs.Empty)
                Btn_Play.BtnState = True
                Btn_Play_Click(Btn_Play, EventArgs.Empty)
            Case Else

        End Select
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Adds extra window style bits to the base style and replaces the window class style.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or &H20B0000
            cp.ClassStyle = &H8
            Return cp
        End Get
    End Property

#End Region

    ''' <summary>
    ''' start play
    ''' </summary>
    Private Sub StartPlay()


        ' Binds the form's progress bar to the player before any handlers are attached to it.
        VideoPlay.VideoPlayer.PlayProgress = play_Bar
        ' Each handler is removed before it is added again, so repeated plays leave exactly one
        ' subscription rather than stacking duplicates.
        RemoveHandler VideoPlay.VideoPlayer.PlayStateChanged, New EventHandler(AddressOf VideoPlayer_PlayStateChanged)
        RemoveHandler VideoPlay.VideoPlayer.PlayProgress.ValueChanged, New EventHandler(AddressOf PlayProgress_ValueChanged)
        AddHandler VideoPlay.VideoPlayer.PlayStateChanged, New EventHandler(AddressOf VideoPlayer_PlayStateChanged)
        AddHandler VideoPlay.VideoPlayer.PlayProgress.ValueChanged, New EventHandler(AddressOf PlayProgress_ValueChanged)

        ' Starts playing the selected item in Panel_Play. A result of zero means success.
        Dim resultCode As Integer = VideoPlay.VideoPlayer.StartPlay(VideoPlay.GetMediaItemInfoByListItem(TaskView.SelectedItem), Me.Panel_Play, Nothing)

        If resultCode <> 0 Then

            Btn_Play.BtnState = False
            ' Maps the non-zero code to a message. The button goes back to "play" even when no
            ' message text exists for the code.
            Dim errorString As String = MediaInfoDLL.GetErrorString(CType(resultCode, MediaInfoDLL.ResultCode))
            If Not String.IsNullOrEmpty(errorString) Then
                ShowMessage.MsgBox.Show("Information", errorString, MsgBtn.OK, MsgPicBox.Error, False)
            End If
            Return
        End If
    End Sub

    Private Sub Timer_Start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Start.Tick
        ' Fades the window in. Starting from 0, opacity reaches 1 on the second tick, and the
        ' timer then switches itself off.
        Me.Opacity += 0.5
        If Me.Opacity >= 1 Then
            TryCast(sender, System.Windows.Forms.Timer).Enabled = False
        End If
    End Sub
    Private Sub StopBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Stop.Click
        VideoPlay.VideoPlayer.StopPlay()
    End Sub
    Private Sub StopConvertAllBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_StopConvert.Click

        If ShowMessage.MsgBox.Show("Information", "Are you sure you want to stop all the conversion?", ShowMessage.MsgBtn.YesNo, ShowMessage.MsgPicBox.Error, False) Then
            ' Stopping works by setting a shared flag for the conversion code to read; no thread
            ' is stopped here.
            ConverterManager.FunctionIdens = ConverterManager.GlobalIdens.StopID
        End If

    End Sub
    Private Sub StartConverterBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_StartConverter.Click

        ' When no output folder is set, the folder picker opens before conversion starts.
        If txt_OutputFilePath.Text.Trim = "" Then
            SelPahtBtn_Click(sender, Nothing)
        End If

        Try
            'check if the output option is not setup well
            Dim hasAlbumCover As Boolean = False
            Dim supportOs As Boolean = False
            ' Scans the visible task rows. WMA or WMV targets with loaded metadata that includes a
            ' cover image set hasAlbumCover. Any codec name containing "265" ends the scan.
            For Each selectedItem As TaskViewItem In TaskView.Controls
                If selectedItem.Visible = True Then
                    Dim [option] As ConvertOption = selectedItem.ItemConfigInfo.ConvertOptionInfo
                    Select Case [option].outfile.ToLower()
                        Case ".wma", ".wmv"
                            If selectedItem.ItemConfigInfo.IsLoadMetaInfo = True Then
                                Dim metaInfo As MetaData = selectedItem.ItemConfigInfo.MetaDatInfo
                                If metaInfo.ImagePath <> "" AndAlso metaInfo.ImagePath IsNot Nothing Then
                                    hasAlbumCover = True
                                End If
                            End If
                    End Select

                    If selectedItem.ItemConfigInfo.ConvertOptionInfo.vcodec IsNot Nothing AndAlso selectedItem.ItemConfigInfo.ConvertOptionInfo.vcodec.Contains("265") Then
                        supportOs = True
                        Exit For
                    End If
                End If
            Next

            If supportOs Then
                Dim os = Environment.OSVersion.Version.Major
                ' supportOs is reversed here: it stays True only when H.265 is requested and the
                ' OS major version is below 6, which is the case that shows the warning.
                If Integer.Parse(os.ToString()) >= 6 Then
                    supportOs = False
                End If
            End If

            If supportOs Then
                ShowMessage.MsgBox.Show("Infomation", "Your current operation system does not support encoding H.265!", ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Error, False)
            ElseIf Not (hasAlbumCover AndAlso Not ShowMessage.MsgBox.Show("Information", "The WMV/WMA file you're converting cannot be imported to the early version of Windows Movie Maker because it includes an album cover. Click ""Yes"" to continue converting, or ""No"" to stop.", ShowMessage.MsgBtn.YesNo, ShowMessage.MsgPicBox.Question, False) OrElse ConverterManager.IsConverting) Then

                ' Any non-zero IsRegist opens the registration dialog before conversion begins.
                If AppInfo.SysSetInfo.SysUserSetInfo.IsRegist <> 0 Then
                    registToolStripMenuItem_Click(registToolStripMenuItem, New EventArgs())
                End If
                'start convert
                ConverterManager.IsConverting = True
                ' IsConverting is set on the UI thread before the worker starts, so a second click
                ' during a running conversion is refused by the check above. CanConvert runs here,
                ' and StartConvert runs on the new thread.
                Dim conMag As New ConverterManager(Me)
                conMag.CanConvert()
                Dim startconvercall As New Threading.ThreadStart(AddressOf conMag.StartConvert)
                Dim convertThread As New Threading.Thread(startconvercall)
                convertThread.Start()
            End If
        Catch exp As System.Exception
            ' Any failure while preparing is shown as the full exception text, not just its
            ' message.
            MessageBox.Show(exp.ToString)
        End Try

    End Sub
    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, _
      ByVal height As Integer, ByVal specified As BoundsSpecified)

        MyBase.SetBoundsCore(x, y, width, height, specified)
        ' With no window handle yet, only the cached bounds are updated and no window call is
        ' made.
        If Not Me.IsHandleCreated Then
            ' Updating the Location and Size is permitted even 
            ' when the control is not visible, and thus this
            ' method can be called before the control is 
            ' created(i.e. show or handle created).
            Me.UpdateBounds(x, y, width, height)
        Else

            Const SWP_NOSIZE As Integer = &H1
            Const SWP_NOMOVE As Integer = &H2
            Const SWP_NOZORDER As Integer = &H4
            Const SWP_NOACTIVATE As Integer = &H10

            ' The window's z-order and activation are never changed by this call.
            Dim flags As Integer = SWP_NOZORDER Or SWP_NOACTIVATE

            ' The move or resize part is skipped when the position or size is unchanged.
            If Me.Location.X = x AndAlso Me.Location.Y = y Then
                flags = flags Or SWP_NOMOVE
            End If

            If Me.Width = width AndAlso Me.Height = height Then
                flags = flags Or SWP_NOSIZE
            End If
            Dim hander As HandleRef = New HandleRef(Me, Me.Handle)
            ' The insert-after handle is null; SWP_NOZORDER makes the window call ignore it.
            ' HandleRef keeps the form reachable for the length of the call.
            EncoderDLL.SetWindowPos(hander, New HandleRef(Nothing, IntPtr.Zero), x, y, width, height, flags)
        End If

    End Sub

    'Path for converting file


    Private Sub SelPahtBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Browse.Click
        ' The dialog starts at the stored output path only when the text box already shows one.
        If Not txt_OutputFilePath.Text = "" Then
            SelectPathDialog.SelectedPath = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        End If

        SelectPathDialog.Description = "Select Output Folder"

        If Not (SelectPathDialog.ShowDialog() = DialogResult.OK) Then
            Return
        End If


        ' TrimString receives the path's UTF-16 byte count, which is two per character, so
        ' "C:\Out" passes 12. The box shows the trimmed text, while the settings keep the full
        ' selected path.
        txt_OutputFilePath.Text = VideoPlay.TrimString(SelectPathDialog.SelectedPath, Encoding.Unicode.GetByteCount(SelectPathDialog.SelectedPath))
        AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath = SelectPathDialog.SelectedPath

    End Sub
    Private Sub ShowEdit(Optional ByVal is3D As Boolean = False)

        ' Mirrors the trim command: stop playback, check resolution, and create the edit form once
        ' and reuse it.
        StopBtn_Click(Nothing, Nothing)

        Check_Resolution()

        If _editform Is Nothing Then
            _editform = New FrmEditVideo()
        End If

        _editform.ShowDialog(TaskView.ItemsList, is3D)

        TaskView.ShowSelectedItem(TaskView.SelectedItem)

        Me.Update()
    End Sub

#Region "SplitVideo"

    ''' <summary>
    ''' One handler serves the toolbar button and both split menu items. The split form is created
    ''' on first use and reused.
    ''' </summary>
    Private Sub Btn_Split_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Split.Click, SplitMenuItem.Click, splitToolStripMenuItem.Click
        StopBtn_Click(Nothing, Nothing)
        If _fs Is Nothing Then
            _fs = New FrmSplit()
        End If
        _fs.ShowDialog(TaskView.ItemsList)

        TaskView.ShowSelectedItem(TaskView.SelectedItem)
        Me.Update()
    End Sub


#End Region

    Private Sub AutoUpdateStart()

        Dim appPath As String = String.Empty
        ' NeedUpdate reads UpdateList.xml from ReleaseInfo.UpgradeURL; timer_Tick reads IsNew once
        ' isChecked is set.
        SysUp.IsNew = SysUp.NeedUpdate()
        isChecked = True

    End Sub
    Private Sub MainForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Dim rect As New Rectangle
            ' Centres the window in the working area of the screen holding it. Each >>1 halves the
            ' spare space, so a 1000-pixel form in a 1920-pixel area at left 0 gets Left = 460.
            rect = Screen.GetWorkingArea(Me)
            Me.Left = rect.Left + ((rect.Width - Me.Width) >> 1)
            Me.Top = rect.Top + ((rect.Height - Me.Height) >> 1)

        Catch ex As Exception
            ' A placement failure is logged and startup carries on.
            LogManager.WriteLineError("Failed to set main form location, error:" & vbLf & ex.Message)
        End Try
        ' IsRegist = 0 hides every registration and purchase control. Any other value marks the
        ' title as unregistered and opens the registration dialog.
        If AppInfo.SysSetInfo.SysUserSetInfo.IsRegist = 0 Then
            Me.registToolStripMenuItem.Visible = False
            toolStripSeparator1.Visible = False
            Btn_Reg.Visible = False
            Btn_BuyNow.Visible = False

        Else

            Dim prodText As String = String.Format("{0} {1} - Unregistered", AppInfo.ReleaseInfo.CompanyName & Space(1), AppInfo.ReleaseInfo.ProductName)
            Lab_Title.Text = prodText
            Me.registToolStripMenuItem_Click(Me.registToolStripMenuItem, New EventArgs())
        End If

        ' The update check only runs at startup when the automatic update option is on.
        If AppInfo.SysSetInfo.SysUserSetInfo.Options.UseAutoUpdate = True Then
            UpdateNew()

        End If
    End Sub


#Region "Button Click Event"

#Region "settings btn click"
    Private Sub Btn_Option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Option.Click
        ' The settings form is disposed when the Using block ends. Options are applied only when
        ' the form returns OK.
        Using config As New FrmSetting(TaskView.SelectedItem)
            If config.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LastConvertOptionChanged()
            End If
        End Using
    End Sub
#End Region

    Private Sub Btn_OpenPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OpenPic.Click
        ' Explorer is only opened for a snapshot folder that exists. The output folder below is
        ' only checked for being non-empty.
        If System.IO.Directory.Exists(AppInfo.SysSetInfo.SysUserSetInfo.Options.SnapShotDir) Then
            Process.Start("explorer.exe", AppInfo.SysSetInfo.SysUserSetInfo.Options.SnapShotDir)
        End If
    End Sub

    Private Sub Btn_OpenOutPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OpenOutPath.Click
        If Not String.IsNullOrEmpty(AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath) Then
            Process.Start("explorer.exe", AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath)
        End If
    End Sub
    Private Sub Btn_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Play.Click
        ' BtnState True means the user asked to play. A paused player resumes; otherwise a new
        ' play starts, and only if a row is selected. BtnState False pauses.
        If Btn_Play.BtnState Then
            If VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPausing Then
                VideoPlay.VideoPlayer.ResumePlay()
            Else
                If TaskView.SelectedItem IsNot Nothing Then
                    StartPlay()
                End If
            End If
        Else
            VideoPlay.VideoPlayer.PausePlay()
        End If
    End Sub

#End Region

    Private Sub trimToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trimToolStripMenuItem.Click
        ' The trim and clip menu items reuse the toolbar trim handler, as the purchase button does
        ' with the purchase menu item.
        Btn_Trim_Click(sender, Nothing)
    End Sub

    Private Sub ClipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClipMenuItem.Click
        Btn_Trim_Click(sender, Nothing)
    End Sub

    Private Sub Btn_BuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BuyNow.Click
        toolStripMenuItem8_Click(sender, Nothing)
    End Sub


#Region "Initialize file folder and available converters"
    ''' <summary>
    ''' Started on its own thread by MainForm_Load once the settings have loaded: loads the profile
    ''' catalogue and hooks up its popup.
    ''' </summary>
    Private Sub Init()
        InitFileFolder()
    End Sub
    Private Sub InitFileFolder()
        Try

            'init profile control
            AddHandler ConverterManager.ConvertProFile.SelectedItemChanged, AddressOf ConvertProFile_SelectedItemChanged
            AddHandler ConverterManager.ConvertProFile.CustomizeButtonClick, AddressOf ConvertProFile_CustomizeButtonClick
            ConverterManager.ConvertProFile.InitImage(Application.StartupPath & "\skins\ProfileIcons.xml")
            ConverterManager.ConvertProFile.InitGroup(Application.StartupPath & "\Group.xml")
            ConverterManager.ConvertProFile.InitInfo(Application.StartupPath & "\profile")

            ' BeginInvoke posts the box-filling step to the form's UI thread, because this method
            ' runs off it.
            BeginInvoke(New MethodInvoker(AddressOf InitFileFolderCompleted))

        Catch ex As Exception


            ' Any loading failure is reported as a missing configuration file, together with the
            ' exception message.
            MessageBox.Show("Configuration file might be missing, please re-download the lateset installer file, error:" & vbLf & ex.Message, "Information")

        End Try

    End Sub
    ''' <summary>
    ''' init convert profile after initialized all info
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub InitFileFolderCompleted()
        ' Fills the profile boxes first, then the recent list. The recent list is only set when it
        ' exists and has entries.
        ConverterManager.ConvertProFile.SetProfileBoxItems()
        If AppInfo.SysSetInfo.SysUserSetInfo.RecentList IsNot Nothing AndAlso AppInfo.SysSetInfo.SysUserSetInfo.RecentList.Count > 0 Then
            ConverterManager.ConvertProFile.SetRecentItems(AppInfo.SysSetInfo.SysUserSetInfo.RecentList.ToArray())
        End If
    End Sub

#End Region


End Class
