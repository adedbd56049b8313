' Hosts the video-edit form's layout, its handling of the player's window messages, and its
' per-clip edit handlers. Each edit handler reads the selected MediaItem from _itemOptions by
' ImgPList.SelectedIndex and changes one setting. It then hands the item to SaveConfigTemp or
' SaveTransitionTemp, which write it back to the same index and push it to VideoPlay.VideoPlayer
' only while playing or paused. _notNumValueChanged, when True, makes the crop handlers return
' early and stops the live push. Several handlers set isWater to True just for the save call and
' reset it to False after.
Imports MessageManager
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports WELVALIX.SkinsManager
Imports WELVALIX.Controls
Imports CustControls
Imports AVCHDConverter.MediaInfoDLL

Partial Public Class FrmEditVideo
    Inherits FormBase
#Region "Private memeber"
    Private _pMediaItemsArray As IntPtr = System.IntPtr.Zero
    Private _timerVolumeValue As New System.Windows.Forms.Timer
    Public IsShow As Boolean = False
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Controls must exist before the skin is applied and before SetControlParent moves them onto
    ''' the picture box and tab panels. The volume timer ticks every 100 ms once enabled.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SkinOption.ApplySkin(Me)
        SetControlParent()
        AddHandler ImgPList.SelectedChanged, AddressOf ImgPList_SelectedChanged
        AddHandler _timerVolumeValue.Tick, AddressOf timerVolumeValue_Tick
        _timerVolumeValue.Interval = 100
        TimerRun = False
        ' The numeric volume readout starts hidden.
        Me.LabVolumeValue.Visible = False
    End Sub

#End Region

#Region "override DefWndProc"
    ''' <summary>
    ''' Intercepts messages before default processing; every case still falls through to
    ''' MyBase.DefWndProc, so the normal handling of each message runs too.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As Message)

        Select Case m.Msg
            Case 5 '不显示时 画面不播放

                ' On message 5 with a WParam of 0, the form is made fully transparent and
                ' Timer_Start is enabled, instead of being shown.
                If m.WParam.ToInt32 = 0 Then  '如果设置窗体不显示    窗体透明度设置为0
                    Me.Opacity = 0
                    Me.Timer_Start.Enabled = True
                End If

            ' Crop and watermark notifications pass both message parameters on as plain integers.
            Case MSG_CROP_CHANGE
                SetCropInfoByDll(m.WParam.ToInt32, m.LParam.ToInt32)
            Case MSG_WATERMARK_CHANGE
                SetWatermarkInfoByDll(m.WParam.ToInt32, m.LParam.ToInt32)
            ' Message 1346 switches the controls to the playing state: it starts progress polling,
            ' shows Pause in place of Play, enables Stop, and loads the bar with the player's
            ' duration and current position.
            Case 1346
                play_Progress.Start()
                Btn_Pause.Enabled = True
                Btn_Pause.Visible = True
                Btn_Stop.Enabled = True
                Btn_Play.Visible = False
                play_Bar.Enabled = True
                play_Bar.MaxValue = VideoPlay.VideoPlayer.GetDuration
                play_Bar.Value = VideoPlay.VideoPlayer.GetCurrentTime
        End Select
        MyBase.DefWndProc(m)
    End Sub
#End Region

    ''' <summary>
    ''' Bounds are applied first. Before the window handle exists, UpdateBounds only records them
    ''' and the change-flag step is skipped.
    ''' </summary>
    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
        MyBase.SetBoundsCore(x, y, width, height, specified)
        If IsHandleCreated = False Then
            Me.UpdateBounds(x, y, width, height)
            Return
        End If
        ' The flags start from _minWidthHeight. LOCATION_CHANGED or SIZE_CHANGED is OR-ed in when
        ' the current location or size equals the values passed in.
        Dim m_changed As Integer = _minWidthHeight
        If Me.Location.X = x AndAlso Me.Location.Y = y Then
            m_changed = m_changed Or CInt(CropWatermarkChangeEnum.LOCATION_CHANGED)
        End If


        If Me.Width = width AndAlso Me.Height = height Then
            m_changed = m_changed Or CInt(CropWatermarkChangeEnum.SIZE_CHANGED)
        End If
    End Sub

