' Drives the video edit dialog: Load fills the sliders, the view-type and effect combo boxes and
' the thumbnail strip, and binds the player's progress bar and state events. Almost every handler
' takes the MediaItem at ImgPList.SelectedIndex from _itemOptions, with source details read from
' _items at the same index, so the two lists must stay parallel. Each handler changes the item, or
' a local copy of its WatermarkInfo that it assigns back, and then calls SaveConfigTemp; reset
' handlers also call SetEditData to refresh the controls. Watermark edits set isWater to True only
' for the duration of SaveConfigTemp. Playback goes through VideoPlay.VideoPlayer and EncoderDLL,
' and changing the selection stops playback and then starts it again.
Imports System
Imports System.Threading.Thread
Imports WELVALIX.Controls
Imports System.Reflection
Imports MediaInfoDLL
Imports System.Drawing.Imaging
Imports WELVALIX.CallMethod
Imports System.IO

Partial Public Class FrmEditVideo
    Inherits CustControls.FormBase


    '1表示图片，2表示文字

#Region "公共变量"

#Region "播放器音量变量"
    ''' <summary>
    ''' Shows the volume value label only while the timer runs, and starts or stops
    ''' _timerVolumeValue to match.
    ''' </summary>
    Private WriteOnly Property TimerRun() As Boolean
        Set(ByVal value As Boolean)
            ' Assigning the current value again returns early, so a running timer is not
            ' restarted.
            If _timerRun = value Then Exit Property
            _timerRun = value
            LabVolumeValue.Visible = _timerRun

            If _timerRun Then

                _timerVolumeValue.Start()
            Else
                _timerVolumeValue.Stop()

            End If
        End Set
    End Property

#End Region

#End Region

#Region "----水印--------"

    ''' <summary>
    ''' Each parameter packs two 16-bit values, with the high half giving X or W and the low half
    ''' giving Y or H. For example, wParam = &amp;H00640032 gives x = 100 and y = 50.
    ''' </summary>
    Private Sub SetWatermarkInfoByDll(ByVal wParam As Integer, ByVal lParam As Integer)
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim water_x As Integer = wParam >> 16
        Dim water_y As Integer = wParam And &HFFFF
        Dim water_w As Integer = lParam >> 16
        Dim water_h As Integer = lParam And &HFFFF
        Dim w As WatermarkInfo = item.WaterMarkInfo
        w.water_X = water_x
        w.water_Y = water_y
        w.water_W = water_w
        w.water_H = water_h
        ' The edited copy is assigned back so that the item holds the new rectangle before it is
        ' saved.
        item.WaterMarkInfo = w
        SaveConfigTemp(item)
    End Sub
#End Region

