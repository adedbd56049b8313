' Implements one row of a conversion task list as a user control. It lays out its child controls
' from a skin XML file, paints a background cut from images held by its parent TaskView, and shows
' the row's conversion state through which controls are visible. Choosing a profile id builds a
' ConvertOption from the profile's settings and stores it in ItemConfigInfo, whose change events
' then recompute the shown duration and resolution. State moves only through the ConvertState
' setter, driven by the stop button and by window messages in DefWndProc, and each change raises
' ConvertStateChanged, which the row handles itself to swap controls, poll progress or start a
' metadata thread. Renaming uses an inline text box that a low-level mouse hook hides on any click
' outside it.
Imports ShowMessage
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Threading
Imports WELVALIX.Controls
Imports ProFileControls
Imports MediaInfoDLL
Imports System.Xml
Imports System.IO

''' <summary>
''' Rows can form a group: a parent row keeps its sub rows in GroupSubItems and a list of time
''' spans, each sub row points back through GroupParentItem, and the span at a sub row's index in
''' the parent's list belongs to that sub row.
''' </summary>
Public Class TaskViewItem

	Inherits UserControl

    ''' <summary>
    ''' Receives the state that was current before the change; handlers read the new state from
    ''' ConvertState.
    ''' </summary>
    Public Delegate Sub StateChangeHandler(ByVal sender As Object, ByVal oldState As ConvertStates)

    Public Event ConvertStateChanged As StateChangeHandler
    Public Event DeleteItem As EventHandler
    Public Event MateButtonClick As EventHandler
    Public Event MoveDownItem As EventHandler
    Public Event MoveUpItem As EventHandler

    ''' <summary>
    ''' Custom message ids handled in DefWndProc. Only MSG_CONVERTER_CHANGE is public; its WParam
    ''' carries the new ConvertStates value as an integer.
    ''' </summary>
    Public Const MSG_CONVERTER_CHANGE As Integer = 2026
    Private Const MSG_CONVERTER_END As Integer = 2025
    ''' <summary>
    ''' Windows ids for the low-level mouse hook type and the left and right button-down messages,
    ''' used by SetHook and MouseHookProc; WM_LBUTTONDOWN is also sent to this control's own handle
    ''' so a press on a child counts as a press on the row.
    ''' </summary>
    Private Const WH_MOUSE_LL As Integer = 14
    Private Const WM_LBUTTONDOWN As Integer = 513
    Private Const WM_RBUTTONDOWN As Integer = 516

    ''' <summary>
    ''' Width in pixels of the fixed left and right edges of the row background, read from the
    ''' layout XML; the middle is tiled between them in GetBackImage.
    ''' </summary>
    Private _backSideWidth As Integer
    Private _converterTypeId As Integer
    Private _convertState As ConvertStates
    Private _convertTypeImage As Image
    Private _groupParentItem As TaskViewItem
    Private _groupSubItems As List(Of TaskViewItem) = New List(Of TaskViewItem)()
    ''' <summary>
    ''' Handle returned by SetWindowsHookEx; zero or less means no hook is active, and the name-box
    ''' handlers test this before hooking or unhooking.
    ''' </summary>
    Private _hMouseHook As Integer
    ''' <summary>
    ''' GetTotalTime sums MediaTimespans only while this is True, and the IsMerge setter also shows
    ''' or hides the row.
    ''' </summary>
    Private _isMerge As Boolean = True
    ''' <summary>
    ''' Count of mouse enters minus delayed leaves over the child controls; above zero means the
    ''' pointer is over the row.
    ''' </summary>
    Private _isMouseEntered As Integer
    Private _itemConfigInfo As ItemConfigInfo
    Private _mediaTimespans As List(Of VideoTimespan)
    ''' <summary>
    ''' Holds the delegate handed to native code so it stays referenced while the hook is set; it is
    ''' shared, so each SetHook call replaces the previous one.
    ''' </summary>
    Private Shared _mouseHookProcedure As EncoderDLL.HookProc
    Private _selected As Boolean
    Private _thumbnailImagePath As String
    Private _videoName As String
    Private isCanModidyMetaInfo_ As Boolean
    ''' <summary>
    ''' True while _itemConfigInfo_Changed writes a corrected size back, so any change event raised
    ''' by that write returns at once instead of re-entering.
    ''' </summary>
    Private isCheckingWH As Boolean
    Private isShowMetaBtn_ As Boolean
    ''' <summary>
    ''' Polls conversion progress; a new timer is created each time the row enters CONVERTING.
    ''' </summary>
    Private timerConverter As System.Timers.Timer
    ''' <summary>
    ''' One tooltip shared by all rows, created by the first row built.
    ''' </summary>
    Private Shared _toolTip As ToolTip
    Private privateSplitByNumber As Integer
    Private privateSplitByTime As Integer
    Private privateVideoOutFileNameEX As String

	''' <summary>
	''' InitializeComponent must come first because every later step uses the designer's controls;
	''' reparenting happens before the layout is read, so the XML positions are applied to the
	''' controls in their final parents.
	''' </summary>
	Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetControlParent()
        ' Double buffering with all painting in WM_PAINT keeps the layered background and child
        ' controls from flickering on redraw.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        ' Reads sizes and positions from the active skin's layout file; a missing file or a bad
        ' attribute throws out of the constructor.
        LoadControlRectangle()

        _itemConfigInfo = New ItemConfigInfo()
        ' Both parts of the configuration, convert options and media item, feed the same handler
        ' that refreshes the duration and size labels.
        AddHandler _itemConfigInfo.ConvertOptionInfoChanged, AddressOf _itemConfigInfo_Changed
        AddHandler _itemConfigInfo.MediaItemInfoChanged, AddressOf _itemConfigInfo_Changed

        _mediaTimespans = New List(Of VideoTimespan)()
        AddHandler ConvertStateChanged, AddressOf TaskViewItem_ConvertStateChanged
        AddHandler Btn_ConvertType.MouseDown, AddressOf Btn_ConvertType_MouseDown
        AddHandler Btn_ConvertType.MouseClick, AddressOf Btn_ConvertType_MouseClick
        ' Delays are in milliseconds: shown after 1 s, hidden after 3 s, and 0.5 s between tips
        ' when moving to another control.
        If _toolTip Is Nothing Then
            _toolTip = New ToolTip()
            _toolTip.AutoPopDelay = 3000
            _toolTip.InitialDelay = 1000
            _toolTip.ReshowDelay = 500
            _toolTip.ShowAlways = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the duration and resolution labels after the configuration changes, and is also
    ''' called by the MediaTimespans setter. A set size is passed through
    ''' ConverterManager.CheckResolution, and if that changes it the adjusted size is written back
    ''' into the options while isCheckingWH blocks re-entry.
    ''' </summary>
    Private Sub _itemConfigInfo_Changed(ByVal sender As Object, ByVal e As EventArgs)
		If isCheckingWH Then
			Return
		End If
        ' Duration comes from the merged spans or the media start and end positions, as chosen in
        ' GetTotalTime.
        Dim time As Long = GetTotalTime()
        LabFileTime.Text = VideoPlay.FormatTime(time)
        ' With video disabled (video_disable = 1) the output is audio only, so the size icon and
        ' label are hidden.
        If Me.ItemConfigInfo.ConvertOptionInfo.video_disable <> 1 Then
            Dim newWidth, newHeight As Integer
            newWidth = 0
            newHeight = 0
            ' A zero width or height means no fixed size, as set by the Smart-Fit profile choice;
            ' CheckResolution then starts from 0 by 0 and the label shows whatever size it
            ' returns, which is not stored.
            If _itemConfigInfo.ConvertOptionInfo.Width = 0 OrElse _itemConfigInfo.ConvertOptionInfo.Height = 0 Then
                ConverterManager.CheckResolution(newWidth, newHeight, Me)
            Else

				newWidth = _itemConfigInfo.ConvertOptionInfo.Width
				newHeight = _itemConfigInfo.ConvertOptionInfo.Height
				ConverterManager.CheckResolution(newWidth, newHeight, Me)

				' The options are read into cpt, changed and assigned back as a whole, the same
				' read-modify-assign pattern used for MediaItemInfo and for the group time spans.
				If newWidth <> _itemConfigInfo.ConvertOptionInfo.Width OrElse newHeight <> _itemConfigInfo.ConvertOptionInfo.Height Then
					Dim cpt As MediaInfoDLL.ConvertOption
					isCheckingWH = True
					cpt = _itemConfigInfo.ConvertOptionInfo
					cpt.Width = newWidth
					cpt.Height = newHeight
					_itemConfigInfo.ConvertOptionInfo = cpt
					isCheckingWH = False
				End If
            End If
            ' Shown as width*height, for example 1280*720.
            LabViewSize.Text = newWidth & "*" & newHeight
            Pic_ViewSize.Visible = True
            LabViewSize.Visible = Pic_ViewSize.Visible
        Else
            Pic_ViewSize.Visible = False
            LabViewSize.Visible = Pic_ViewSize.Visible
        End If
    End Sub

    ''' <summary>
    ''' Adds one audio stream menu entry whose Tag holds its stream key; the entry whose key equals
    ''' selectedIndex starts checked. Click and CheckedChanged together make the menu act as a
    ''' single-choice list.
    ''' </summary>
    Private Sub AddToolStripMenuItem(ByVal itemText As String, ByVal selectedIndex As Integer, ByVal item As Integer)
        Dim tsmi As New ToolStripMenuItem(itemText)
        tsmi.Tag = item
        Dim tsmiTemp As ToolStripMenuItem = tsmi
		AddHandler tsmiTemp.Click, AddressOf tsmiTemp_Click
		AddHandler tsmiTemp.CheckedChanged, AddressOf tsmiTemp_CheckedChanged

		' Checked is set after the handlers are attached, so tsmiTemp_CheckedChanged already runs
		' here and applies the initial choice to MediaItemInfo and the button caption before the
		' entry is in the menu.
		If item = selectedIndex Then
			tsmiTemp.Checked = True
		End If
		cmsAudioStreamSelect.Items.Add(tsmiTemp)
	End Sub
	''' <summary>
	''' Opens the stream menu just below the button, and does nothing while the menu is already
	''' open.
	''' </summary>
	Private Sub Btn_AudioStream_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_AudioStream.Click
		Dim con As Control = TryCast(sender, Control)
		If Not (con Is Nothing) AndAlso Not cmsAudioStreamSelect.Visible Then
			cmsAudioStreamSelect.Show(con, New Point(0, con.Height))
		End If
    End Sub
	''' <summary>
	''' Passes the press to the parent list so this row becomes the selected row before the button
	''' acts.
	''' </summary>
	Private Sub Btn_AudioStream_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Btn_AudioStream.MouseDown
		TryCast(Me.Parent, TaskView).listItem_Click(Me, e)
	End Sub

	''' <summary>
	''' Final step of a successful conversion: fills the bar, hides the stop button, stops polling
	''' and shows the parent's success image if it has one. Called directly from the SUCCESS state
	''' when no metadata is to be written, and public so other code can finish the row after the
	''' metadata step.
	''' </summary>
	Public Sub ConvertSuccessed()
		ProgressBarConvert.Value = ProgressBarConvert.MaxValue
		Btn_Stop.Visible = False
		If timerConverter IsNot Nothing Then
			timerConverter.[Stop]()
		End If
		Dim view As TaskView = TryCast(Me.Parent, TaskView)
		If view IsNot Nothing AndAlso view.ListItemsConvertStateSuccessImage IsNot Nothing Then
			Pic_ConvertState.Image = view.ListItemsConvertStateSuccessImage
			Pic_ConvertState.Visible = True
		End If
		labProgress.Visible = False
		ConverterManager.FunctionIdens = 2
	End Sub
	''' <summary>
	''' Opens the profile picker beside the button: to its right when the button's screen X lies in
	''' the left half of the primary screen's working area, otherwise 430 px to its left. With a
	''' working width of 1920, X 500 is below 960 and opens at 500 plus the button width, while X
	''' 1200 opens at 770.
	''' </summary>
	Private Sub Btn_ConvertType_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
		Dim screenPoint As Point = Btn_ConvertType.Parent.PointToScreen(Btn_ConvertType.Location)
		Dim locationX As Integer = If(screenPoint.X < Screen.PrimaryScreen.WorkingArea.Width \ 2, Btn_ConvertType.Width, -430)
		ConverterManager.ConvertProFile.Show(New Point(screenPoint.X + locationX, screenPoint.Y), ConverterTypeId)
	End Sub
	''' <summary>
	''' Passes the press to the parent list so this row is selected before the profile picker opens
	''' on click.
	''' </summary>
	Private Sub Btn_ConvertType_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        TryCast(Me.Parent, TaskView).listItem_Click(Me, e)
	End Sub

	''' <summary>
	''' Handles the two custom messages and then always passes the message to the base. The end
	''' message turns CONVERTING into SUCCESS; in any other state it only sets
	''' ConverterManager.FunctionIdens. The change message goes through the ConvertState setter, so
	''' sending the current state raises nothing.
	''' </summary>
	Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
		Select Case m.Msg
			Case MSG_CONVERTER_END
				If Me.ConvertState = ConvertStates.CONVERTING Then
					Me.ConvertState = ConvertStates.SUCCESS
				Else
					ConverterManager.FunctionIdens = 2
				End If
				Exit Select
			Case MSG_CONVERTER_CHANGE
				Me.ConvertState = CType(m.WParam.ToInt32(), ConvertStates)
				Exit Select
		End Select
		MyBase.DefWndProc(m)
	End Sub

	Private Sub Btn_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Delete.Click
		RaiseEvent DeleteItem(Me, New EventArgs())
	End Sub

	''' <summary>
	''' Shows or hides the move and delete buttons as the pointer enters or leaves the row. When
	''' showing, it scans the parent's ItemsList for the first and last visible rows so the top row
	''' cannot move up and the bottom row cannot move down; with three visible rows the middle one
	''' gets both arrows. Rows hidden through IsMerge are skipped in that scan.
	''' </summary>
	Public Sub DisplayStatusChange(ByVal isShow As Boolean)
		If isShow Then
			Dim view As TaskView = TryCast(Me.Parent, TaskView)
			If view IsNot Nothing Then
				Dim firstItem As TaskViewItem = Nothing
				Dim lastItem As TaskViewItem = Nothing
				For Each tvi As TaskViewItem In view.ItemsList
					If tvi.Visible AndAlso firstItem Is Nothing Then
						firstItem = tvi
					End If
					If tvi.Visible Then
						lastItem = tvi
					End If
				Next
				Btn_MoveUp.Enabled = (Not (Me Is firstItem))
				Btn_MoveDown.Enabled = (Not (Me Is lastItem))
			End If
		End If
		' Visibility is only changed when it differs from the current state, using Btn_Delete as
		' the reference for all three buttons.
		If Btn_Delete.Visible <> isShow Then
			Btn_MoveDown.Visible = isShow
			Btn_MoveUp.Visible = Btn_MoveDown.Visible
			Btn_Delete.Visible = Btn_MoveUp.Visible
			Try
            Catch ex As System.Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True when a running process with this name has its main module at exactly fileName;
    ''' String.Equals compares ordinally, so letter case must match. Reading MainModule of another
    ''' process can throw, and that exception reaches the caller.
    ''' </summary>
    Private Function FindProcess(ByVal processName As String, ByVal fileName As String) As Boolean
        Dim p() As Process
        p = Process.GetProcessesByName(processName)
        Dim pp As Process
        For i As Integer = 0 To p.Length - 1
            pp = p(i)
            If pp.MainModule.FileName.Equals(fileName) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws a new row background and disposes the one it replaces.
    ''' </summary>
    Private Sub ReplaceBackImage()
        ' The old image is kept until the new one is assigned so it can be disposed once MainImage
        ' no longer shows it; if GetBackImage returns Nothing the row is left without a background
        ' image.
        Dim oldBackImage As Image = MainImage.Image
        MainImage.Image = GetBackImage()
        If oldBackImage IsNot Nothing Then oldBackImage.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a background at the row's current size. The parent's row image and operation-panel
    ''' image each hold two states stacked vertically, the top half for normal and the bottom half
    ''' for selected. The chosen half of the row image gives a left edge and a right edge of
    ''' _backSideWidth each and a one-pixel column tiled across the middle; the panel half is drawn
    ''' at the right end unless a conversion is running.
    ''' </summary>
    Private Function GetBackImage() As Image
        Dim view As TaskView = TryCast(Me.Parent, TaskView)
        ' Without a parent TaskView or its images there is nothing to cut from, so callers get
        ' Nothing.
        If view Is Nothing OrElse view.ListItemsBackImage Is Nothing OrElse view.ListItemsOperationPanelBackImage Is Nothing Then
            Return Nothing
        End If

        Dim bgImage As Image = New Bitmap(Me.Width, Me.Height)
        Dim bgImageGraphic As Graphics = Graphics.FromImage(bgImage)

        Dim leftRectangle As New Rectangle(0, 0, _backSideWidth, Me.Height)
        Dim rightRectangle As New Rectangle(Me.Width - _backSideWidth, 0, _backSideWidth, Me.Height)
        Dim centerRectangle As New Rectangle(leftRectangle.Width, 0, Me.Width - leftRectangle.Width - rightRectangle.Width, Me.Height)

        ' A 600 by 160 source gives a 600 by 80 half; Selected chooses source rows 0 to 79 or 80
        ' to 159.
        Dim leftRightBackImage As New Bitmap(view.ListItemsBackImage.Width, view.ListItemsBackImage.Height \ 2)
        Dim leftRightBackImageGraphics As Graphics = Graphics.FromImage(leftRightBackImage)

        Dim operationPanelBackImage As New Bitmap(view.ListItemsOperationPanelBackImage.Width, view.ListItemsOperationPanelBackImage.Height \ 2)
        Dim operationPanelBackImageGraphic As Graphics = Graphics.FromImage(operationPanelBackImage)

        If Not Selected Then
            leftRightBackImageGraphics.DrawImage(view.ListItemsBackImage, New Rectangle(0, 0, leftRightBackImage.Width, leftRightBackImage.Height), 0, 0, view.ListItemsBackImage.Width, view.ListItemsBackImage.Height \ 2, GraphicsUnit.Pixel)
            operationPanelBackImageGraphic.DrawImage(view.ListItemsOperationPanelBackImage, New Rectangle(0, 0, operationPanelBackImage.Width, operationPanelBackImage.Height), 0, 0, view.ListItemsOperationPanelBackImage.Width, view.ListItemsOperationPanelBackImage.Height \ 2, GraphicsUnit.Pixel)
        Else
            leftRightBackImageGraphics.DrawImage(view.ListItemsBackImage, New Rectangle(0, 0, leftRightBackImage.Width, leftRightBackImage.Height), 0, view.ListItemsBackImage.Height \ 2, view.ListItemsBackImage.Width, view.ListItemsBackImage.Height \ 2, GraphicsUnit.Pixel)
            operationPanelBackImageGraphic.DrawImage(view.ListItemsOperationPanelBackImage, New Rectangle(0, 0, operationPanelBackImage.Width, operationPanelBackImage.Height), 0, view.ListItemsOperationPanelBackImage.Height \ 2, view.ListItemsOperationPanelBackImage.Width, view.ListItemsOperationPanelBackImage.Height \ 2, GraphicsUnit.Pixel)
        End If

        bgImageGraphic.DrawImage(leftRightBackImage, leftRectangle, 0, 0, _backSideWidth, Me.Height, GraphicsUnit.Pixel)

        ' The column is sampled at x = _backSideWidth + 1 in the half image, just inside the left
        ' edge, and the texture brush repeats it across the middle. With a row width of 500 and
        ' edges of 10, the middle covers x 10 to 489.
        Dim centerBMP As New Bitmap(1, Me.Height)
        Dim g2 As Graphics = Graphics.FromImage(centerBMP)
        g2.DrawImage(leftRightBackImage, New Rectangle(0, 0, centerBMP.Width, centerBMP.Height), _backSideWidth + 1, 0, 1, Me.Height, GraphicsUnit.Pixel)
        Dim bgBrush As New TextureBrush(centerBMP)
        bgImageGraphic.FillRectangle(bgBrush, centerRectangle)

        ' The right edge is taken from the right end of the source half, so the source can differ
        ' in width from the row.
        bgImageGraphic.DrawImage(leftRightBackImage, rightRectangle, leftRightBackImage.Width - _backSideWidth, 0, _backSideWidth, Me.Height, GraphicsUnit.Pixel)

        ' The operation panel is drawn flush with the right edge, where pan_operation is pinned;
        ' during a conversion that area shows the plain row background.
        If Not ConverterManager.IsConverting Then
            bgImageGraphic.DrawImage(operationPanelBackImage, New Rectangle(Me.Width - operationPanelBackImage.Width, 0, operationPanelBackImage.Width, Me.Height), 0, 0, operationPanelBackImage.Width, Me.Height, GraphicsUnit.Pixel)
        End If

        ' Only the intermediate bitmaps, graphics and brush are disposed; the caller owns the
        ' returned image.
        leftRightBackImageGraphics.Dispose()
        leftRightBackImage.Dispose()
        g2.Dispose()
        bgBrush.Dispose()
        centerBMP.Dispose()
        operationPanelBackImageGraphic.Dispose()
        operationPanelBackImage.Dispose()
        bgImageGraphic.Dispose()
        Return bgImage
    End Function

    ''' <summary>
    ''' Builds a path in the configured output folder that does not exist yet by adding (1), (2) and
    ''' so on before the extension. For fileName clip and extName .mp4, with clip.mp4 and
    ''' clip(1).mp4 present, the result is clip(2).mp4. A trailing backslash is added if missing; an
    ''' empty output path throws when its last character is read.
    ''' </summary>
    Private Function GetFileName(ByVal fileName As String, ByVal extName As String) As String
        Dim i As Integer = 1
        Dim outPath As String = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        If outPath(outPath.Length - 1) <> "\"c Then
            outPath += "\"
        End If
        Dim outFileName As String = outPath + fileName + extName
        Dim newName As String = outFileName
        While File.Exists(outFileName)
            newName = outFileName
            outFileName = outPath & fileName & "(" & i & ")" & extName
            i += 1
        End While
        Return outFileName
    End Function

    ''' <summary>
    ''' Turns the profile with this id into a new ConvertOption and stores it in ItemConfigInfo,
    ''' replacing any earlier choice. Each setting is found by name in the profile's CusConfigList,
    ''' and its defaultValue is an index into that setting's ListItems; only all-digit values are
    ''' used, so a non-numeric choice leaves the field at its starting value.
    ''' </summary>
    Private Sub GetOptionsById(ByVal _id As Integer)
        Dim pi As ProFileControls.ProfileInfo = ConverterManager.ConvertProFile.GetProfileInfo(_id)
		' The output file name starts as a dot plus the profile extension, for example .mp4, with
		' the profile's format and middle video quality.
		Dim cpt As New MediaInfoDLL.ConvertOption() With {.outfile = "." & pi.ExtName, .format = pi.Format, .video_qp = MediaInfoDLL.VideoQuality.Middle}

		Try
			Dim ext As String = pi.ExtName
			ext = VideoPlay.TrimString(ext, System.Text.Encoding.Unicode.GetByteCount(ext))
			' The extension is marshalled as an ANSI string for the native CheckFile and freed in
			' Finally even when the call throws; a result of 0 lets the metadata button show when
			' IsShowMetaBtn is set.
			Dim extPtr As IntPtr = Marshal.StringToHGlobalAnsi(pi.ExtName)
			Dim flag As Integer
			Try
				flag = EncoderDLL.CheckFile(extPtr)
			Finally
				Marshal.FreeHGlobal(extPtr)
			End Try

			' IsCanModidyMetaInfo always follows the button's visibility; only when the button is
			' not to be shown is IsLoadMetaInfo cleared as well.
			If IsShowMetaBtn Then
				If flag = 0 Then
					Me.Btn_MediaData.Visible = True
					Me.IsCanModidyMetaInfo = Me.Btn_MediaData.Visible
				Else
					Me.Btn_MediaData.Visible = False
					Me.IsCanModidyMetaInfo = Me.Btn_MediaData.Visible
				End If
            Else
				Me.Btn_MediaData.Visible = False
				Me.IsCanModidyMetaInfo = Me.Btn_MediaData.Visible
				Me.ItemConfigInfo.IsLoadMetaInfo = Me.IsCanModidyMetaInfo
			End If
		Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
			Me.Btn_MediaData.Visible = False
			Me.IsCanModidyMetaInfo = Me.Btn_MediaData.Visible
		End Try
        If IsNumber(pi.Device) Then
            cpt.device = Convert.ToInt32(pi.Device)
        End If

        ' Profile type 2 disables audio and type 1 disables video; any other value leaves both on.
        If IsNumber(pi.Type) Then
            Select Case Convert.ToInt32(pi.Type)
                Case 2
                    cpt.audio_disable = 1
                    Exit Select
                Case 1
                    cpt.video_disable = 1
                    Exit Select
            End Select
        End If

        Dim tci As TagConfigItem
        ' Size, frame rate, video codec and video bitrate are read only when video is on.
        If cpt.video_disable = 0 Then

			' The chosen resolution text is either WIDTHxHEIGHT, so 1280x720 gives 1280 and 720,
			' or Custom, which takes the source crop size, or Smart-Fit, which sets both to 0 for
			' _itemConfigInfo_Changed to resolve. Any other text leaves the size unset; the aspect
			' is set to 1:1 whenever the choice is numeric.
			tci = pi.CusConfigList.Find(Function(item) item.name = "s")
            If IsNumber(tci.defaultValue) Then
                Dim ResolutionStr As String = tci.ListItems(Convert.ToInt32(tci.defaultValue)).StrValue

                cpt.aspect_height = 1
                cpt.aspect_width = 1

                If ResolutionStr.Contains("x") Then
                    Dim str() As String = ResolutionStr.Split("x"c)
                    cpt.Width = Convert.ToInt32(str(0))
                    cpt.Height = Convert.ToInt32(str(1))
                Else
                    If ResolutionStr = "Custom" Then
						Dim mii As MediaInfoDLL.MediaItem = Me.ItemConfigInfo.MediaItemInfo
                        cpt.Width = mii.CropW
                        mii = Me.ItemConfigInfo.MediaItemInfo
                        cpt.Height = mii.CropH
                    ElseIf ResolutionStr = "Smart-Fit" Then
                        cpt.Height = 0
                        cpt.Width = cpt.Height
                    End If
                End If
            End If

			' Rates are stored as frame_den over frame_num: 29.97 gives 30000/1001 and a plain
			' integer such as 25 gives 25/1. Matching uses Contains in this order, so the first
			' pattern found wins, and text containing 0.0 gets 24000/1001. Other non-integer text
			' makes Convert.ToInt32 throw, which the ConverterTypeId setter reports.
			tci = pi.CusConfigList.Find(Function(item) item.name = "r")
			If IsNumber(tci.defaultValue) Then
                Dim frameRate As String = tci.ListItems(Convert.ToInt32(tci.defaultValue)).StrValue
                ItemConfigInfo.FrameRateSected = frameRate.Trim()
                If frameRate.Trim().Contains("29.97") Then
					cpt.frame_den = 30000
                    cpt.frame_num = 1001
                ElseIf frameRate.Trim().Contains("23.97") Then
                    cpt.frame_den = 24000
                    cpt.frame_num = 1001
                ElseIf frameRate.Trim().Contains("14.98") Then
                    cpt.frame_den = 15000
                    cpt.frame_num = 1001
                ElseIf frameRate.Trim().Contains("0.0") Then
                    cpt.frame_den = 24000
                    cpt.frame_num = 1001
                ElseIf frameRate.Trim().Contains("59.94") Then
                    cpt.frame_den = 60000
                    cpt.frame_num = 1001
                Else
                    cpt.frame_den = Convert.ToInt32(frameRate.Trim())
                    cpt.frame_num = 1
                End If
            End If

			' The selected index is kept in VCode and the codec string from that list entry goes
			' into the options.
			tci = pi.CusConfigList.Find(Function(item) item.name = "vcodec")
			If IsNumber(tci.defaultValue) Then
                ItemConfigInfo.VCode = Convert.ToInt32(tci.defaultValue)
                cpt.vcodec = tci.ListItems(Convert.ToInt32(tci.defaultValue)).StrValue
            End If

			' The bitrate is used only when the chosen entry's text is all digits.
			tci = pi.CusConfigList.Find(Function(item) item.name = "b")
			If IsNumber(tci.defaultValue) Then
                Dim val As Integer = Convert.ToInt32(tci.defaultValue)
                If IsNumber(tci.ListItems(val).StrValue) Then
                    cpt.video_bitrate = Convert.ToInt32(tci.ListItems(val).StrValue)
                End If
            End If
        End If

		' Audio settings are read whatever the profile type, so they are also filled in when audio
		' is disabled.
		tci = pi.CusConfigList.Find(Function(item) item.name = "acodec")
		If IsNumber(tci.defaultValue) Then
            cpt.acodec = tci.ListItems(Convert.ToInt32(tci.defaultValue)).StrValue
        End If

		tci = pi.CusConfigList.Find(Function(item) item.name = "ab")
		If IsNumber(tci.defaultValue) Then
            Dim val As Integer = Convert.ToInt32(tci.defaultValue)
            If IsNumber(tci.ListItems(val).StrValue) Then
                cpt.audio_bitrate = Convert.ToInt32(tci.ListItems(val).StrValue)
            End If
        End If

		tci = pi.CusConfigList.Find(Function(item) item.name = "ac")
		If IsNumber(tci.defaultValue) Then
            Dim val As Integer = Convert.ToInt32(tci.defaultValue)
            If IsNumber(tci.ListItems(val).StrValue) Then
                cpt.audio_channels = Convert.ToInt32(tci.ListItems(val).StrValue)
            End If
        End If
		tci = pi.CusConfigList.Find(Function(item) item.name = "ar")
		If IsNumber(tci.defaultValue) Then
            Dim val As Integer = Convert.ToInt32(tci.defaultValue)
            If IsNumber(tci.ListItems(val).StrValue) Then
                cpt.audio_sample_rate = Convert.ToInt32(tci.ListItems(val).StrValue)
            End If
        End If
        ' Sample size is always 16 bits, and cbSize records the marshalled size of the option
        ' structure for the native side.
        cpt.audio_sample_bits = 16
        cpt.cbSize = Marshal.SizeOf(cpt)

        ItemConfigInfo.ConvertOptionInfo = cpt
        ' The profile icon is stored so SetConvertTypeSelectBtnImage can redraw the button,
        ' including later when the row gets a parent.
        _convertTypeImage = ConverterManager.ConvertProFile.GetThumbnails(pi.IconName)
        SetConvertTypeSelectBtnImage()
		Me.Invalidate()
	End Sub

	''' <summary>
	''' Fills the audio stream menu from a map of stream key to name. Audio that is already disabled
	''' forces the selection to -1, the mute entry, which is offered only for video files, so an
	''' audio file with audio disabled shows no entry checked. Nothing is added for Nothing or an
	''' empty map, and entries already present are not cleared.
	''' </summary>
	Public Sub SetAudioStreamArr(ByVal streams As Dictionary(Of Integer, String), ByVal selectedIndex As Integer)
		If streams IsNot Nothing AndAlso streams.Count > 0 Then
			If Me.ItemConfigInfo.MediaItemInfo.AudioDisable = 1 Then
				selectedIndex = -1
			End If
			If VideoPlay.IsVideo(Me.ItemConfigInfo.MediaItemInfo.FileName) Then
				AddToolStripMenuItem("mute", selectedIndex, -1)
			End If
			For Each i As Integer In streams.Keys
				AddToolStripMenuItem(streams(i), selectedIndex, i)
			Next
		End If
	End Sub


	''' <summary>
	''' For a merged row with spans, returns the sum of each span's end minus start, so spans 0 to
	''' 10000 and 20000 to 25000 give 15000. Otherwise returns the media item's end position minus
	''' its start position, in the same units that VideoPlay.FormatTime is given.
	''' </summary>
	Public Function GetTotalTime() As Long
		If MediaTimespans IsNot Nothing AndAlso MediaTimespans.Count > 0 AndAlso IsMerge Then
			Dim totalTime As Long = 0
			For i As Integer = 0 To MediaTimespans.Count - 1
				totalTime += MediaTimespans(i).EndTime - MediaTimespans(i).StartTime
			Next
			Return totalTime
		End If
        Return _itemConfigInfo.MediaItemInfo.MediaEndPos - _itemConfigInfo.MediaItemInfo.MediaStartPos
    End Function

    ''' <summary>
    ''' Encodes the text as UTF-8, converts those bytes as if they were in the system default code
    ''' page into UTF-8 again, then decodes them; ASCII text comes back unchanged.
    ''' </summary>
    Private Function GetUTF8Char(ByVal ResourceString As String) As String
        Dim asciiEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("UTF-8")
        Dim encodingBytes As Byte() = asciiEncoding.GetBytes(ResourceString)
        Dim destinationBytes As Byte() = System.Text.Encoding.Convert(System.Text.Encoding.Default, asciiEncoding, encodingBytes)
        Return (asciiEncoding.GetString(destinationBytes))
    End Function

    ''' <summary>
    ''' True only for a non-empty string made up entirely of the ASCII digits 0 to 9, so 12 passes
    ''' while -1, 1.5 and a string with spaces fail; Nothing and empty return False.
    ''' </summary>
    Private Function IsNumber(ByVal str As String) As Boolean
        Dim bResult As Boolean = False
        If Not String.IsNullOrEmpty(str) Then
            bResult = True
            For Each c As Char In str
                If c < "0"c OrElse c > "9"c Then
                    Return False
                End If
            Next
        End If
        Return bResult
    End Function

	''' <summary>
	''' Reads StartupPath\skins\&lt;skin&gt;\TaskViewItemLayout.xml. Under the root Rect, each Item
	''' element sets the row and MainImage height and _backSideWidth, and each of its children gives
	''' a control's Left, Top, Width and Height by Id. Controls moved into MainImage by
	''' SetControlParent get coordinates relative to MainImage.
	''' </summary>
	Public Sub LoadControlRectangle()
		Dim xmlPath As String = Application.StartupPath & "\skins\" & AppInfo.SysSetInfo.SysUserSetInfo.Options.SkinStr & "\" + "TaskViewItemLayout.xml"
		Dim doc As New XmlDocument()
		doc.Load(xmlPath)
		Dim xnlChils As XmlNodeList = doc.SelectSingleNode("Rect").ChildNodes
		For i As Integer = 0 To xnlChils.Count - 1
			Dim xe As XmlElement = CType(xnlChils.Item(i), XmlElement)
			If xe.LocalName = "Item" Then
				MainImage.Height = Convert.ToInt32(xe.GetAttribute("Height").ToString())
				Me.Height = MainImage.Height
				_backSideWidth = Convert.ToInt32(xe.GetAttribute("_backSideWidth").ToString())
				Dim ctrls As XmlNodeList = xnlChils.Item(i).ChildNodes
				For j As Integer = 0 To ctrls.Count - 1
					Dim rectID As String = ctrls(j).Attributes("Id").Value
					Dim stateRectangle As New Rectangle(Convert.ToInt32(ctrls(j).Attributes("Left").Value), Convert.ToInt32(ctrls(j).Attributes("Top").Value), Convert.ToInt32(ctrls(j).Attributes("Width").Value), Convert.ToInt32(ctrls(j).Attributes("Height").Value))
					Dim ctrl As Control = Nothing
					Select Case rectID
						Case "Pic_Thumbnail"
							ctrl = Pic_Thumbnail
							Exit Select
						Case "Pic_OutName"
							ctrl = Pic_OutName
							Exit Select
						Case "LabOutName"
							ctrl = LabOutName
							Exit Select
						Case "Pic_FileTime"
							ctrl = Pic_FileTime
							Exit Select
						Case "LabFileTime"
							ctrl = LabFileTime
							Exit Select
						Case "Pic_ViewSize"
							ctrl = Pic_ViewSize
							Exit Select
						Case "LabViewSize"
							ctrl = LabViewSize
							Exit Select
						Case "Btn_ConvertType"
							ctrl = Btn_ConvertType
							Exit Select
						Case "Btn_Stop"
							ctrl = Btn_Stop
							Exit Select
						Case "Btn_MoveUp"
							ctrl = Btn_MoveUp
							Exit Select
						Case "Btn_MoveDown"
							ctrl = Btn_MoveDown
							Exit Select
						Case "Btn_Delete"
							ctrl = Btn_Delete
							Exit Select
						Case "ProgressBarConvert"
							ctrl = ProgressBarConvert
							Exit Select
						Case "MainImage"
							ctrl = MainImage
							Exit Select
						Case "LabSubTitle"
							ctrl = LabSubTitle
							Exit Select
						Case "Pic_SubTitle"
							ctrl = Pic_SubTitle
							Exit Select
						Case "LabAudioInfo"
							ctrl = LabAudioInfo
							Exit Select
						Case "AudioInfoPic"
							ctrl = Pic_AudioInfo
							Exit Select
						Case "Txt_OutName"
							ctrl = Txt_OutName
							Exit Select
						Case "Pic_ConvertState"
							ctrl = Pic_ConvertState
							Exit Select
						Case "Btn_AudioStream"
							ctrl = Btn_AudioStream
							Exit Select
						Case "Pic_AudioStream"
							ctrl = Pic_AudioStream
							Exit Select
						Case "pan_operation"
							ctrl = pan_operation
							Exit Select
						Case "labProgress"
							ctrl = labProgress
							Exit Select
						Case "Btn_MediaData"
							ctrl = Btn_MediaData
							Exit Select
					End Select
					If ctrl IsNot Nothing Then
						ctrl.Size = New Size(stateRectangle.Width, stateRectangle.Height)
						ctrl.Location = New Point(stateRectangle.X, stateRectangle.Y)
						' The operation panel is pinned to the row's right edge whatever Left the
						' XML gives, and TaskViewItem_SizeChanged repeats this on every resize.
						If ctrl Is pan_operation Then
							Dim t As Integer = pan_operation.Left
							pan_operation.Left = Me.Width - pan_operation.Width
						End If
					End If
				Next
			End If
		Next
	End Sub

	''' <summary>
	''' Low-level mouse hook callback installed by SetHook while the name box is open. A left or
	''' right press outside the box's screen rectangle hides the box, and NameText_VisibleChanged
	''' then commits the name and removes the hook, so _hMouseHook is 0 and this call returns 0
	''' without calling the next hook. Exceptions are logged and 0 is returned.
	''' </summary>
	Public Function MouseHookProc(ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer
		Dim result As Integer
		Try
			Dim isButtonDown As Boolean = False
			If nCode >= 0 Then
				Select Case wParam
					Case WM_LBUTTONDOWN, WM_RBUTTONDOWN
						isButtonDown = True
				End Select
			End If
			If isButtonDown Then
				' lParam points to the hook's mouse structure, whose point is in screen
				' coordinates.
				Dim st As EncoderDLL.MouseLLHookStruct = CType(Marshal.PtrToStructure(lParam, GetType(EncoderDLL.MouseLLHookStruct)), EncoderDLL.MouseLLHookStruct)

				Dim p As New Point(st.pt.x, st.pt.y)
				' The box's Location is relative to MainImage but is converted with this row's
				' PointToScreen, which gives the exact rectangle while MainImage sits at the row's
				' origin.
				Dim tbRect As New Rectangle(PointToScreen(Txt_OutName.Location), Txt_OutName.Size)
				If Not tbRect.Contains(p) AndAlso Txt_OutName.Visible Then
					Txt_OutName.Visible = False
					Thread.Sleep(10)
				End If
			End If
			' A negative nCode or a removed hook returns 0 here; otherwise the event goes on to
			' the next hook in the chain.
			If _hMouseHook <= 0 OrElse nCode < 0 Then
                result = 0
            Else
                result = EncoderDLL.CallNextHookEx(_hMouseHook, nCode, wParam, lParam)
            End If
        Catch ex As System.Exception
            MessageManager.LogManager.WriteLineError("Failed to hook mouse, error:" & ex.Message & ".")
            result = 0
        End Try
		Return result
	End Function

    Private Sub Btn_MoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MoveDown.Click
        RaiseEvent MoveDownItem(Me, New EventArgs())
    End Sub

	Private Sub Btn_MoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MoveUp.Click
		RaiseEvent MoveUpItem(Me, New EventArgs())
	End Sub

	''' <summary>
	''' Checks the typed name for characters Windows forbids in file names. After a removal i steps
	''' back so the character that moved into position i is checked too, so a::b loses both colons.
	''' If any was found, the box goes back to the last committed VideoOutName, a warning is shown
	''' and the box reopens with all text selected; that reset text contains no such characters, so
	''' the handler does not loop.
	''' </summary>
	Private Sub Txt_OutName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_OutName.TextChanged
		Dim illegalChars() As Char = New Char() {"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c}
		Dim input As String = Txt_OutName.Text
		Dim flag As Boolean = True
		Dim i As Integer = 0
		Do While i <= input.Length - 1
			For Each ille As Char In illegalChars
				If input.Chars(i) = ille Then
					Dim str As String = input.Substring(i + 1)
					input = input.Remove(i) & str
					i -= 1
					flag = False
					Exit For
				End If
			Next
			i += 1
		Loop
		If Not flag Then
			Txt_OutName.Text = VideoOutName
			ShowMessage.MsgBox.Show("Information", "Illegal filename.", MsgBtn.OK, MsgPicBox.Warning, False)
			Txt_OutName.Visible = True
			Txt_OutName.Focus()
			Txt_OutName.SelectAll()
			' A hook is set again only when none is active, so a second hook is never laid over
			' the first.
			If _hMouseHook <= 0 Then
				SetHook()
			End If
		End If
    End Sub
	''' <summary>
	''' When the name box hides, non-blank text becomes VideoOutName; blank text keeps the old name.
	''' For a sub row in a group, the parent's span at this row's index is read, given the new
	''' OutName and written back. Finally always removes the hook, even if the commit throws.
	''' </summary>
	Private Sub NameText_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_OutName.VisibleChanged
		If Not Txt_OutName.Visible Then
			Try
				If TypeOf Me.Parent Is TaskView Then
					Dim validName As Boolean = True
					If validName AndAlso Not String.IsNullOrEmpty(Txt_OutName.Text.Trim()) Then
						VideoOutName = Txt_OutName.Text
						If GroupParentItem IsNot Nothing Then
							Dim i As Integer = GroupParentItem.GroupSubItems.IndexOf(Me)
							Dim vt As VideoTimespan = GroupParentItem._mediaTimespans(i)
							vt.OutName = _videoName
							GroupParentItem._mediaTimespans(i) = vt
						End If
					End If
				End If
				Me.Focus()
			Finally
				If _hMouseHook <> 0 Then
					EncoderDLL.UnhookWindowsHookEx(_hMouseHook)
					_hMouseHook = 0
				End If
			End Try
        End If
    End Sub
    ''' <summary>
    ''' Renaming is only possible before a conversion is set up. The row first gets its own
    ''' button-down message, as presses on other children do, then the box opens with the current
    ''' full name selected and the mouse hook is set.
    ''' </summary>
    Private Sub OutNameLab_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LabOutName.MouseDown
        If Me.ConvertState = ConvertStates.DEFAULT Then
            EncoderDLL.SendMessage(Me.Handle, WM_LBUTTONDOWN, 1, IntPtr.Zero)
            Txt_OutName.Text = VideoOutName
            Txt_OutName.Visible = True
            Txt_OutName.Focus()
            Txt_OutName.SelectAll()
            SetHook()
        End If
    End Sub
    ''' <summary>
    ''' Fallback close for when no hook could be set: Enter moves focus to MainImage, which makes
    ''' the box raise Leave.
    ''' </summary>
    Private Sub OutNameText_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            MainImage.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Hides the box on focus loss only when no hook is active; with a hook, clicks outside close
    ''' it instead.
    ''' </summary>
    Private Sub OutNameText_Leave(ByVal sender As Object, ByVal e As EventArgs)
		If Txt_OutName.Visible AndAlso Me._hMouseHook <= 0 Then
			Txt_OutName.Visible = False
		End If
    End Sub
    ''' <summary>
    ''' Updates the row for its new state, using oldState where the same state is handled
    ''' differently depending on where the row came from.
    ''' </summary>
    Private Sub TaskViewItem_ConvertStateChanged(ByVal sender As Object, ByVal oldState As ConvertStates)
        Select Case Me.ConvertState
            ' Back to the editable view: information controls return, progress is hidden, the stop
            ' button returns to its unset state, polling stops and the background is redrawn,
            ' since the operation panel depends on whether a conversion is running.
            Case ConvertStates.FORBIDDEN
				If Me.IsCanModidyMetaInfo Then
					Btn_MediaData.Visible = True
				End If
                Pic_FileTime.Visible = True
				Pic_ViewSize.Visible = Not (Me._itemConfigInfo.ConvertOptionInfo.video_disable = 1)
                LabViewSize.Visible = Pic_ViewSize.Visible
                LabFileTime.Visible = True
                Btn_ConvertType.Visible = True
                Btn_AudioStream.Visible = True
                Pic_AudioStream.Visible = Btn_AudioStream.Visible
                Btn_Stop.Visible = False
                Btn_Stop.BtnState = False
                ProgressBarConvert.Visible = False
                labProgress.Visible = False
                Pic_ConvertState.Visible = False
				If timerConverter IsNot Nothing Then
					timerConverter.[Stop]()
				End If
				ReplaceBackImage()
				Exit Select

			' Queued: coming from any state but CONVERTING, the information controls and hover
			' buttons are hidden and the stop button and bar are shown. The bar is reset to 0 in
			' every case.
			Case ConvertStates.ALLOWCONVERT
                If oldState <> ConvertStates.CONVERTING Then
                    Btn_ConvertType.Visible = False
                    LabSubTitle.Visible = Btn_ConvertType.Visible
                    LabViewSize.Visible = LabSubTitle.Visible
                    LabFileTime.Visible = LabViewSize.Visible
                    Pic_SubTitle.Visible = LabFileTime.Visible
                    Pic_ViewSize.Visible = Pic_SubTitle.Visible
                    Pic_FileTime.Visible = Pic_ViewSize.Visible
                    Btn_AudioStream.Visible = Pic_FileTime.Visible
                    Pic_AudioStream.Visible = Btn_AudioStream.Visible
                    Btn_Stop.Visible = True
                    Btn_MediaData.Visible = False
                    ProgressBarConvert.Visible = True
                    DisplayStatusChange(False)
                    ReplaceBackImage()
                End If
                ProgressBarConvert.Value = 0
                labProgress.Visible = False
                Exit Select
            ' The bar maximum comes from ConverterManager. Any earlier timer is stopped and
            ' disposed, and a new one polls every 1200 ms; a System.Timers.Timer fires on a
            ' thread-pool thread, which is why setProgress marshals to the UI thread.
            Case ConvertStates.CONVERTING
                Btn_MediaData.Visible = False
                labProgress.Text = "0%"
				labProgress.Visible = True
				ProgressBarConvert.MaxValue = ConverterManager.GetConvertProgressMax()
				If timerConverter IsNot Nothing Then
					timerConverter.[Stop]()
					timerConverter.Dispose()
				End If
				timerConverter = New System.Timers.Timer()
                AddHandler timerConverter.Elapsed, AddressOf timerConverter_Elapsed
                timerConverter.Interval = 1200
                timerConverter.Start()
                Exit Select
            ' Only a stop from CONVERTING resets FunctionIdens and stops polling; a stop from
            ' another state only hides the percentage.
            Case ConvertStates.STOPED
                If oldState = ConvertStates.CONVERTING Then
                    ConverterManager.FunctionIdens = 0
                    If timerConverter IsNot Nothing Then
                        timerConverter.Stop()
                    End If
                End If
                labProgress.Visible = False
                Exit Select
            ' Without metadata the row finishes at once. Otherwise the bar is held one step short
            ' of full and ConverterManager.EditMediaMetaInfo runs on a new thread with this row as
            ' its argument.
            Case ConvertStates.SUCCESS
                If Not Me.ItemConfigInfo.IsLoadMetaInfo Then
                    Me.ConvertSuccessed()
                    Exit Sub
                End If

                Me.ProgressBarConvert.Value = ProgressBarConvert.MaxValue - 1
				Dim th As New Thread(AddressOf ConverterManager.EditMediaMetaInfo)
				th.Start(Me)
                Exit Select
			' Failure hides the stop button and the percentage and shows the parent's failure
			' image if it has one; the bar keeps its last value.
			Case ConvertStates.FAILED
				Btn_Stop.Visible = False
                Dim parentView As TaskView = TryCast(Me.Parent, TaskView)
                If parentView IsNot Nothing AndAlso parentView.ListItemsConvertStateFailedImage IsNot Nothing Then
                    Pic_ConvertState.Image = parentView.ListItemsConvertStateFailedImage
                    Pic_ConvertState.Visible = True
                End If
				labProgress.Visible = False
				Exit Select
		End Select
	End Sub
    ''' <summary>
    ''' Makes the labels, icons, buttons, progress bar, name box and operation panel children of
    ''' MainImage so their transparent backgrounds show its painted background. It then brings the
    ''' name box, progress bar, percentage and metadata button to the front, and wires mouse
    ''' handlers over the new tree, which is why RegistMouseDownEvent is called last.
    ''' </summary>
    Private Sub SetControlParent()
        Pic_AudioStream.BackColor = Color.Transparent

		Pic_OutName.Parent = MainImage
		LabOutName.Parent = MainImage
		Pic_FileTime.Parent = MainImage
		LabFileTime.Parent = MainImage
		Pic_ViewSize.Parent = MainImage
		LabViewSize.Parent = MainImage
		LabAudioInfo.Parent = MainImage
		Pic_AudioInfo.Parent = MainImage
		LabAudioInfo.Parent = MainImage
		LabSubTitle.Parent = MainImage
		labProgress.Parent = MainImage
		Pic_SubTitle.Parent = MainImage
		Pic_Thumbnail.Parent = MainImage
		Pic_AudioStream.Parent = MainImage
		Pic_AudioStream.BackColor = Color.Transparent
		Btn_AudioStream.Parent = MainImage
		Btn_AudioStream.BackColor = Color.Transparent

		Btn_MediaData.Parent = MainImage

		Btn_ConvertType.Visible = True
		Btn_ConvertType.BackColor = Color.Transparent
		ProgressBarConvert.Parent = MainImage
		Txt_OutName.Parent = MainImage
		Txt_OutName.BringToFront()
        MainImage.Width = Me.Width
		pan_operation.Parent = MainImage
		ProgressBarConvert.BringToFront()
		labProgress.BringToFront()
		Btn_MediaData.BringToFront()
        RegistMouseDownEvent(Me)
    End Sub
	Private Sub TaskViewItem_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        MainImage.ImeMode = ImeMode.Inherit
    End Sub
	''' <summary>
	''' When placed in a TaskView, the row takes its skin images and text colour from the view. Each
	''' button gets four images, one per mouse state, and the stop button gets a second set, the B
	''' images, for its toggled state. The default video or audio thumbnail is used only when no
	''' thumbnail has been loaded yet.
	''' </summary>
	Private Sub TaskViewItem_ParentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ParentChanged
		Dim view As TaskView = TryCast(Me.Parent, TaskView)
		If view IsNot Nothing Then
			_toolTip.SetToolTip(Pic_Thumbnail, VideoOutName)
			Me.BackgroundImage = view.BackgroundImage
			MainImage.BackColor = Color.Transparent
			LabViewSize.ForeColor = view.ForeColor
			LabFileTime.ForeColor = LabViewSize.ForeColor
			LabOutName.ForeColor = LabFileTime.ForeColor

			labProgress.ForeColor = LabOutName.ForeColor
			Pic_AudioStream.Image = view.ListItemsAudioStreamImage
			Pic_OutName.Image = view.ListItemsOutNameImage
			Pic_FileTime.Image = view.ListItemsFileTimeImage
			Pic_ViewSize.Image = view.ListItemsViewSizeImage
			Pic_AudioInfo.Image = view.ListItemsAudioInfoImage
			Pic_SubTitle.Image = view.ListItemsSubTitleImage
			ProgressBarConvert.ProgressBackImage = view.ListItemsProgressBackImage
			ProgressBarConvert.ForeImage = view.ListItemsProgressForeImage

			Btn_AudioStream.MouNormal = view.ListItemsAudioStreamBtnImage.Normal
			Btn_AudioStream.MouMouseOn = view.ListItemsAudioStreamBtnImage.MouseOn
			Btn_AudioStream.MouMouseDown = view.ListItemsAudioStreamBtnImage.MouseDown
			Btn_AudioStream.MouDisabled = view.ListItemsAudioStreamBtnImage.Disabled
			Btn_AudioStream.ShowCaption = True

			Btn_MoveDown.MouNormal = view.ListItemsMoveDownBtnImage.Normal
			Btn_MoveDown.MouMouseOn = view.ListItemsMoveDownBtnImage.MouseOn
			Btn_MoveDown.MouMouseDown = view.ListItemsMoveDownBtnImage.MouseDown
			Btn_MoveDown.MouDisabled = view.ListItemsMoveDownBtnImage.Disabled
			Btn_MoveDown.ShowCaption = False

			Btn_MoveUp.MouNormal = view.ListItemsMoveUpBtnImage.Normal
			Btn_MoveUp.MouMouseOn = view.ListItemsMoveUpBtnImage.MouseOn
			Btn_MoveUp.MouMouseDown = view.ListItemsMoveUpBtnImage.MouseDown
			Btn_MoveUp.MouDisabled = view.ListItemsMoveUpBtnImage.Disabled
			Btn_MoveUp.ShowCaption = False

			Btn_Delete.MouNormal = view.ListItemsDeleteBtnImage.Normal
			Btn_Delete.MouMouseOn = view.ListItemsDeleteBtnImage.MouseOn
			Btn_Delete.MouMouseDown = view.ListItemsDeleteBtnImage.MouseDown
			Btn_Delete.MouDisabled = view.ListItemsDeleteBtnImage.Disabled
			Btn_Delete.ShowCaption = False

			Btn_MediaData.MouNormal = view.ListItemsMediaDataBtnImage.Normal
			Btn_MediaData.MouMouseOn = view.ListItemsMediaDataBtnImage.MouseOn
			Btn_MediaData.MouMouseDown = view.ListItemsMediaDataBtnImage.MouseDown
			Btn_MediaData.MouDisabled = view.ListItemsMediaDataBtnImage.Disabled
			Btn_MediaData.ShowCaption = False

			Btn_Stop.MouNormal = view.ListItemsStopBtnImage.Normal
			Btn_Stop.MouMouseOn = view.ListItemsStopBtnImage.MouseOn
			Btn_Stop.MouMouseDown = view.ListItemsStopBtnImage.MouseDown
			Btn_Stop.MouDisabled = view.ListItemsStopBtnImage.Disabled
			'and BUTTON B
			Btn_Stop.MouNormalB = view.ListItemsStopBtnImageB.Normal
			Btn_Stop.MouMouseOnB = view.ListItemsStopBtnImageB.MouseOn
			Btn_Stop.MouMouseDownB = view.ListItemsStopBtnImageB.MouseDown
			Btn_Stop.MouDisabledB = view.ListItemsStopBtnImageB.Disabled

			Btn_Stop.ShowCaption = False
			If Pic_Thumbnail.Image Is Nothing Then
				' The default thumbnails are shared members of TaskView, chosen by whether
				' VideoPlay treats the file as video.
				Pic_Thumbnail.Image = If(VideoPlay.IsVideo(Me.ItemConfigInfo.MediaItemInfo.FileName), TaskView.ListItemsThumbnailVideo, TaskView.ListItemsThumbnailAudio)
			End If
			' The profile button is redrawn now because its hover and pressed overlays come from
			' the parent view.
			SetConvertTypeSelectBtnImage()
			Dim deleteBtnPosDis As Integer = Btn_Delete.Left - Btn_ConvertType.Left
			AddHandler Btn_Delete.LocationChanged, Sub(sender1 As Object, e1 As EventArgs)
			                                           If Btn_ConvertType.Left = Btn_Delete.Left - deleteBtnPosDis Then
			                                           End If
			                                       End Sub
		End If
	End Sub

	''' <summary>
	''' Row height stays locked to MainImage's height from the layout XML, and each resize redraws
	''' the background at the new width and pins the operation panel to the right edge again.
	''' </summary>
	Private Sub TaskViewItem_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        Me.Height = MainImage.Height
        ReplaceBackImage()
		pan_operation.Left = Me.Width - pan_operation.Width
	End Sub
	''' <summary>
	''' Walks the child tree. Apart from the listed interactive controls, whose children are not
	''' visited, a press anywhere sends WM_LBUTTONDOWN to this row's own handle. Every control
	''' counts into IsMouseEntered, and each leave is applied 50 ms later by a one-shot timer, so
	''' moving from child A to child B goes 1, 2 on B's enter, then 1 when A's leave lands, and the
	''' hover buttons never blink off between children.
	''' </summary>
	Private Sub RegistMouseDownEvent(ByVal con As Control)
		For Each ctrlTemp As Control In con.Controls
			If ctrlTemp.Name <> "LabOutName" AndAlso ctrlTemp.Name <> "Btn_Stop" AndAlso ctrlTemp.Name <> "Btn_ConvertType" AndAlso ctrlTemp.Name <> "Btn_MoveDown" AndAlso ctrlTemp.Name <> "Btn_MoveUp" AndAlso ctrlTemp.Name <> "Btn_Delete" AndAlso ctrlTemp.Name <> "Btn_AudioStream" AndAlso ctrlTemp.Name <> "Btn_MediaData" Then
				AddHandler ctrlTemp.MouseDown, Sub(sender As Object, e As MouseEventArgs) EncoderDLL.SendMessage(Me.Handle, WM_LBUTTONDOWN, 1, IntPtr.Zero)
				If ctrlTemp.Controls.Count > 0 Then
					RegistMouseDownEvent(ctrlTemp)
				End If
			End If
			AddHandler ctrlTemp.MouseEnter, Sub(sender As Object, e As EventArgs) IsMouseEntered += 1
			AddHandler ctrlTemp.MouseLeave, Sub(senderTemp As Object, eTemp As EventArgs)
			                                    Dim leaveTimer As New System.Windows.Forms.Timer()
			                                    AddHandler leaveTimer.Tick, Sub(tickSender As Object, tickArgs As EventArgs)
			                                                                    If leaveTimer IsNot Nothing Then
			                                                                        leaveTimer.[Stop]()
			                                                                        leaveTimer.Dispose()
			                                                                    End If
			                                                                    IsMouseEntered -= 1
			                                                                End Sub
			                                    leaveTimer.Interval = 50
			                                    leaveTimer.Start()
			                                End Sub
		Next
	End Sub

	''' <summary>
	''' Builds the profile button's three images at the button's size with the profile icon centred.
	''' Hover and pressed also get the parent's overlay images when both exist, and pressed shifts
	''' the icon one pixel right and down: a 32 by 32 icon on a 40 by 40 button sits at 4,4 and at
	''' 5,5 when pressed. Nothing changes when no icon has been set.
	''' </summary>
	Private Sub SetConvertTypeSelectBtnImage()
		If _convertTypeImage IsNot Nothing Then
			Dim normalIcon As New Bitmap(Btn_ConvertType.Width, Btn_ConvertType.Height)
			Dim normalG As Graphics = Graphics.FromImage(normalIcon)
			normalG.DrawImage(_convertTypeImage, (normalIcon.Width - _convertTypeImage.Width) \ 2, (normalIcon.Height - _convertTypeImage.Height) \ 2)
			Btn_ConvertType.MouNormal = normalIcon
			Dim mouseOnIcon As New Bitmap(Btn_ConvertType.Width, Btn_ConvertType.Height)
			Dim mouseOnGraphic As Graphics = Graphics.FromImage(mouseOnIcon)
			Dim mouseDownIcon As New Bitmap(Btn_ConvertType.Width, Btn_ConvertType.Height)
			Dim mouseDownGraphic As Graphics = Graphics.FromImage(mouseDownIcon)
			Dim view As TaskView = TryCast(Me.Parent, TaskView)
			If view IsNot Nothing AndAlso view.ListItemsConvertTypeMouseDownImage IsNot Nothing AndAlso view.ListItemsConvertTypeMouseOnImage IsNot Nothing Then
				mouseOnGraphic.DrawImage(view.ListItemsConvertTypeMouseOnImage, 0, 0)
				mouseDownGraphic.DrawImage(view.ListItemsConvertTypeMouseDownImage, 0, 0)
			End If
			mouseOnGraphic.DrawImage(_convertTypeImage, (mouseOnIcon.Width - _convertTypeImage.Width) \ 2, (mouseOnIcon.Height - _convertTypeImage.Height) \ 2)
			mouseDownGraphic.DrawImage(_convertTypeImage, (mouseDownIcon.Width - _convertTypeImage.Width) \ 2 + 1, (mouseDownIcon.Height - _convertTypeImage.Height) \ 2 + 1)
			Btn_ConvertType.MouMouseOn = mouseOnIcon
			Btn_ConvertType.MouMouseDown = mouseDownIcon
			normalG.Dispose()
			mouseOnGraphic.Dispose()
			mouseDownGraphic.Dispose()
		End If
	End Sub
	''' <summary>
	''' Installs a system-wide low-level mouse hook (thread 0, no module handle) that calls
	''' MouseHookProc. If the returned handle is zero or less, the Enter key and Leave handlers are
	''' attached so the name box can still be closed.
	''' </summary>
	Private Sub SetHook()
		_mouseHookProcedure = New EncoderDLL.HookProc(AddressOf MouseHookProc)
		_hMouseHook = EncoderDLL.SetWindowsHookEx(WH_MOUSE_LL, _mouseHookProcedure, IntPtr.Zero, 0)

		If _hMouseHook <= 0 Then
			AddHandler Txt_OutName.KeyDown, AddressOf OutNameText_KeyDown
			AddHandler Txt_OutName.Leave, AddressOf OutNameText_Leave
		End If

	End Sub

	Private Sub Btn_MediaData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MediaData.Click
		RaiseEvent MateButtonClick(Me, New EventArgs())
	End Sub
	Private Sub SetMediaDataBtn_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MediaData.LocationChanged
	End Sub
	Private Sub SetMediaDataBtn_ParentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MediaData.ParentChanged
	End Sub
	''' <summary>
	''' The metadata button is held at 19 by 17 pixels whatever size the layout XML gives it.
	''' </summary>
	Private Sub SetMediaDataBtn_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MediaData.SizeChanged
		Btn_MediaData.Size = New Size(19, 17)
	End Sub
    ''' <summary>
    ''' Callable from any thread: calls from the polling timer are queued to the UI thread with
    ''' BeginInvoke. The value is clamped to one below the maximum so the bar only reaches full in
    ''' ConvertSuccessed; with a maximum of 1000, 1000 becomes 999 and shows 99%, and 450 of 1000
    ''' shows 45%. A sum of 0 throws on the division.
    ''' </summary>
    Private Sub setProgress(ByVal nowValue As Long, ByVal sum As Long)
        If Me.InvokeRequired Then
            Dim d As New Action(Of Long, Long)(AddressOf setProgress)
            Me.BeginInvoke(d, New Object() {nowValue, sum})
        Else
            If nowValue >= ProgressBarConvert.MaxValue Then
                nowValue = ProgressBarConvert.MaxValue - 1
            End If
            labProgress.Text = [String].Format("{0}%", (nowValue * 100) \ sum)
            ProgressBarConvert.Value = nowValue
        End If
    End Sub
	''' <summary>
	''' The stop button toggles. Its set state cancels the job (a running one is stopped, which
	''' aborts it); otherwise the job is queued again.
	''' </summary>
	Private Sub Btn_Stop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Stop.Click
		If Btn_Stop.BtnState Then
			Me.ConvertState = If(Me.ConvertState = ConvertStates.CONVERTING, ConvertStates.STOPED, ConvertStates.FORBIDDEN)
		Else
			Me.ConvertState = ConvertStates.ALLOWCONVERT
		End If
    End Sub
	''' <summary>
	''' Runs on a thread-pool thread every 1200 ms while converting and reads both current and
	''' maximum progress from ConverterManager.
	''' </summary>
	Private Sub timerConverter_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
		setProgress(ConverterManager.GetConvertProgress(), ConverterManager.GetConvertProgressMax())
	End Sub
	''' <summary>
	''' When an entry becomes checked, a stream key selects that audio stream and enables audio. Key
	''' -1, mute, disables audio for a video file, but for any other file the check is undone and
	''' nothing changes. The other entries are then unchecked, which runs this handler again with
	''' Checked False and returns at once, and the button shows the chosen name.
	''' </summary>
	Private Sub tsmiTemp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
		Dim tsmi As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
		If tsmi IsNot Nothing AndAlso tsmi.Checked Then
			Dim index As Integer = CInt(Fix(tsmi.Tag))
			Dim misTemp As MediaInfoDLL.MediaItem = Me.ItemConfigInfo.MediaItemInfo
			If index <> -1 Then
				misTemp.AudioDisable = 0
				misTemp.AudioStreamIndex = index
			ElseIf VideoPlay.IsVideo(Me.ItemConfigInfo.MediaItemInfo.FileName) Then
				misTemp.AudioDisable = 1
			Else
				tsmi.Checked = False
				Return
			End If
			Me.ItemConfigInfo.MediaItemInfo = misTemp
			For Each itemTemp As ToolStripMenuItem In cmsAudioStreamSelect.Items
				If itemTemp IsNot sender Then
					itemTemp.Checked = False
				End If
			Next
			Btn_AudioStream.Caption = tsmi.Text
		End If
    End Sub
    ''' <summary>
    ''' A click only ever checks an entry, so clicking the current choice keeps it selected.
    ''' </summary>
    Private Sub tsmiTemp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsmi As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        If tsmi IsNot Nothing AndAlso Not tsmi.Checked Then
            tsmi.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Options are rebuilt only when the id changes, so setting the starting value 0 does nothing.
    ''' A failure in GetOptionsById is shown in a message box, and the new id stays stored.
    ''' </summary>
    Public Property ConverterTypeId() As Integer
		Get
			Return _converterTypeId
		End Get
        Set(ByVal value As Integer)
            If value <> _converterTypeId Then
                _converterTypeId = value
                Try
                    GetOptionsById(_converterTypeId)
                Catch ex As System.Exception
                    MessageBox.Show("Failed to obtain information." & ControlChars.Lf & ex.Message)
                End Try
            End If
        End Set
    End Property
    ''' <summary>
    ''' Every state change passes through here; the event is raised only when the value differs and
    ''' carries the previous state.
    ''' </summary>
    Public Property ConvertState() As ConvertStates
		Get
			Return _convertState
		End Get
        Set(ByVal value As ConvertStates)
            If value <> _convertState Then
				Dim oldState As ConvertStates = _convertState
                _convertState = value
				RaiseEvent ConvertStateChanged(Me, oldState)
            End If
        End Set
    End Property
    Public Property GroupParentItem() As TaskViewItem
        Get
            Return _groupParentItem
        End Get
        Set(ByVal value As TaskViewItem)
            _groupParentItem = value
        End Set
    End Property

    Public Property GroupSubItems() As List(Of TaskViewItem)
		Get
			Return _groupSubItems
		End Get
		Set(ByVal value As List(Of TaskViewItem))
			_groupSubItems = value
		End Set
	End Property

	Public Property IsCanModidyMetaInfo() As Boolean
		Get
			Return isCanModidyMetaInfo_
		End Get
		Set(ByVal value As Boolean)
			isCanModidyMetaInfo_ = value
		End Set
	End Property

	''' <summary>
	''' Also sets the row's visibility, which the first and last visible row scan in
	''' DisplayStatusChange depends on.
	''' </summary>
	Public Property IsMerge() As Boolean
		Get
			Return _isMerge
		End Get
		Set(ByVal value As Boolean)
			_isMerge = value
			Me.Visible = value
		End Set
	End Property

	''' <summary>
	''' The move and delete buttons follow the hover count only while the row is in the DEFAULT
	''' state.
	''' </summary>
	Public Property IsMouseEntered() As Integer
		Get
			Return _isMouseEntered
		End Get
		Set(ByVal value As Integer)
			_isMouseEntered = value
			Dim isMouseOn As Boolean = _isMouseEntered > 0

			If Me.ConvertState = ConvertStates.DEFAULT Then
				DisplayStatusChange(isMouseOn)
			End If
		End Set
	End Property

	Public Property IsShowMetaBtn() As Boolean
		Get
			Return isShowMetaBtn_
		End Get
		Set(ByVal value As Boolean)
			isShowMetaBtn_ = value
		End Set
	End Property
    Public Property ItemConfigInfo() As ItemConfigInfo
        Get
            Return _itemConfigInfo
        End Get
        Set(ByVal value As ItemConfigInfo)
            _itemConfigInfo = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a new list refreshes the duration and size labels; changing the list in place does
    ''' not.
    ''' </summary>
    Friend Property MediaTimespans() As List(Of VideoTimespan)
		Get
			Return _mediaTimespans
		End Get
		Set(ByVal value As List(Of VideoTimespan))
			_mediaTimespans = value
			_itemConfigInfo_Changed(Me, New EventArgs())
		End Set
	End Property
	''' <summary>
	''' Selecting tells the parent view this row was clicked, with left-button event data, and both
	''' selecting and deselecting redraw the background from the matching half of the skin image.
	''' Without a parent only the flag changes.
	''' </summary>
	Public Property Selected() As Boolean
		Get
			Return _selected
		End Get
		Set(ByVal value As Boolean)
			If value <> _selected Then
				_selected = value
				Dim view As TaskView = TryCast(Me.Parent, TaskView)
				If view IsNot Nothing Then
					If value Then
						view.listItem_Click(Me, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
					End If
					ReplaceBackImage()
				End If
			End If
		End Set
    End Property
    Public Property SplitByNumber() As Integer
		Get
            Return privateSplitByNumber
        End Get
        Set(ByVal value As Integer)
            privateSplitByNumber = value
        End Set
    End Property
    Public Property SplitByTime() As Integer
		Get
            Return privateSplitByTime
        End Get
        Set(ByVal value As Integer)
            privateSplitByTime = value
        End Set
    End Property
    ''' <summary>
    ''' Loads the file when it exists, scales it to the thumbnail box with GetThumbnailImage,
    ''' disposes the image it replaces and releases the file bitmap. A missing file leaves the
    ''' current image, and a load error is shown to the user.
    ''' </summary>
    Public Property ThumbnailImagePath() As String
        Get
            Return _thumbnailImagePath
        End Get
        Set(ByVal value As String)
            _thumbnailImagePath = value
            Dim bmp As Bitmap = Nothing
			Try
				If File.Exists(ThumbnailImagePath) Then
					bmp = New Bitmap(ThumbnailImagePath)
                End If
            Catch ex As System.Exception
                MessageBox.Show("Failed to create image." & ControlChars.Lf & ex.Message)
            End Try
            If bmp IsNot Nothing Then
                Dim myCallb As New System.Drawing.Image.GetThumbnailImageAbort(Function() False)
                Dim myThumbnail As Image
                myThumbnail = bmp.GetThumbnailImage(Pic_Thumbnail.Width, Pic_Thumbnail.Height, myCallb, IntPtr.Zero)

                If Pic_Thumbnail.Image IsNot Nothing Then
                    Pic_Thumbnail.Image.Dispose()
                End If
                Pic_Thumbnail.Image = myThumbnail
                bmp.Dispose()
            End If
        End Set
    End Property
	Public Property VideoOutFileNameEX() As String
		Get
            Return privateVideoOutFileNameEX
        End Get
        Set(ByVal value As String)
            privateVideoOutFileNameEX = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the full name and shows it in the label, removing one character from the end until
    ''' the label's width is at most the name box width minus 20; the stored name keeps its full
    ''' text.
    ''' </summary>
    Public Property VideoOutName() As String
        Get
            Return _videoName
        End Get
        Set(ByVal value As String)
            _videoName = value
			LabOutName.Text = _videoName
			While LabOutName.Width > (Txt_OutName.Width - 20)
				LabOutName.Text = LabOutName.Text.Substring(0, LabOutName.Text.Length - 1)
			End While
        End Set
    End Property

End Class