#Region "Private function"

#Region "Set control's Parent"

#Region "Set Parent"
    ''' <summary>
    ''' Reparents the overlay controls onto pic_main and each tab's controls onto its own panel. In
    ''' WinForms a Transparent BackColor shows the parent's background, so these controls draw over
    ''' the picture rather than over the form.
    ''' </summary>
    Private Sub SetControlParent()
        ImgPList.Parent = Me.pic_main
        LabTitle.Parent = pic_main
        Btn_Exit.Parent = Me.pic_main
        BtnMin.Parent = pic_main
        Btn_Play.Parent = pic_main
        Btn_Pause.Parent = pic_main
        Btn_Stop.Parent = pic_main
        Btn_HorizontalVideo.Parent = Me.pic_main
        Btn_VerticalVideo.Parent = Me.pic_main
        LabPlayerTime.Parent = pic_main
        play_Bar.Parent = pic_main
        Btn_TabCrop.Parent = pic_main
        Btn_TabEffect.Parent = pic_main
        Btn_TabWatermark.Parent = pic_main
        Btn_TabAudioEffect.Parent = Me.pic_main
        Pan_TabEffect.Parent = Me.pic_main
        Pan_TabAudioEffect.Parent = Me.pic_main
        Pan_Tab3DEffect.Parent = Me.pic_main
        Pan_TabCrop.Parent = pic_main
        Pan_TabWatermark.Parent = Me.pic_main
        Btn_TabTransition.Parent = pic_main
        Pan_TabTransition.Parent = pic_main
        Btn_Ok.Parent = pic_main
        Btn_ClockwiseVideo.Parent = Me.pic_main
        Btn_AntiClockwiseVideo.Parent = Me.pic_main
        Pan_Output.Parent = Me.pic_main
        Pan_Original.Parent = Me.pic_main
        '裁切设置Parent
        LabLeft.Parent = Pan_TabCrop
        Num_Left.Parent = Pan_TabCrop
        LabTop.Parent = Pan_TabCrop
        Num_Top.Parent = Pan_TabCrop
        LabRight.Parent = Pan_TabCrop
        Num_Right.Parent = Pan_TabCrop
        LabBottom.Parent = Pan_TabCrop
        Num_Bottom.Parent = Pan_TabCrop
        LabZoom.Parent = Pan_TabCrop
        Cmb_ViewTypes.Parent = Pan_TabCrop
        Btn_CropReset.Parent = Pan_TabCrop
        '画面调节Parent
        LabBright.Parent = Pan_TabEffect
        LabContrast.Parent = Pan_TabEffect
        LabSaturation.Parent = Pan_TabEffect
        LabEffect.Parent = Pan_TabEffect
        Cmb_Effect.Parent = Pan_TabEffect
        Btn_EffectReset.Parent = Pan_TabEffect
        Track_EffectBright.Parent = Me.Pan_TabEffect
        Track_EffectContrast.Parent = Me.Pan_TabEffect
        Track_EffectSaturation.Parent = Me.Pan_TabEffect
        '影片音量Parent
        LabVolume.Parent = Me.Pan_TabAudioEffect
        LabVolumeValue.Parent = Me.Pan_TabAudioEffect
        btn_subVol.Parent = Me.Pan_TabAudioEffect
        Track_Volume.Parent = Me.Pan_TabAudioEffect
        btn_addVol.Parent = Me.Pan_TabAudioEffect
        LabVolumeFadeIn.Parent = Me.Pan_TabAudioEffect
        Track_VolumeFadeIn.Parent = Me.Pan_TabAudioEffect
        Pic_ShowFadeIn.Parent = Me.Pan_TabAudioEffect
        LabShowFadeIn.Parent = Me.Pan_TabAudioEffect
        Btn_SetFadeInUp.Parent = Me.Pan_TabAudioEffect
        Btn_SetFadeInDown.Parent = Me.Pan_TabAudioEffect
        LabVolumeFadeOut.Parent = Me.Pan_TabAudioEffect
        Track_VolumeFadeOut.Parent = Me.Pan_TabAudioEffect
        LabShowFadeOut.Parent = Me.Pan_TabAudioEffect
        Pic_ShowFadeOut.Parent = Me.Pan_TabAudioEffect
        Btn_SetFadeOutUp.Parent = Me.Pan_TabAudioEffect
        Btn_SetFadeOutDown.Parent = Me.Pan_TabAudioEffect
        btn_audioReset.Parent = Me.Pan_TabAudioEffect
        '特效设置Parent
        LabEffect_3d.Parent = Me.Pan_Tab3DEffect
        Cmb_Effect_3d.Parent = Me.Pan_Tab3DEffect
        LabDepth.Parent = Me.Pan_Tab3DEffect
        Track_EffectDepth.Parent = Me.Pan_Tab3DEffect
        Btn_effectReset3D.Parent = Me.Pan_Tab3DEffect
        '转场效果
        LabTranFadeIn.Parent = Me.Pan_TabTransition
        Track_TranFadeIn.Parent = Me.Pan_TabTransition
        Pic_TranShowFadeIn.Parent = Me.Pan_TabTransition
        LabTranShowFadeIn.Parent = Me.Pan_TabTransition
        Btn_TranSetFadeInUp.Parent = Me.Pan_TabTransition
        Btn_TranSetFadeInDown.Parent = Me.Pan_TabTransition
        LabTranFadeOut.Parent = Me.Pan_TabTransition
        Track_TranFadeOut.Parent = Me.Pan_TabTransition
        Pic_TranShowFadeOut.Parent = Me.Pan_TabTransition
        LabTranShowFadeOut.Parent = Me.Pan_TabTransition
        Btn_TranSetFadeOutUp.Parent = Me.Pan_TabTransition
        Btn_TranSetFadeOutDown.Parent = Me.Pan_TabTransition



        ' Transparency is set after reparenting so each control picks up its new parent's
        ' background.
        play_Bar.BackColor = Color.Transparent
        Track_EffectSaturation.BackColor = Color.Transparent
        Track_EffectDepth.BackColor = Color.Transparent
        Track_EffectContrast.BackColor = Color.Transparent
        Track_EffectBright.BackColor = Color.Transparent
        Track_Volume.BackColor = Color.Transparent
        Track_VolumeFadeIn.BackColor = Color.Transparent
        Track_VolumeFadeOut.BackColor = Color.Transparent
        Track_Transparency.BackColor = Color.Transparent
        Track_EffectSaturation.ForeColor = Color.Transparent
        Track_EffectDepth.ForeColor = Color.Transparent
        Track_EffectContrast.ForeColor = Color.Transparent
        Track_EffectBright.ForeColor = Color.Transparent
        Track_Volume.ForeColor = Color.Transparent
        Track_VolumeFadeIn.ForeColor = Color.Transparent
        Track_VolumeFadeOut.ForeColor = Color.Transparent
        Track_Transparency.ForeColor = Color.Transparent
        Track_TranFadeIn.BackColor = Color.Transparent
        Track_TranFadeOut.BackColor = Color.Transparent
        Track_TranFadeOut.ForeColor = Color.Transparent
        Track_TranFadeIn.ForeColor = Color.Transparent
        LabVolumeValue.BackColor = Color.Transparent
        LabPlayerTime.BackColor = Color.Transparent
        ImgPList.BackColor = Color.Transparent


    End Sub
#End Region
#End Region
#End Region

#Region "Event"
    ''' <summary>
    ''' Polls the player position into the bar. Once the position reaches the bar's maximum,
    ''' playback is reset to time 0, so the clip loops.
    ''' </summary>
    Private Sub play_Progress_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles play_Progress.Tick
        play_Bar.Value = EncoderDLL.GetCurrentTime
        If play_Bar.Value >= play_Bar.MaxValue Then
            EncoderDLL.SetCurrentTime(0)
        End If
    End Sub

#Region "裁切——垂直位置 值改变"
    ''' <summary>
    ''' Bottom crop. The maximum keeps top + bottom + cropMinHeight(height) within the frame height.
    ''' The remaining height becomes CropH; for example, height 1080, top 100 and bottom 80 give
    ''' 900. CropY is not changed here.
    ''' </summary>
    Private Sub Num_Bottom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_Bottom.ValueChanged
        If _notNumValueChanged = True Then Return
        Dim itemTemp As MediaItem = _itemOptions(ImgPList.SelectedIndex)



        Num_Bottom.Maximum = itemTemp.Info.m_Height - Num_Top.Value - cropMinHeight(itemTemp.Info.m_Height)

        '往右 往左 +  往上 +
        itemTemp.CropH = itemTemp.Info.m_Height - Convert.ToInt32(Num_Top.Value + Num_Bottom.Value)

        SaveConfigTemp(itemTemp)
        ' The crop goes straight to the player whatever its state, unlike the style push in
        ' SaveConfigTemp, which needs playing or paused.
        VideoPlay.VideoPlayer.SetCrop(itemTemp.CropX, itemTemp.CropY, itemTemp.CropW, itemTemp.CropH)

    End Sub