#Region "tabPage显示，淡入淡出实现"
    ''' <summary>
    ''' Each tick adds 0.5 opacity, so a form starting at 0 is opaque after two ticks, and the timer
    ''' then disables itself through sender.
    ''' </summary>
    Private Sub Timer_Start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Start.Tick
        Me.Opacity += 0.5
        If Me.Opacity >= 1 Then
            CType(sender, System.Windows.Forms.Timer).Enabled = False
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Converts the minimum size in panel pixels into video pixels, using integer division that
    ''' truncates. For example, 1080 * 20 \ 270 = 80. A panel height of 0 raises
    ''' DivideByZeroException.
    ''' </summary>
    Private Function cropMinHeight(ByVal VideoHeight As Integer) As Integer

        Return VideoHeight * _minWidthHeight \ Pan_Original.Height
    End Function

    Private Function cropMinWidth(ByVal VideoWidth As Integer) As Integer
        Return VideoWidth * _minWidthHeight \ Pan_Original.Width
    End Function
    ''' <summary>
    ''' Resets the crop to the whole source frame, taking its size from _items rather than
    ''' _itemOptions. It saves and refreshes the controls first, then pushes the same rectangle to
    ''' the player so the preview matches.
    ''' </summary>
    Private Sub Btn_CropReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CropReset.Click
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)

        item.CropX = 0
        item.CropY = 0
        item.CropW = _items(ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.Info.m_Width
        item.CropH = _items(ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.Info.m_Height
        item.ViewType = ViewTypes.Original

        SaveConfigTemp(item)
        SetEditData()

        VideoPlay.VideoPlayer.SetCrop(item.CropX, item.CropY, item.CropW, item.CropH)
    End Sub
    Private Sub FrmEditVideo_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        VideoPlay.Display()
    End Sub


    ''' <summary>
    ''' Setup order matters: play_Bar becomes the player's progress control before the ValueChanged
    ''' handler is attached to it.
    ''' </summary>
    Private Sub FrmEditVideo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Txt_Water.ImeMode = ImeMode.[On]

        LabTitle.Text = "Edit "

        VideoPlay.Display()

        VideoPlay.VideoPlayer.PlayProgress = play_Bar
        AddHandler VideoPlay.VideoPlayer.PlayStateChanged, AddressOf VideoPlayer_PlayStateChanged
        AddHandler VideoPlay.VideoPlayer.PlayProgress.ValueChanged, AddressOf PlayProgress_ValueChanged


        ' The Tag strings repeat MediaItem member names, including the Satruation spelling used on
        ' the item.
        Track_EffectBright.Tag = "Brightness"
        Track_EffectContrast.Tag = "Contrast"
        Track_EffectSaturation.Tag = "Satruation"

        Track_EffectBright.MaxValue = 400
        Track_EffectContrast.MaxValue = 400
        Track_EffectSaturation.MaxValue = 400

        Track_Volume.Tag = "Volume"
        Track_Volume.MaxValue = 300
        Track_Volume.Value = 100

        Track_VolumeFadeIn.Tag = "FadeIn_length"
        Track_VolumeFadeIn.MaxValue = 1000
        Track_VolumeFadeIn.Value = 0

        Track_VolumeFadeOut.Tag = "FadeOut_length"
        Track_VolumeFadeOut.MaxValue = 1000
        Track_VolumeFadeOut.Value = 0

        Track_TranFadeIn.Tag = "Video_FadeIn_len"
        Track_TranFadeIn.MaxValue = 1000
        Track_TranFadeIn.Value = 0

        Track_TranFadeOut.Tag = "Video_FadeOut_len"
        Track_TranFadeOut.MaxValue = 1000
        Track_TranFadeOut.Value = 0

        Track_Transparency.MaxValue = MaxTransparency
        Track_Transparency.Value = 128

        Track_EffectDepth.MaxValue = 400
        Track_EffectDepth.Value = DefaultDepthValue * 10

        Cmb_ViewTypes.Tag = "ViewType"
        ' The public static fields of an enum are its members. Each one becomes a combo item whose
        ' value is the member's integer. In the shown text, "__" becomes ":" and the remaining
        ' underscores are removed, so a member named A__B_C displays as "A:BC".
        Dim enumFields As FieldInfo() = GetType(ViewTypes).GetFields(BindingFlags.[Public] Or BindingFlags.[Static])
        Dim WELVALIXItems As WELVALIX.Controls.WELVALIXComboboxItem() = New WELVALIX.Controls.WELVALIXComboboxItem(enumFields.Length - 1) {}
        For i As Integer = 0 To enumFields.Length - 1
            WELVALIXItems(i) = New WELVALIX.Controls.WELVALIXComboboxItem() With { _
                .Value = Convert.ToInt32(enumFields(i).GetValue(Nothing)), _
                .Text = enumFields(i).Name.Replace("__", ":").Replace("_", "") _
            }
        Next
        Cmb_ViewTypes.DisplayMember = "Text"
        Cmb_ViewTypes.ValueMember = "Value"
        Cmb_ViewTypes.DataSource = WELVALIXItems
        ' The initial selection comes from _items(0). This read is outside the Try below, so at
        ' least one item must exist.
        Cmb_ViewTypes.SelectedValue = Fix(_items(0).ItemConfigInfo.MediaItemInfo.ViewType)


        Cmb_Effect.Tag = "EffectID"
        Dim enumFields1 As FieldInfo() = GetType(Effects).GetFields(BindingFlags.[Public] Or BindingFlags.[Static])
        Dim WELVALIXItems1 As WELVALIX.Controls.WELVALIXComboboxItem() = New WELVALIX.Controls.WELVALIXComboboxItem(enumFields1.Length - 1) {}

        For i As Integer = 0 To enumFields1.Length - 1
            WELVALIXItems1(i) = New WELVALIX.Controls.WELVALIXComboboxItem() With { _
                .Value = Convert.ToInt32(enumFields1(i).GetValue(Nothing)), _
                .Text = enumFields1(i).Name.Replace("_", " ") _
            }
        Next
        Cmb_Effect.DataSource = WELVALIXItems1
        Cmb_Effect.DisplayMember = "Text"
        Cmb_Effect.ValueMember = "Value"
        Cmb_Effect.SelectedValue = Fix(_items(0).ItemConfigInfo.MediaItemInfo.EffectID)

        ' This check runs before the fallback list is filled, so ShowImage is switched on only
        ' when images were already supplied.
        If IMG_Glasses.ImageList.Count > 0 Then
            Cmb_Effect_3d.ShowImage = True

        End If

        Cmb_Effect_3d.Tag = "EffectID_3d"
        Dim enumFields3d As FieldInfo() = GetType(Effects_3D).GetFields(BindingFlags.[Public] Or BindingFlags.[Static])
        Dim WELVALIXItems3d As WELVALIX.Controls.WELVALIXComboboxItem() = New WELVALIX.Controls.WELVALIXComboboxItem(enumFields3d.Length - 1) {}
        ' The four fallback images are added in the same order as the Effects_3D members, because
        ' an image is matched to a member by position.
        If IMG_Glasses.ImageList Is Nothing OrElse IMG_Glasses.ImageList.Count <= 0 Then
            IMG_Glasses.ImageList = New List(Of Image)
            IMG_Glasses.ImageList.Add(Cmb_Effect_3d.None)
            IMG_Glasses.ImageList.Add(Cmb_Effect_3d.Redblue)
            IMG_Glasses.ImageList.Add(Cmb_Effect_3d.Greenred)
            IMG_Glasses.ImageList.Add(Cmb_Effect_3d.Yellowblue)
        End If
        For i As Integer = 0 To enumFields3d.Length - 1
            Dim itemi As WELVALIX.Controls.WELVALIXComboboxItem = New WELVALIX.Controls.WELVALIXComboboxItem() With { _
                    .Value = Convert.ToInt32(enumFields3d(i).GetValue(Nothing)), _
                    .Text = enumFields3d(i).Name.Replace("_", " ") _
                }
            ' The first member never gets an image. Any later member gets the image at the same
            ' position only if the list is long enough and the entry is not Nothing.
            If i <> 0 AndAlso i < IMG_Glasses.ImageList.Count AndAlso Not IMG_Glasses.ImageList(i) Is Nothing Then
                itemi.Image = IMG_Glasses.ImageList(i)
            End If
            WELVALIXItems3d(i) = itemi
        Next
        Cmb_Effect_3d.DataSource = WELVALIXItems3d
        Cmb_Effect_3d.DisplayMember = "Text"
        Cmb_Effect_3d.ValueMember = "Value"
        Cmb_Effect_3d.SelectedValue = Fix(_items(0).ItemConfigInfo.MediaItemInfo.EffectID_3d)

        ' Uses the stored thumbnail when its file exists; otherwise it uses a generic video or
        ' audio icon. When several items are flagged Selected, the last one wins, and if none is
        ' flagged the first is selected. Any exception is caught with no action.
        Try
            For i As Integer = 0 To _items.Count - 1
                Dim imgPath As String = _items(i).ThumbnailImagePath
                If File.Exists(imgPath) Then
                    ImgPList.AddImage(imgPath)
                Else
                    Dim imgIcon As Image = If(VideoPlay.IsVideo(_items(i).ItemConfigInfo.MediaItemInfo.FileName), TaskView.ListItemsThumbnailVideo, TaskView.ListItemsThumbnailAudio)
                    ImgPList.AddImage(imgIcon)
                End If
                If _items(i).Selected Then
                    ImgPList.SelectedIndex = i
                End If


            Next
            If ImgPList.SelectedIndex = -1 AndAlso _items.Count > 0 Then ImgPList.SelectedIndex = 0


        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' One handler serves all three radio buttons and tells them apart by Name. _itemWaterSelect
    ''' records 0, 1 or 2 per item. Choosing image or text falls back to type NONE until an image
    ''' path or non-empty text exists.
    ''' </summary>
    Private Sub rb_None_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rb_TextType.Click, rb_ImageType.Click, rb_None.Click
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim water As WatermarkInfo = item.WaterMarkInfo
        Dim rb As WELVALIXRadioButton = TryCast(sender, WELVALIXRadioButton)
        If rb IsNot Nothing Then
            Dim waterType As Water_Type = Water_Type.WATERMARK_TYPE_NONE
            If rb.Name = "rb_None" Then
                _itemWaterSelect(ImgPList.SelectedIndex) = 0
                Btn_WaterFont.Enabled = False
                ' The chained assignments leave the text box and the image button in the same
                ' disabled state as the font button.
                Txt_Water.Enabled = Btn_WaterFont.Enabled
                Btn_ImageWater.Enabled = Txt_Water.Enabled
                Track_Transparency.Enabled = False
                waterType = Water_Type.WATERMARK_TYPE_NONE
            ElseIf rb.Name = "rb_ImageType" Then
                _itemWaterSelect(ImgPList.SelectedIndex) = 1

                If water.imagePath Is Nothing Then
                    waterType = Water_Type.WATERMARK_TYPE_NONE
                Else
                    waterType = Water_Type.WATERMARK_TYPE_IMAGE
                End If

                Track_Transparency.Enabled = True
                Btn_ImageWater.Enabled = Track_Transparency.Enabled
                Btn_WaterFont.Enabled = False
                Txt_Water.Enabled = Btn_WaterFont.Enabled
            ElseIf rb.Name = "rb_TextType" Then
                _itemWaterSelect(ImgPList.SelectedIndex) = 2

                If Txt_Water.Text = String.Empty Then
                    waterType = Water_Type.WATERMARK_TYPE_NONE
                Else
                    waterType = Water_Type.WATERMARK_TYPE_TEXT
                End If
                Btn_ImageWater.Enabled = False
                Track_Transparency.Enabled = True
                Btn_WaterFont.Enabled = Track_Transparency.Enabled
                Txt_Water.Enabled = Btn_WaterFont.Enabled
            End If
            water.watermartType = waterType
            ' Marking the change as an image change, rather than an area change, goes with
            ' switching the watermark content type.
            water.m_changed_flag = WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_IMAGE
            item.WaterMarkInfo = water
            isWater = True
            SaveConfigTemp(item)
            isWater = False
        End If
    End Sub


    ''' <summary>
    ''' Seeds the font dialog from the stored text info, with the colour rebuilt from its ARGB
    ''' integer.
    ''' </summary>
    Private Sub Btn_WaterFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_WaterFont.Click
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim water As WatermarkInfo = item.WaterMarkInfo
        Dim info As MediaInfoDLL.TextInfo = water.fontInfo
        Dim fdlg As New FontDialog()
        fdlg.ShowColor = True

        fdlg.Font = New Font(info.fontName, info.fontSize, CType(info.fontStyle, System.Drawing.FontStyle))
        fdlg.Color = Color.FromArgb(Fix(info.fontColor))
        Dim result As DialogResult = DialogResult.Cancel
        Try
            result = fdlg.ShowDialog()
        Catch err As Exception
            ' Instead of showing a MessageBox here, it may be suitable
            ' to propagate the exception code back to the caller.
            MessageBox.Show(err.Message)
            ' A failure to show the dialog leaves the watermark unchanged.
            Return
        End Try

#Region ""
        If DialogResult.OK = result Then
            info.fontName = fdlg.Font.Name
            ' Fractional point sizes are truncated; for example, 10.5 is stored as 10.
            info.fontSize = CInt(Fix(fdlg.Font.Size))
            ' The style is converted between the two FontStyle enums by numeric value.
            info.fontStyle = CType(fdlg.Font.Style, MediaInfoDLL.FontStyle)
            info.fontColor = fdlg.Color.ToArgb()

            ' Confirming a font always switches the watermark to text, whichever radio button is
            ' selected.
            water.watermartType = Water_Type.WATERMARK_TYPE_TEXT

            water.fontInfo = info
            water.m_changed_flag = WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_IMAGE
            item.WaterMarkInfo = water
            isWater = True
            SaveConfigTemp(item)
            isWater = False
        End If
#End Region


    End Sub
#Region "-------播放器播放状态改变 --"

    ''' <summary>
    ''' Reacts to player state changes. The pausing state needs nothing, because Btn_Pause_Click
    ''' already swaps the buttons. A stopped state is routed through the play button's click
    ''' handler.
    ''' </summary>
    Private Sub VideoPlayer_PlayStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Select Case VideoPlay.VideoPlayer.PlayState
            Case VideoPlay.PlayerState.Default
                Me.Btn_Play.ButtonState = False
                Me.Btn_Play.Enabled = True
                Me.Btn_Stop.Enabled = False
                Me.LabPlayerTime.Text = "00:00:00/00:00:00"
                Exit Select

            Case VideoPlay.PlayerState.IsPausing
                Exit Select
            Case VideoPlay.PlayerState.IsPlaying
                Me.Btn_Stop.Enabled = True
                Pan_Original.Visible = True
                Pan_Output.Visible = True
                If ImgPList.SelectedIndex >= 0 AndAlso ImgPList.SelectedIndex < _itemOptions.Count Then
                    Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
                    ' When VideoDisable is 0, the item has video, so the panels stay and the audio
                    ' picture is hidden. Otherwise the picture covers both panels.
                    If item.VideoDisable = 0 Then
                        pic_playaudio.Visible = False
                        Exit Select
                    End If
                    pic_playaudio.Location = Pan_Original.Location
                    ' The picture starts at Pan_Original's left edge and stretches to Pan_Output's
                    ' right edge. For example, with Pan_Original.Left = 10, Pan_Output.Left = 300
                    ' and Pan_Output.Width = 280, the width is 580 - 10 = 570.
                    pic_playaudio.Width = Pan_Output.Width + Pan_Output.Left - pic_playaudio.Left
                    pic_playaudio.Height = Pan_Original.Height
                    pic_playaudio.Visible = True
                    Pan_Output.Visible = False
                    Pan_Original.Visible = Pan_Output.Visible
                End If
                Exit Select
            Case VideoPlay.PlayerState.IsStoped
                Me.Btn_Stop.Enabled = False
                Me.Btn_Play_Click(Me.Btn_Play, New EventArgs())
                Exit Select
            Case Else
                Exit Select
        End Select


    End Sub
#End Region

#Region "---执行过渡变化-----"

    ''' <summary>
    ''' Clears both the sliders and their labels before the item, then saves through
    ''' SaveTransitionTemp rather than SaveConfigTemp.
    ''' </summary>
    Private Sub btn_TranReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TranReset.Click
        Track_TranFadeIn.Value = 0
        Track_TranFadeOut.Value = 0
        Me.LabTranShowFadeIn.Text = "0s"
        Me.LabTranShowFadeOut.Text = "0s"
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        item.Video_FadeIn_len = 0
        item.Video_FadeOut_len = 0
        SaveTransitionTemp(item)
        SetEditData()
    End Sub
#End Region

#Region "---执行特效变化-----"


    ''' <summary>
    ''' Resets the rotation, flips, colour adjustments and 2D effect. Effect depth and the 3D effect
    ''' are left untouched.
    ''' </summary>
    Private Sub Btn_EffectReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_EffectReset.Click
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)

        item.RotateFlip_X = 0
        item.RotateFlip_Y = 0
        item.RotateAngle = RotateAngles.ROTATE_ANGLE_0
        item.Brightness = 0
        item.Satruation = 0
        item.Contrast = 0
        item.EffectID = Effects.No_Effect

        SaveConfigTemp(item)
        SetEditData()


    End Sub
#End Region

    ''' <summary>
    ''' Picking a file switches the watermark to image, whichever radio button is selected, and
    ''' stores the chosen path as it is.
    ''' </summary>
    Private Sub Btn_ImageWater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ImageWater.Click
        Dim fdlg As New OpenFileDialog()
        fdlg.Filter = "Image Files|*.bmp;*.ico;*.jpeg;*.jpg;*.png;*.tif;*.tiff"
        If DialogResult.OK = fdlg.ShowDialog() Then
            Dim path As String = fdlg.FileName

            Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
            Dim water As WatermarkInfo = item.WaterMarkInfo
            water.watermartType = Water_Type.WATERMARK_TYPE_IMAGE
            water.imagePath = path
            water.m_changed_flag = WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_IMAGE
            item.WaterMarkInfo = water

            isWater = True
            SaveConfigTemp(item)
            isWater = False
        End If
    End Sub

#Region "--转换到身体选项-----"
    ''' <summary>
    ''' Makes the tab exclusive: it brings the panel forward and leaves only the given button
    ''' selected. Clicking an already selected tab does nothing.
    ''' </summary>
    Private Sub SetTab(ByVal pan As Panel, ByVal btn As WELVALIXImageButton)
        If Not btn.Selected Then
            pan.BringToFront()
            Btn_TabEffect.Selected = False
            Btn_TabCrop.Selected = False
            Btn_Tab3DEffect.Selected = False
            Btn_TabAudioEffect.Selected = False
            Btn_TabWatermark.Selected = False
            Btn_TabTransition.Selected = False
            btn.Selected = True
        End If

    End Sub
#End Region

#Region "---播放器播放选择的文件---"
    ''' <summary>
    ''' Ignores out-of-range indexes, such as -1 when nothing is selected. The panels are hidden
    ''' here and shown again by the IsPlaying branch of VideoPlayer_PlayStateChanged.
    ''' </summary>
    Private Sub ImgPList_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)

        If ImgPList.SelectedIndex < _itemOptions.Count AndAlso ImgPList.SelectedIndex >= 0 Then
            Me.Pan_Original.Visible = False
            Me.Pan_Output.Visible = False

            ' Stopping first resets the progress bar and player state before the new item starts.
            Btn_Stop_Click(Me.Btn_Stop, EventArgs.Empty)

            Btn_Play.ButtonState = True
            Btn_Play_Click(Me.Btn_Play, EventArgs.Empty)
            SetEditData()


            Dim title As String = LabTitle.Text
            Dim index As Integer = title.IndexOf(": ")
            ' The first time, the title "Edit " has no ": " and is kept whole, which gives "Edit :
            ' clip.mp4". Later calls keep the text before ": " and replace only the file name.
            If index = -1 Then
                index = title.Length
            End If

            Dim newTitle As String = title.Substring(0, index) + ": " + _items(ImgPList.SelectedIndex).VideoOutName

            Dim g As Graphics = CreateGraphics()


            Dim i As Integer = 0

            ' Drops one character at a time from the end until the text measures at most 130
            ' pixels. An empty string measures 0, so the loop ends. The ".." is appended after
            ' measuring.
            While (g.MeasureString(newTitle.Substring(0, newTitle.Length - i), LabTitle.Font).Width > 130)
                i += 1
            End While
            g.Dispose()
            Me.LabTitle.Text = newTitle.Substring(0, newTitle.Length - i) + If(i > 0, "..", "")
        End If


    End Sub

