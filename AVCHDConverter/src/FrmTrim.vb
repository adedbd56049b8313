' Implements a trim dialog where the user splits each queued media item into named time segments
' while previewing it. ShowDialog first builds two index-aligned lists, _items and _trimInfo, with
' one entry per top-level item, and the Load handler fills the thumbnail strip in the same order.
' Picking a thumbnail stops playback, starts the new item and rebuilds the segment list from
' _trimInfo. Segment edits from the drag markers, the play-position buttons and the Ok buttons go
' through SetTimespan, which clamps and renames the span and then calls UpdateControlData to move
' the markers and refresh the list row and stepper values. Editing buttons are enabled only after
' playback starts successfully, and Stop disables them again.
Imports WELVALIX.Controls
Public Class FrmTrim
	Inherits CustControls.FormBase

	Public Sub New()

		' 此调用是设计器所必需的。
		InitializeComponent()

		' 在 InitializeComponent() 调用之后添加任何初始化。
		WELVALIX.SkinsManager.SkinOption.ApplySkin(Me)

		' SetControlParent must run before the handlers below, because the SizeChanged
		' subscription goes to Lab_Title's current parent, which SetControlParent sets to
		' pic_main.
		SetControlParent()
		' Changes to the text, the font, the label's own size and its parent's size all re-center
		' the title, and TitleLab_ParentChanged subscribes any later parent in the same way.
		AddHandler Lab_Title.TextChanged, AddressOf TitleLab_TextChanged
		AddHandler Lab_Title.ParentChanged, AddressOf TitleLab_ParentChanged
		AddHandler Lab_Title.Parent.SizeChanged, AddressOf TitleLab_TextChanged
		AddHandler Lab_Title.FontChanged, AddressOf TitleLab_TextChanged
		AddHandler Lab_Title.SizeChanged, AddressOf TitleLab_TextChanged
		AddHandler ImgPList.SelectedChanged, AddressOf ImgPreList_SelectedChanged
	End Sub

	''' <summary>
	''' Makes pic_main the parent of every overlay control. In WinForms a control with a Transparent
	''' BackColor, as set on ImgPList below, shows its parent's background, so these controls draw
	''' over pic_main.
	''' </summary>
	Private Sub SetControlParent()
		Lab_Title.Parent = pic_main
		PanelPlay.Parent = pic_main
		BtnMin.Parent = pic_main
		Btn_Exit.Parent = pic_main
		ImgPList.Parent = pic_main
		Btn_MoveStartTime.Parent = pic_main
		Btn_MoveEndTime.Parent = pic_main
		play_Bar.Parent = pic_main
		Btn_Play.Parent = pic_main
		Btn_Pause.Parent = pic_main
		Btn_Stop.Parent = pic_main
		Btn_PlayClip.Parent = pic_main
		Btn_SetStartTimeByPlay.Parent = pic_main
		Btn_SetEndTimeByPlay.Parent = pic_main
		Btn_AddClip.Parent = pic_main
		Btn_DelClip.Parent = pic_main
		Lab_SetStartTime.Parent = pic_main
		lab_SetEndTime.Parent = pic_main
		Pic_ShowStartTime.Parent = pic_main
		Pic_ShowEndTime.Parent = pic_main
		Lab_ShowStartTime.Parent = pic_main
		Lab_ShowEndTime.Parent = pic_main
		Btn_SetStartTimeUp.Parent = pic_main
		Btn_SetStartTimeDown.Parent = pic_main
		Btn_SetEndTimeUp.Parent = pic_main
		Btn_SetEndTimeDown.Parent = pic_main
		Btn_SetStartTimeOk.Parent = pic_main
		Btn_SetEndTimeOk.Parent = pic_main
		Lab_TrimNum.Parent = pic_main
		Lab_TitleName.Parent = pic_main
		Lab_TitleStartTime.Parent = pic_main
		Lab_TitleEndTime.Parent = pic_main
		Lab_TitleTimeLangth.Parent = pic_main
		Chk_MergeFiles.Parent = pic_main
		TrimItemsListView.Parent = pic_main
		Btn_Ok.Parent = pic_main

		play_Bar.Visible = True
		ImgPList.BackColor = System.Drawing.Color.Transparent
		' The two time labels are raised in the z-order of the shared parent, so they stay above
		' Pic_ShowStartTime and Pic_ShowEndTime, which are reparented to pic_main as well.
		Lab_ShowStartTime.BringToFront()
		Lab_ShowEndTime.BringToFront()
	End Sub

	''' <summary>
	''' _items and _trimInfo are filled together in LoadVideoInfo and share their indices with the
	''' thumbnail strip, so ImgPList.SelectedIndex addresses both.
	''' </summary>
	Private _items As List(Of TaskViewItem)
	Private _trimInfo As List(Of TrimInfo)
	Private offset As Integer
	Private startX As Integer
	Private StartY As Integer

	Private Const MSG_RENDER_END As Integer = 2026
	Private Const WM_SIZE As Integer = &H5
	''' <summary>
	''' Handles two messages itself and then passes every message on to the base procedure.
	''' </summary>
	Protected Overrides Sub DefWndProc(ByRef m As Message)
		Select Case m.Msg

			' WM_SIZE with a WParam of 0 (SIZE_RESTORED) hides the form and lets Timer_Start fade
			' it back in, for example after BtnMin has minimized it.
			Case WM_SIZE
				If m.WParam.ToInt32() = 0 Then
					Me.Opacity = 0
					Me.Timer_Start.Enabled = True
				End If
			' On message 1346 the preview controls switch to the playing state, and the bar's
			' range and position are read from the player.
			Case 1346
				Me.play_Progress.Enabled = True
				Me.play_Progress.Start()
				Me.Btn_Pause.Enabled = True
				Me.Btn_Pause.Visible = True
				Me.Btn_Stop.Enabled = True
				Me.Btn_Play.Visible = False
				Me.play_Bar.Enabled = True
				Me.play_Bar.MaxValue = VideoPlay.VideoPlayer.GetDuration()
				Me.play_Bar.Value = VideoPlay.VideoPlayer.GetCurrentTime()

		End Select
		MyBase.DefWndProc(m)
	End Sub

	''' <summary>
	''' Forwards the bounds to the base implementation, and while no window handle exists yet it
	''' also records them with UpdateBounds.
	''' </summary>
	Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal newWidth As Integer, ByVal newHeight As Integer, ByVal specified As System.Windows.Forms.BoundsSpecified)

		MyBase.SetBoundsCore(x, y, newWidth, newHeight, specified)
		If Not Me.IsHandleCreated Then
			MyBase.UpdateBounds(x, y, newWidth, newHeight)
		Else
			Dim flags As Integer = &H14
			If Me.Location.X = x AndAlso Me.Location.Y = y Then
				flags = flags Or 2
			End If
			If Me.Width = newWidth AndAlso Me.Height = newHeight Then
				flags = flags Or 1
			End If

		End If
	End Sub

	''' <summary>
	''' Each tick adds 0.5 opacity, so a fade that starts at 0 reaches 1 on the second tick, and the
	''' timer then turns itself off.
	''' </summary>
	Private Sub Timer_Start_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Start.Tick
		Me.Opacity += 0.5
		If Me.Opacity >= 1 Then
			TryCast(sender, System.Windows.Forms.Timer).Enabled = False
		End If
	End Sub
	Private Sub FrmTrim_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		VideoPlay.Display()
	End Sub
	Private Sub FrmTrim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Text = AppInfo.ReleaseInfo.CompanyName & " " & AppInfo.ReleaseInfo.ProductName
		VideoPlay.Display()
		' Binding play_Bar as the player's PlayProgress lets later code read and set this bar
		' through VideoPlay.VideoPlayer.PlayProgress, as Btn_Play_Click and the set-by-play
		' buttons do.
		VideoPlay.VideoPlayer.PlayProgress = play_Bar
		' Thumbnails are added in _items order. A missing thumbnail file falls back to a generic
		' video or audio image chosen from the file name, and if several items are Selected, the
		' last one wins.
		For idx As Integer = 0 To _items.Count - 1
			Dim imgPath As String = _items(idx).ThumbnailImagePath
			If System.IO.File.Exists(imgPath) Then
				ImgPList.AddImage(imgPath)
			Else
				Dim mediaItem As MediaInfoDLL.MediaItem = _items(idx).ItemConfigInfo.MediaItemInfo
				Dim img As Image = If(VideoPlay.IsVideo(mediaItem.FileName), _
								TaskView.ListItemsThumbnailVideo, TaskView.ListItemsThumbnailAudio)
				ImgPList.AddImage(img)
			End If
			If _items(idx).[Selected] Then
				ImgPList.SelectedIndex = idx
			End If
		Next

		' If no item was selected, the first thumbnail is chosen; an empty list leaves the index
		' at -1.
		If ImgPList.SelectedIndex = -1 AndAlso _items.Count > 0 Then
			ImgPList.SelectedIndex = 0
		End If
	End Sub
	Private Sub TitleLab_ParentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Subscribes the new parent's SizeChanged, so the title keeps re-centering after it is
		' reparented.
		AddHandler Lab_Title.Parent.SizeChanged, AddressOf TitleLab_TextChanged
	End Sub
	Private Sub TitleLab_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Centers the title on the form width and keeps its Y; for example, a form 800 wide and a
		' label 200 wide give X = 300.
		Lab_Title.Location = New System.Drawing.Point((Me.Width - Lab_Title.Width) \ 2, Lab_Title.Location.Y)
	End Sub

	Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub
	Private Sub Btn_AddClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddClip.Click
		' Each new segment spans the whole media, from 0 to MediaLength, and gets the next free
		' name. It is added to _trimInfo and to the list view together so their indices keep
		' matching, and the new row is then selected.
		Dim selectListItem As Integer = TrimItemsListView.SelectedIndex

		Dim startTime As Long = 0
		Dim endTime As Long = TrimItemsListView.MediaLength
		Dim nameStr As String = CreateLegitimateName()
		_trimInfo(ImgPList.SelectedIndex).ItemTimespans.Add(New VideoTimespan(startTime, endTime, nameStr))
		Dim itm As TrimItem = TrimItemsListView.AddItem(nameStr, startTime, endTime, True)
		Lab_TrimNum.Text = "Clip:" & Val(TrimItemsListView.Count) & " Segments(Total)"
		If itm IsNot Nothing AndAlso TrimItemsListView.SelectedItem IsNot itm Then
			TrimItemsListView.SelectedItem = itm
		End If

	End Sub
	''' <summary>
	''' Accepts an end time only if it lies within the media and more than 1000000 units after the
	''' stepper start; with a start of 2000000, the value 3000000 is rejected and 3000001 is
	''' accepted.
	''' </summary>
	Private Function CheckEndTime(ByVal endTime As Long) As Boolean
		If endTime > TrimItemsListView.MediaLength OrElse endTime <= StartTimeForSetTemp + 1000000 Then
			Return False
		End If
		Return True
	End Function
	''' <summary>
	''' Accepts a start time only if it is not negative and lies more than 1000000 units before the
	''' stepper end; with an end of 5000000, the value 4000000 is rejected and 3999999 is accepted.
	''' </summary>
	Private Function CheckStartTime(ByVal startTime As Long) As Boolean
		If startTime < 0 OrElse startTime >= EndTimeForSetTemp - 1000000 Then
			Return False
		End If
		Return True
	End Function
	''' <summary>
	''' Returns VideoOutName plus "_segment" and the smallest two-digit-padded number that no span
	''' of the current item already uses as its OutName. With _segment01 and _segment03 taken, it
	''' returns _segment02. Spans with IsSave False still count as taken, and the flag legitimate is
	''' True when a clash was found, which repeats the loop.
	''' </summary>
	Private Function CreateLegitimateName() As String
		Dim OutNameidx As Integer = 0
		Dim nameStr As String = ""
		Dim legitimate As Boolean
		Do
			OutNameidx += 1
			legitimate = False
			nameStr = String.Format(_items(ImgPList.SelectedIndex).VideoOutName & "_segment{0:d2}", OutNameidx)
			For Each item As VideoTimespan In _trimInfo(ImgPList.SelectedIndex).ItemTimespans
				If item.OutName = nameStr Then
					legitimate = True
					Exit For
				End If
			Next
		Loop While legitimate
		Return nameStr

	End Function
	Private Sub Btn_DelClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DelClip.Click
		' The last remaining segment is never deleted. It is reset to cover the whole media, from
		' 0 to MediaLength, instead.
		If TrimItemsListView.Count = 1 Then
			Dim startTime As Long = 0
			Dim endTime As Long = TrimItemsListView.MediaLength
			SetTimespan(startTime, endTime)

		ElseIf TrimItemsListView.Count > 1 Then
			' With more than one segment, the selected span stays in _trimInfo with IsSave set to
			' False, and only the list view row is removed.
			Dim item As VideoTimespan = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(TrimItemsListView.SelectedIndex)
			item.IsSave = False
			' Writing item back keeps the change even when VideoTimespan is a value type, in which
			' case item holds a copy.
			_trimInfo(ImgPList.SelectedIndex).ItemTimespans(TrimItemsListView.SelectedIndex) = item
			Me.TrimItemsListView.DeleteItem()
		End If
		Lab_TrimNum.Text = "Clip:" & TrimItemsListView.Count & " Segments(Total)"
	End Sub

	Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub
	Private Sub ImgPreList_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Switching thumbnails stops playback, starts the newly selected item (ButtonState is set
		' first) and reloads its segments through SetEditData before the title is rewritten.
		If Me.ImgPList.SelectedIndex < Me._items.Count AndAlso Me.ImgPList.SelectedIndex >= 0 Then
			Me.Btn_Stop_Click(Me.Btn_Stop, New System.EventArgs())
			Me.Btn_Play.ButtonState = True
			Me.Btn_Play_Click(Me.Btn_Play, New System.EventArgs())
			SetEditData()
			Dim titleStr As String = Me.Lab_Title.Text
			' Everything before the first ": " is kept as the title prefix. Without one, the whole
			' text is the prefix, and the item's output name is appended after ": ".
			Dim idx As Integer = titleStr.IndexOf(": ")
			If idx = -1 Then
				idx = titleStr.Length
			End If
			Me.Lab_Title.Text = titleStr.Substring(0, idx) & ": " & _items(Me.ImgPList.SelectedIndex).VideoOutName
			Dim g As Graphics = Me.CreateGraphics()

			'适应控件的大小显示文字
			Dim takeIdx = 0
			' Characters are dropped from the end one at a time until the rest measures at most
			' 130 pixels in the label font, and ".." is appended when anything was cut. An empty
			' string measures 0, so the loop always ends.
			Do While g.MeasureString(Me.Lab_Title.Text.Substring(0, Me.Lab_Title.Text.Length - takeIdx), Me.Lab_Title.Font).Width > 130
				takeIdx += 1
			Loop
			g.Dispose()
			Me.Lab_Title.Text = Me.Lab_Title.Text.Substring(0, Me.Lab_Title.Text.Length - takeIdx) & If(takeIdx > 0, "..", "")
		End If
	End Sub
	''' <summary>
	''' Counts only the spans with IsSave set and returns True for exactly one, so both zero and two
	''' or more give False.
	''' </summary>
	Private Function IsOnlyOne(ByVal lst As List(Of VideoTimespan)) As Boolean
		Dim count = 0
		For Each item As VideoTimespan In lst
			If item.IsSave Then
				count += 1
			End If
		Next
		Return count = 1
	End Function

	''' <summary>
	''' Opens the dialog on the queued items. On OK it returns one TrimInfo per top-level item, in
	''' list order, and sets specificIndex to the piece selected last; otherwise Nothing.
	''' </summary>
	Public Overloads Function ShowDialog(ByVal items As List(Of TaskViewItem), ByRef specificIndex As Integer) As List(Of TrimInfo)
		' LoadVideoInfo must run before the base ShowDialog, because the Load handler that
		' ShowDialog triggers reads _items to refill ImgPList, which is cleared here.
		LoadVideoInfo(items)
		ImgPList.Clear()
		If MyBase.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
			Return Nothing
		End If
		specificIndex = TrimItemsListView.SelectedIndex
		Return _trimInfo
	End Function

	''' <summary>
	''' Rebuilds both lists from scratch. A grouped child item, one with a GroupParentItem, gets no
	''' entry of its own; if it is selected, its parent is marked Selected instead, so Load picks
	''' the parent's thumbnail.
	''' </summary>
	Private Sub LoadVideoInfo(ByVal items As List(Of TaskViewItem))
		Me._items = New List(Of TaskViewItem)()
		Me._trimInfo = New List(Of TrimInfo)()
		For Each itm As TaskViewItem In items
			If itm.GroupParentItem IsNot Nothing Then
				If itm.Selected Then
					itm.GroupParentItem.Selected = True
				End If
				Continue For
			End If

			Dim tif As New TrimInfo()
			tif.ItemTimespans = New List(Of VideoTimespan)()

			tif.IsMerge = itm.IsMerge
			Dim ti As TrimInfo = tif
			' A file with no timespans gets one covering the whole media, from 0 to its length. This
			' is added to the caller's item too.
			If itm.MediaTimespans.Count = 0 Then
				Dim v As New VideoTimespan(0, itm.ItemConfigInfo.MediaItemInfo.MediaEndPos - itm.ItemConfigInfo.MediaItemInfo.MediaStartPos, itm.VideoOutName & "_segment01")
				itm.MediaTimespans.Add(v)
			End If
			' Replacing an entry in this list, as SetTimespan does, leaves itm.MediaTimespans
			' unchanged, because the two are separate List objects.
			ti.ItemTimespans.AddRange(itm.MediaTimespans)
			Me._items.Add(itm)
			Me._trimInfo.Add(ti)
		Next
	End Sub

	Private Sub Chk_MergeFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_MergeFiles.CheckedChanged
		' Stores the checkbox state in the current item's TrimInfo. SetEditData sets Checked from
		' IsMerge, so on reload this handler writes the same value back.
		Dim ti As TrimInfo = _trimInfo(ImgPList.SelectedIndex)
		If ti IsNot Nothing Then
			ti.IsMerge = Chk_MergeFiles.Checked
		End If
	End Sub

	Private Sub BtnMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMin.Click
		Me.WindowState = FormWindowState.Minimized
	End Sub
	Private Sub Btn_MoveEndTime_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_MoveEndTime.LocationChanged, Btn_MoveStartTime.LocationChanged
		Dim start As Integer = Btn_MoveStartTime.Left
		Dim over As Integer = Btn_MoveEndTime.Left
	End Sub
	Private _isMouseDownSetTimeBtn As Boolean
	Private _mouseLocationXSetTimeBtn As Integer
	Private _lastTimeForDrag As Long
	''' <summary>
	''' Both markers share one pressed flag and remember the X position of the press within the
	''' button.
	''' </summary>
	Private Sub Btn_MoveStartTime_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn_MoveEndTime.MouseDown, Btn_MoveStartTime.MouseDown
		_isMouseDownSetTimeBtn = True
		_mouseLocationXSetTimeBtn = e.X
	End Sub
	Private Sub Btn_MoveEndTime_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn_MoveEndTime.MouseMove
		If _isMouseDownSetTimeBtn Then
			Dim idx As Integer = TrimItemsListView.SelectedIndex
			' Converts pixels to a time offset, MaxValue * dx / ProgressWidth; with MaxValue
			' 60000000 and ProgressWidth 600, a 10-pixel move adds 1000000 to the stored end.
			' Passing -1 keeps the stored start.
			Me._lastTimeForDrag = Me._trimInfo(Me.ImgPList.SelectedIndex).ItemTimespans(idx).EndTime + play_Bar.MaxValue * (e.X - Me._mouseLocationXSetTimeBtn) / Fix(play_Bar.ProgressWidth)
			SetTimespan(-1, Me._lastTimeForDrag)
		End If
	End Sub
	Private Sub Btn_MoveStartTime_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn_MoveStartTime.MouseMove
		If _isMouseDownSetTimeBtn Then
			Dim idx As Integer = TrimItemsListView.SelectedIndex
			' Uses the same scaling for the start. A result below 0 means "keep" in SetTimespan,
			' so dragging past the left edge leaves the start unchanged.
			Me._lastTimeForDrag = Me._trimInfo(Me.ImgPList.SelectedIndex).ItemTimespans(idx).StartTime + play_Bar.MaxValue * (e.X - _mouseLocationXSetTimeBtn) / Fix(play_Bar.ProgressWidth)
			SetTimespan(Me._lastTimeForDrag, -1)
		End If
	End Sub
	Private Sub Btn_MoveEndTime_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn_MoveEndTime.MouseUp, Btn_MoveStartTime.MouseUp
		_isMouseDownSetTimeBtn = False
		If VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying AndAlso TrimItemsListView.SelectedIndex <> -1 Then
			' This seeks to the released marker's stored time, after any clamping in SetTimespan,
			' and only while playing.
			Dim span As VideoTimespan = Me._trimInfo(Me.ImgPList.SelectedIndex).ItemTimespans(TrimItemsListView.SelectedIndex)
			VideoPlay.VideoPlayer.SetPlayTime(If(sender Is Btn_MoveStartTime, span.StartTime, span.EndTime))
		End If
	End Sub

	Private Sub Btn_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Play.Click

		' Paused playback resumes in place; in any other state, the selected item starts playing
		' from its beginning.
		If VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPausing Then
			VideoPlay.VideoPlayer.ResumePlay()
			Me.play_Progress.Start()
			Me.Btn_Pause.Visible = True
			Me.Btn_Pause.Enabled = True
			Me.Btn_Play.Visible = False
			VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying

		ElseIf Me.ImgPList.SelectedIndex < Me._items.Count AndAlso Me.ImgPList.SelectedIndex >= 0 Then

			' Builds a fresh MediaItem for the preview. The file, range, info, crop size (taken
			' from the video dimensions) and disable flags come from the item, while volume is 1
			' and fades, effect and hardware acceleration are off.
			Dim mii As New MediaInfoDLL.MediaItem()

			mii.Cbsize = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.Cbsize
			mii.FileName = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.FileName
			mii.Info = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.Info
			mii.MediaStartPos = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaStartPos
			mii.MediaEndPos = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaEndPos
			mii.CropW = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.Info.m_Width
			mii.CropH = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.Info.m_Height
			mii.VideoDisable = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.VideoDisable
			mii.AudioDisable = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.AudioDisable
			mii.Volume = 1.0!
			mii.FadeOut_length = 0
			mii.FadeIn_length = 0
			mii.Video_FadeIn_len = 0
			mii.Video_FadeOut_len = 0
			mii.EnableHwaccel = False
			mii.EffectID = MediaInfoDLL.Effects.No_Effect
			Dim lstMii As MediaInfoDLL.MediaItem() = New MediaInfoDLL.MediaItem() {mii}

			' The bar's range is the item length, MediaEndPos minus MediaStartPos, the same value
			' SetEditData uses as MediaLength; positions 1000000 to 61000000 give 60000000.
			VideoPlay.VideoPlayer.PlayProgress.MaxValue = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaEndPos - Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaStartPos

			Dim res As Integer = VideoPlay.VideoPlayer.StartPlay(lstMii, Me.PanelPlay, Nothing)
			' A nonzero result is an error code. Its text is shown only when it is non-empty, and
			' the editing buttons stay disabled.
			If res <> 0 Then
				Dim errorString As String = MediaInfoDLL.GetErrorString(CType(res, MediaInfoDLL.ResultCode))
				If Not String.IsNullOrEmpty(errorString) Then
					ShowMessage.MsgBox.Show("Information", errorString, ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Warning, False)
				End If
			Else
				' Editing controls are enabled only after a successful start, and Btn_Stop_Click
				' disables them again.
				Me.Btn_PlayClip.Enabled = True
				Me.Btn_AddClip.Enabled = True
				Me.Btn_DelClip.Enabled = True
				Me.Btn_SetStartTimeByPlay.Enabled = True
				Me.Btn_SetEndTimeByPlay.Enabled = True
				Me.Btn_MoveStartTime.Enabled = True
				Me.Btn_MoveEndTime.Enabled = True
				Me.Btn_Pause.Visible = True
				Me.Btn_Pause.Enabled = True
				Me.Btn_Play.Visible = False
				VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying
			End If
		End If
	End Sub
	Private Sub Btn_PlayClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PlayClip.Click
		Dim idx As Integer = TrimItemsListView.SelectedIndex
		' From the Default state, playback is started and then paused before the seek to the
		' selected segment's start.
		If VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.[Default] Then
			Me.Btn_Play_Click(Nothing, Nothing)
			EncoderDLL.VideoPause()
		End If
		VideoPlay.VideoPlayer.SetPlayTime(Me._trimInfo(Me.ImgPList.SelectedIndex).ItemTimespans(idx).StartTime)
	End Sub

	''' <summary>
	''' Rebuilds the segment list view from the current item's TrimInfo, including spans with IsSave
	''' False, then sets MediaLength and refreshes the markers and steppers.
	''' </summary>
	Private Sub SetEditData()
		Dim ti As TrimInfo = _trimInfo(ImgPList.SelectedIndex)
		If ti Is Nothing Then
			Return
		End If

		TrimItemsListView.Clear()

		For idx As Integer = 0 To ti.ItemTimespans.Count - 1
			TrimItemsListView.AddItem(ti.ItemTimespans(idx).OutName, ti.ItemTimespans(idx).StartTime, ti.ItemTimespans(idx).EndTime, ti.ItemTimespans(idx).IsSave)
		Next

		Chk_MergeFiles.Checked = ti.IsMerge

		TrimItemsListView.MediaLength = Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaEndPos - Me._items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaStartPos
		UpdateControlData(ti)
	End Sub

	Private Sub Btn_SetStartTimeByPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetStartTimeByPlay.Click
		' Takes the bar value as the new start, and SetTimespan applies its clamp and minimum-gap
		' rules.
		SetTimespan(VideoPlay.VideoPlayer.PlayProgress.Value, -1)
	End Sub

	Private Sub Btn_SetEndTimeByPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetEndTimeByPlay.Click
		SetTimespan(-1, VideoPlay.VideoPlayer.PlayProgress.Value)
	End Sub
	Private Sub Btn_SetEndTimeDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetEndTimeDown.Click
		' The Up and Down buttons move only the stepper value, by 1000000 units and only if the
		' check passes; nothing is stored until the matching Ok button. With a stepper start of 0,
		' Down would give -1000000, which fails CheckStartTime, so the value stays 0.
		If CheckEndTime(EndTimeForSetTemp - 1000000) Then
			EndTimeForSetTemp = EndTimeForSetTemp - 1000000
		End If
	End Sub


	Private Sub Btn_SetEndTimeOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetEndTimeOk.Click
		' Stores the stepper end in the span and then seeks the player to it.
		SetTimespan(-1, EndTimeForSetTemp)
		VideoPlay.VideoPlayer.SetPlayTime(EndTimeForSetTemp)
	End Sub
	Private Sub Btn_SetEndTimeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetEndTimeUp.Click
		If CheckEndTime(EndTimeForSetTemp + 1000000) Then
			EndTimeForSetTemp = EndTimeForSetTemp + 1000000
		End If
	End Sub
	Private Sub Btn_SetStartTimeDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetStartTimeDown.Click
		If CheckStartTime(StartTimeForSetTemp - 1000000) Then
			StartTimeForSetTemp = StartTimeForSetTemp - 1000000
		End If
	End Sub

	Private Sub Btn_SetStartTimeOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetStartTimeOk.Click
		SetTimespan(StartTimeForSetTemp, -1)
		VideoPlay.VideoPlayer.SetPlayTime(StartTimeForSetTemp)
	End Sub
	Private Sub Btn_SetStartTimeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetStartTimeUp.Click
		If CheckStartTime(StartTimeForSetTemp + 1000000) Then
			StartTimeForSetTemp = StartTimeForSetTemp + 1000000
		End If
	End Sub


	''' <summary>
	''' A negative argument means "keep the stored value". The end is clamped to MediaLength, and if
	''' the start is not more than 1000000 below the end, the whole span reverts to its stored
	''' values. For a stored span of 0 to 5000000, a new start of 4500000 is at least 4000000, so
	''' nothing changes.
	''' </summary>
	Private Sub SetTimespan(ByVal startTime As Long, ByVal endTime As Long)
		Dim idx As Integer = TrimItemsListView.SelectedIndex
		If startTime < 0 Then
			startTime = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx).StartTime
		End If
		If endTime < 0 Then
			endTime = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx).EndTime
		End If

		If endTime > TrimItemsListView.MediaLength Then
			endTime = TrimItemsListView.MediaLength
		End If
		If startTime >= endTime - 1000000 Then
			startTime = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx).StartTime
			endTime = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx).EndTime
		End If
		' Clearing the name first stops the span's own old name from blocking
		' CreateLegitimateName, so the span gets the lowest number unused by the other spans,
		' which may differ from its previous number.
		_trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx) = New VideoTimespan(startTime, endTime, "")

		_trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx) = New VideoTimespan(startTime, endTime, CreateLegitimateName())
		' UpdateControlData then moves the markers and copies the stored span into the list row
		' and the steppers.
		UpdateControlData(_trimInfo(ImgPList.SelectedIndex))
	End Sub

	Private Sub Btn_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Stop.Click
		VideoPlay.VideoPlayer.StopPlay()
		EncoderDLL.AbortVideo()
		Me.play_Progress.Stop()
		Me.Btn_Play.Visible = True
		Me.Btn_Play.Enabled = True
		Me.Btn_Pause.Visible = False
		Me.play_Bar.Value = CType(0, Long)
		' A MaxValue of 0 also makes UpdateControlData skip marker placement until playback starts
		' again.
		Me.play_Bar.MaxValue = CType(0, Long)
		Me.play_Bar.Enabled = False

		Me.Btn_PlayClip.Enabled = False
		Me.Btn_AddClip.Enabled = False
		Me.Btn_DelClip.Enabled = False
		Me.Btn_SetStartTimeByPlay.Enabled = False
		Me.Btn_SetEndTimeByPlay.Enabled = False
		Me.Btn_MoveStartTime.Enabled = False
		Me.Btn_MoveEndTime.Enabled = False
		' Btn_PlayClip_Click checks for the Default state to decide whether it must start playback
		' first.
		VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.[Default]
	End Sub
	Private Sub TrimItemsListView_SelectedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrimItemsListView.SelectedChanged
		' Selecting a segment refreshes the markers and steppers and seeks the player to the
		' segment's start.
		If Me.TrimItemsListView.SelectedIndex <> -1 Then
			UpdateControlData(_trimInfo(ImgPList.SelectedIndex))

			VideoPlay.VideoPlayer.SetPlayTime(_trimInfo(ImgPList.SelectedIndex).ItemTimespans(TrimItemsListView.SelectedIndex).StartTime)
		End If
	End Sub

	''' <summary>
	''' Places each marker at ProgressWidth * time / MaxValue plus the bar's X and ElementOffset_X;
	''' the start marker sits left of that point (its width is subtracted) and the end marker sits
	''' right of it. With ProgressWidth 600 and MaxValue 60000000, a start of 15000000 lands 150
	''' pixels in. When MaxValue is 0, the markers stay put and no division by zero happens.
	''' </summary>
	Private Sub UpdateControlData(ByVal trimData As TrimInfo)
		Dim idx As Integer = TrimItemsListView.SelectedIndex
		If idx <> -1 Then
			If play_Bar.MaxValue > 0 Then
				Btn_MoveStartTime.Left = CInt(Fix(play_Bar.ProgressWidth * trimData.ItemTimespans(idx).StartTime / play_Bar.MaxValue)) + play_Bar.Location.X + play_Bar.ElementOffset_X - Me.Btn_MoveStartTime.Width
				Btn_MoveEndTime.Left = CInt(Fix(play_Bar.ProgressWidth * trimData.ItemTimespans(idx).EndTime / play_Bar.MaxValue)) + play_Bar.Location.X + play_Bar.ElementOffset_X
			End If
			TrimItemsListView.Invalidate()
			' The stored span is the source: its times and name are copied into the selected row,
			' and from the row into the stepper properties, whose setters also update the labels.
			TrimItemsListView.SelectedItem.StartTime = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx).StartTime
			TrimItemsListView.SelectedItem.EndTime = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx).EndTime
			TrimItemsListView.SelectedItem.ItemName = _trimInfo(ImgPList.SelectedIndex).ItemTimespans(idx).OutName
			StartTimeForSetTemp = TrimItemsListView.SelectedItem.StartTime
			EndTimeForSetTemp = TrimItemsListView.SelectedItem.EndTime

		End If
	End Sub

	Private _endTimeForSetTemp As Long
	''' <summary>
	''' Holds the stepper end time; when the setter accepts a value, it shows that value in
	''' Lab_ShowEndTime through VideoPlay.FormatTime.
	''' </summary>
	Public Property EndTimeForSetTemp() As Long
		Get
			Return Me._endTimeForSetTemp
		End Get
		Set(ByVal value As Long)
			If value <= TrimItemsListView.MediaLength OrElse value > Me._startTimeForSetTemp Then
				Me._endTimeForSetTemp = value
				Me.Lab_ShowEndTime.Text = VideoPlay.FormatTime(value)
			End If
		End Set
	End Property
	Private _startTimeForSetTemp As Long
	''' <summary>
	''' Holds the stepper start time; when the setter accepts a value, it shows that value in
	''' Lab_ShowStartTime through VideoPlay.FormatTime.
	''' </summary>
	Public Property StartTimeForSetTemp() As Long
		Get
			Return Me._startTimeForSetTemp
		End Get
		Set(ByVal value As Long)
			If value >= 0 OrElse value < Me._endTimeForSetTemp Then
				Me._startTimeForSetTemp = value
				Me.Lab_ShowStartTime.Text = VideoPlay.FormatTime(value)
			End If
		End Set
	End Property

	Private Sub Btn_Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Pause.Click
		' Pauses only from IsPlaying. The IsPausing state lets Btn_Play_Click resume rather than
		' restart.
		If VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying Then
			EncoderDLL.VideoPause()
			play_Progress.Stop()
			Btn_Play.Visible = True
			Btn_Play.Enabled = True
			Btn_Pause.Visible = False
			VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPausing
		End If
	End Sub

	Private Sub play_Progress_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles play_Progress.Tick
		' Polls the player time into the bar on each tick. At or past the end, the encoder time is
		' reset to 0, so the preview loops.
		play_Bar.Value = VideoPlay.VideoPlayer.GetCurrentTime()
		If play_Bar.Value >= play_Bar.MaxValue Then
			EncoderDLL.SetCurrentTime(0)
		End If

	End Sub

	Private Sub ClipForm_Progressbar_DragValueChanged(ByVal sender As Object, ByVal e As WELVALIX.Controls.PlayProgressBar.ProgressDragValueChangedEventArgs) Handles play_Bar.DragValueChanged
		' The bar is disabled during the seek so it raises no further drags. Any exception from
		' the seek is caught and ignored, and Finally re-enables the bar.
		Me.play_Bar.Enabled = False
		Try
			VideoPlay.VideoPlayer.SetPlayTime(e.NewValue)
		Catch
		Finally
			Me.play_Bar.Enabled = True
		End Try

	End Sub
End Class