#End Region


    ''' <summary>
    ''' Each click moves the volume track by 10; btn_subVol moves it down by the same step.
    ''' </summary>
    Private Sub btn_addVol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_addVol.Click
        Track_Volume.Value += 10
    End Sub

    Private Sub btn_subVol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_subVol.Click
        Track_Volume.Value -= 10
    End Sub

    ''' <summary>
    ''' Watermark rotation buttons: anticlockwise passes 90, clockwise 270, horizontal flip (0,
    ''' False, True) and vertical flip (0, True, False).
    ''' </summary>
    Private Sub btn_AntiClockwiseWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AntiClockwiseWatermark.Click
        setRotateForWatermark(90, False, False)
    End Sub


    Private Sub btn_ClockwiseWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClockwiseWatermark.Click
        setRotateForWatermark(270, False, False)
    End Sub


    Private Sub btn_HorizontalWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_HorizontalWatermark.Click
        setRotateForWatermark(0, False, True)

    End Sub

    Private Sub btn_VerticalWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_VerticalWatermark.Click
        setRotateForWatermark(0, True, False)
    End Sub




    ''' <summary>
    ''' Changing the view type also sets the watermark's change flag to WATERMARK_FLAG_CHANGE_AREA,
    ''' so the player redoes the watermark area in the same save.
    ''' </summary>
    Private Sub ComboBoxConfig_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_ViewTypes.SelectedIndexChanged
        If (ImgPList.SelectedIndex >= 0 AndAlso ImgPList.SelectedIndex < _itemOptions.Count AndAlso Not Cmb_ViewTypes.SelectedValue Is Nothing) Then
            Dim itemtemp As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)

            itemtemp.ViewType = Cmb_ViewTypes.SelectedValue

            Dim waterInfo As WatermarkInfo = itemtemp.WaterMarkInfo
            waterInfo.m_changed_flag = WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_AREA
            itemtemp.WaterMarkInfo = waterInfo
            isWater = True
            SaveConfigTemp(itemtemp)
            isWater = False
        End If


    End Sub

    ''' <summary>
    ''' When a 3D effect is chosen and no depth is stored yet (arg1 = NoneValue), depth comes from
    ''' the slider as Fix(value/10) - 20, so 250 gives 5. When a depth is stored, the slider is set
    ''' back to (arg1 + 20) * 10, so 5 gives 250. arg6 keeps the effect id.
    ''' </summary>
    Private Sub EffectBox_3d_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_Effect_3d.SelectedValueChanged
        If (ImgPList.SelectedIndex >= 0 AndAlso ImgPList.SelectedIndex < _itemOptions.Count AndAlso Not Cmb_Effect_3d.SelectedValue Is Nothing) Then
            Dim _item As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)
            _item.EffectID_3d = Cmb_Effect_3d.SelectedValue
            If Not _item.EffectID_3d = Effects_3D.Turn_off_3D_Effect Then

                If _item.PEffectArgs_3D.arg1 = NoneValue Then
                    Dim eff As New EffectsArgs()
                    eff.arg1 = CInt(Fix(Track_EffectDepth.Value / 10)) - 20
                    _item.PEffectArgs_3D = eff
                Else
                    ' Setting the slider raises EffectDepth_Track_ValueChanged. That handler
                    ' recomputes arg1 from the same value, so the stored depth stays unchanged.
                    Track_EffectDepth.Value = (_item.PEffectArgs_3D.arg1 + 20) * 10
                End If

                Dim eff2 As EffectsArgs = _item.PEffectArgs_3D
                eff2.arg6 = Fix(_item.EffectID_3d)
                _item.PEffectArgs_3D = eff2
                Track_EffectDepth.Enabled = True

            Else
                ' Turning 3D off clears the depth to NoneValue and disables the slider.
                ' EffectDepth_Track_ValueChanged also ignores changes while arg1 is NoneValue.
                Dim eff As EffectsArgs = _item.PEffectArgs_3D
                eff.arg1 = NoneValue
                _item.PEffectArgs_3D = eff
                Track_EffectDepth.Enabled = False
            End If
            SaveConfigTemp(_item)

        End If

    End Sub

    ''' <summary>
    ''' Bound to Click as well as SelectedIndexChanged, so a click saves the current effect again
    ''' even when it is unchanged.
    ''' </summary>
    Private Sub EffectBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_Effect.Click, Cmb_Effect.SelectedIndexChanged
        If (ImgPList.SelectedIndex >= 0 AndAlso ImgPList.SelectedIndex < _itemOptions.Count AndAlso Not Cmb_Effect.SelectedValue Is Nothing) Then
            Dim _item As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)
            _item.EffectID = Cmb_Effect.SelectedValue
            SaveConfigTemp(_item)
        End If

    End Sub

    ''' <summary>
    ''' Depth is stored only while a 3D effect is active, which is when arg1 is not NoneValue. It
    ''' uses the same mapping as above: slider 300 gives 10.
    ''' </summary>
    Private Sub EffectDepth_Track_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Track_EffectDepth.ValueChanged
        If (ImgPList.SelectedIndex > -1 AndAlso ImgPList.SelectedIndex < _itemOptions.Count) Then

            Dim _item As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)
            If Not _item.PEffectArgs_3D.arg1 = NoneValue Then
                Dim itemTemp As MediaItem = _itemOptions(ImgPList.SelectedIndex)

                Dim eff As EffectsArgs = itemTemp.PEffectArgs_3D
                eff.arg1 = CInt(Fix(Track_EffectDepth.Value / 10)) - 20
                itemTemp.PEffectArgs_3D = eff
                SaveConfigTemp(itemTemp)
            End If
        End If

    End Sub



    Private Sub EffectValue_Track_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Track_EffectBright.ValueChanged, Track_EffectSaturation.ValueChanged, Track_EffectContrast.ValueChanged

        ' Errors are skipped statement by statement, so a bad selection index or an unexpected
        ' sender does not stop the handler.
        On Error Resume Next
        Dim _item As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim AttributeName As String = CType(CType(sender, Control).Tag, String)
        ' The sender's Tag chooses the field, so each track's Tag must match these strings
        ' exactly, including "Satruation". The slider is offset by 200: 250 stores 50 and 200
        ' stores 0.
        Select Case AttributeName
            Case "Brightness"
                _item.Brightness = Fix(CType(sender, PlayProgressBar).Value) - 200
            Case "Contrast"
                _item.Contrast = Fix(CType(sender, PlayProgressBar).Value) - 200
            Case "Satruation"
                _item.Satruation = Fix(CType(sender, PlayProgressBar).Value) - 200
        End Select

        isWater = True
        SaveConfigTemp(_item)
        isWater = False
    End Sub

    ''' <summary>
    ''' Each click toggles the vertical flip, so two clicks restore the original.
    ''' </summary>
    Private Sub VerticalVideoBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_VerticalVideo.Click
        Dim itemTemp As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)
        itemTemp.RotateFlip_Y = Not itemTemp.RotateFlip_Y
        isWater = True
        SaveConfigTemp(itemTemp)
        isWater = False
    End Sub

    Private Sub Btn_HorizontalVideo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_HorizontalVideo.Click
        Dim itemTemp As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)
        itemTemp.RotateFlip_X = Not itemTemp.RotateFlip_X
        isWater = True
        SaveConfigTemp(itemTemp)
        isWater = False
    End Sub

    Private Sub Btn_ClockwiseVideo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ClockwiseVideo.Click
        Dim itemTemp As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)
        ' Adding 270 and taking mod 360 turns the angle clockwise one step: 0 becomes 270, and 270
        ' becomes 180. The degree result is cast to RotateAngles.
        itemTemp.RotateAngle = CType(((itemTemp.RotateAngle + 90 * 3) Mod 360), RotateAngles)

        isWater = True
        SaveConfigTemp(itemTemp)
        isWater = False
    End Sub

    Private Sub Btn_AntiClockwiseVideo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_AntiClockwiseVideo.Click
        Dim itemTemp As MediaItem = _itemOptions.Item(ImgPList.SelectedIndex)
        ' Adding 90 turns the angle anticlockwise one step: 270 becomes 0.
        itemTemp.RotateAngle = CType(((itemTemp.RotateAngle + 90) Mod 360), RotateAngles)
        isWater = True
        SaveConfigTemp(itemTemp)
        isWater = False
    End Sub

#Region "裁切——水平位置 值改变"
    ''' <summary>
    ''' Left crop. CropX is the left margin, and CropW is the width minus both margins; for example,
    ''' 1920 - (100 + 20) = 1800. The maximum keeps left + right + cropMinWidth(width) within the
    ''' width.
    ''' </summary>
    Private Sub Num_Left_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_Left.ValueChanged
        If _notNumValueChanged = True Then Return

        Dim itemTemp As MediaItem = _itemOptions(ImgPList.SelectedIndex)

        Num_Left.Maximum = itemTemp.Info.m_Width - Num_Right.Value - cropMinWidth(itemTemp.Info.m_Width)
        itemTemp.CropX = Num_Left.Value
        '往右 往左 +  往上 +
        itemTemp.CropW = itemTemp.Info.m_Width - Convert.ToInt32(Num_Right.Value + Num_Left.Value)

        SaveConfigTemp(itemTemp)
        VideoPlay.VideoPlayer.SetCrop(itemTemp.CropX, itemTemp.CropY, itemTemp.CropW, itemTemp.CropH)

    End Sub