#End Region

#Region "--设置旋转------"
    ''' <param name="changeVertical">改变垂直翻转</param>
    ''' <param name="changeHorizontal">改变水平翻转</param>
    Private Sub setRotateForWatermark(ByVal rotateAngle As Integer, ByVal changeVertical As Boolean, ByVal changeHorizontal As Boolean)

        ' Adds the angle to the watermark's current rotation and toggles the requested flips
        ' between 0 and 1. The change is flagged as an area change instead of an image change.
        If ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim water As WatermarkInfo = item.WaterMarkInfo


        water.m_RotateAngle += rotateAngle
        ' Keeps the angle below 360; for example, 270 + 180 = 450 becomes 90. Mod keeps the sign,
        ' so a negative total stays negative.
        water.m_RotateAngle = water.m_RotateAngle Mod 360

        If changeVertical Then
            water.m_RotateFlip_Y = If(water.m_RotateFlip_Y = 0, 1, 0)
        End If
        If changeHorizontal Then
            water.m_RotateFlip_X = If(water.m_RotateFlip_X = 0, 1, 0)
        End If
        water.m_changed_flag = WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_AREA
        item.WaterMarkInfo = water
        isWater = True
        SaveConfigTemp(item)
        isWater = False

    End Sub
#End Region

#Region "-----执行音频变化----------"

    ''' <summary>
    ''' Restores the volume to 1 and both audio fades to 0, with the same index guard as the
    ''' watermark rotation.
    ''' </summary>
    Private Sub btn_audioReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_audioReset.Click

        If ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        item.Volume = 1
        item.FadeIn_length = 0
        item.FadeOut_length = 0

        SaveConfigTemp(item)
        SetEditData()

    End Sub
#End Region

#Region "--执行 3D 音效-------"

    Private Sub btn_effectReset3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_effectReset3D.Click
        Dim item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        ' Switches the 3D effect off and replaces its arguments with a fresh set whose arg1 is
        ' NoneValue.
        item.EffectID_3d = Effects_3D.Turn_off_3D_Effect
        Dim PEffectArgs As EffectsArgs = New EffectsArgs()
        PEffectArgs.arg1 = NoneValue
        item.PEffectArgs_3D = PEffectArgs
        SaveConfigTemp(item)
        SetEditData()
    End Sub
#End Region

    Private Sub Btn_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Exit.Click
        ' Setting DialogResult on a form shown with ShowDialog closes it, with Cancel as the
        ' result.
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub BtnMin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub FrmEditVideo_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        IsShow = True
    End Sub


#Region "控件进度条相关事件"

#Region "-----暂停播放----"

    Private Sub Btn_Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Pause.Click
        ' Acts only while playing, and records the paused state itself after calling the native
        ' pause.
        If VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying Then
            EncoderDLL.VideoPause()
            Btn_Play.Visible = True
            Btn_Play.Enabled = True

            Btn_Pause.Visible = False
            VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPausing
        End If

    End Sub
#End Region

#Region "-----停止播放---"

    ''' <summary>
    ''' Unlike pause, this runs in any state. It aborts playback, zeroes and disables the progress
    ''' bar, and returns the player to its default state.
    ''' </summary>
    Private Sub Btn_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Stop.Click
        EncoderDLL.AbortVideo()
        Btn_Play.Visible = True
        Btn_Play.Enabled = True

        Btn_Pause.Visible = False
        play_Bar.Value = 0
        play_Bar.MaxValue = 0
        play_Bar.Enabled = False
        VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.Default
    End Sub

#End Region

#End Region
End Class