#End Region

    ''' <summary>
    ''' When a crop box is left empty, its text is refilled from its current Value so it never stays
    ''' blank.
    ''' </summary>
    Private Sub NumericUpDownEmpty(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_Bottom.Leave, Num_Top.Leave, Num_Right.Leave, Num_Left.Leave

        Dim numTemp As NumericUpDown = CType(sender, NumericUpDown)
        If numTemp.Text.Trim.Length = 0 Then
            numTemp.Text = numTemp.Value.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Shows "position/duration", both formatted by VideoPlay.FormatTime from the bar's values.
    ''' </summary>
    Private Sub PlayProgress_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        LabPlayerTime.Text = VideoPlay.FormatTime(play_Bar.Value) + "/" + VideoPlay.FormatTime(play_Bar.MaxValue)
    End Sub

#Region "裁切——水平位置 值改变"
    ''' <summary>
    ''' Right crop only shrinks CropW; CropX stays at the left margin.
    ''' </summary>
    Private Sub RightNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_Right.ValueChanged
        If _notNumValueChanged = True Then Return

        Dim itemTemp As MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Num_Right.Maximum = itemTemp.Info.m_Width - Num_Left.Value - cropMinWidth(itemTemp.Info.m_Width)
        '往右 往左 +  往上 +
        itemTemp.CropW = itemTemp.Info.m_Width - Convert.ToInt32(Num_Right.Value + Num_Left.Value)
        SaveConfigTemp(itemTemp)
        VideoPlay.VideoPlayer.SetCrop(itemTemp.CropX, itemTemp.CropY, itemTemp.CropW, itemTemp.CropH)
    End Sub
#End Region
#End Region

#Region "保存参数，到列表配置中"

#Region "保存 编辑参数 表"
    ''' <summary>
    ''' Writes the edited item back at the selected index. It pushes the new style to the player
    ''' only while playing or pausing and while _notNumValueChanged is False, using the current
    ''' isWater value and -1. It then repaints the form.
    ''' </summary>
    Private Sub SaveConfigTemp(ByVal mediaItemTemp As MediaItem)
        _itemOptions(ImgPList.SelectedIndex) = mediaItemTemp
        If Not _notNumValueChanged AndAlso (VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying OrElse VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPausing) Then
            VideoPlay.VideoPlayer.SetPlayStyle(_itemOptions(ImgPList.SelectedIndex), isWater, -1)
        End If

        Me.Invalidate()
    End Sub
#End Region
    ''' <summary>
    ''' Sets a property by name through reflection, so attributeName must be an existing public
    ''' property of the item. An out-of-range selection does nothing.
    ''' </summary>
    Private Sub SaveConfigTempStr(ByVal attributeName As String, ByVal attributeValue As Object)
        If ImgPList.SelectedIndex >= 0 AndAlso ImgPList.SelectedIndex < _itemOptions.Count Then
            Dim _item As Object = _itemOptions.Item(ImgPList.SelectedIndex)
            _item.GetType().GetProperty(attributeName).SetValue(_item, attributeValue, Nothing)
            SaveConfigTemp(CType(_item, MediaItem))
        End If

    End Sub

#End Region

#Region "保存参数，到列表配置中"

#Region "保存 编辑参数 表"
    ''' <summary>
    ''' Same flow as SaveConfigTemp, but the live push goes through SetVideoTransitionStyle.
    ''' </summary>
    Private Sub SaveTransitionTemp(ByVal mediaItemTemp As MediaItem)
        _itemOptions(ImgPList.SelectedIndex) = mediaItemTemp
        If Not _notNumValueChanged AndAlso (VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying OrElse VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPausing) Then
            VideoPlay.VideoPlayer.SetVideoTransitionStyle(_itemOptions(ImgPList.SelectedIndex), isWater, -1)
        End If

        Me.Invalidate()
    End Sub
#End Region
    ''' <summary>
    ''' Reflection counterpart of SaveConfigTempStr that routes the save through SaveTransitionTemp.
    ''' </summary>
    Private Sub SaveTransitionTempStr(ByVal attributeName As String, ByVal attributeValue As Object)
        If ImgPList.SelectedIndex >= 0 AndAlso ImgPList.SelectedIndex < _itemOptions.Count Then
            Dim _item As Object = _itemOptions.Item(ImgPList.SelectedIndex)
            _item.GetType().GetProperty(attributeName).SetValue(_item, attributeValue, Nothing)
            SaveTransitionTemp(CType(_item, MediaItem))
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The fade-in down button moves the fade-in track by 100 per click.
    ''' </summary>
    Private Sub Btn_SetFadeInDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetFadeInDown.Click
        Track_VolumeFadeIn.Value -= 100
    End Sub
End Class
