' Event handlers for the video edit dialog's tabs and settings panels. Each slider, spinner, text
' box and button writes its setting into the selected clip's entry in _itemOptions, which is
' indexed in step with ImgPList, and most then pass that entry to SaveConfigTemp or
' SaveTransitionTemp. SetEditData and SetCropInfoByDll go the other way and load a clip's settings
' back into the controls. While they load the crop spinners they set _notNumValueChanged, so
' Num_Top_ValueChanged does not write half-loaded values back. Btn_Ok_Click copies every entry of
' _itemOptions into _items, and Btn_Applytoall_Click copies the current clip's watermark to every
' other clip.
Imports System
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports WELVALIX.Controls


Partial Public Class FrmEditVideo
    Inherits CustControls.FormBase


    ''' <summary>
    ''' The fade buttons move their slider by 100. The fade handlers divide slider values by 100 to
    ''' get the seconds shown on the labels, so each click is one second.
    ''' </summary>
    Private Sub Btn_SetFadeInUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetFadeInUp.Click

        Track_VolumeFadeIn.Value += 100

    End Sub

    Private Sub Btn_SetFadeOutDownn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetFadeOutDown.Click

        Track_VolumeFadeOut.Value -= 100
    End Sub

    Private Sub Btn_SetFadeOutUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetFadeOutUp.Click

        Track_VolumeFadeOut.Value += 100

    End Sub

    Private Sub Btn_Tab3DEffect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Tab3DEffect.Click

        ' Btn_Tab3DEffect and the other tab buttons hand their panel and their button to SetTab
        ' together.
        SetTab(Pan_Tab3DEffect, Btn_Tab3DEffect)
    End Sub

    Private Sub Btn_Tab3DEffect_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Tab3DEffect.VisibleChanged

    End Sub

    Private Sub Btn_TabAudioEffect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TabAudioEffect.Click
        ' Clicking the audio tab when it is already selected does nothing, so SetTab is not run a
        ' second time.
        If Not Btn_TabAudioEffect.Selected Then
            SetTab(Pan_TabAudioEffect, Btn_TabAudioEffect)
        End If
    End Sub

    Private Sub TabCropBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TabCrop.Click
        SetTab(Pan_TabCrop, Btn_TabCrop)
    End Sub

    Private Sub TabEffectBtn_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_TabEffect.Click
        SetTab(Pan_TabEffect, Btn_TabEffect)
    End Sub

    Private Sub Btn_TabTransition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TabTransition.Click

        SetTab(Pan_TabTransition, Btn_TabTransition)
    End Sub

    Private Sub Btn_TabWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TabWatermark.Click

        SetTab(Pan_TabWatermark, Btn_TabWatermark)
    End Sub


    ''' <summary>
    ''' Each tick takes 100 off the volume label countdown. The property setter stops at zero and
    ''' turns TimerRun off there.
    ''' </summary>
    Private Sub timerVolumeValue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowVolumeValueTime -= 100
    End Sub


    Private Sub Num_Top_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_Top.ValueChanged
        ' This flag is set while SetEditData or SetCropInfoByDll fill the crop spinners, so those
        ' loads do not write half-updated crop values back to the item.
        If _notNumValueChanged Then
            Exit Sub

        End If
        Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
        ' The top margin can grow only until the crop height reaches cropMinHeight. For example,
        ' with a height of 1080, a bottom margin of 80 and a minimum of m, the limit is 1000 - m.
        Num_Top.Maximum = item.Info.m_Height - Num_Bottom.Value - cropMinHeight(item.Info.m_Height)

        item.CropY = Convert.ToInt32(Num_Top.Value)
        ' The crop height is whatever is left between the two margins. For example, 1080 - (100 +
        ' 80) gives CropH = 900.
        item.CropH = item.Info.m_Height - Convert.ToInt32(Num_Top.Value + Num_Bottom.Value)


        SaveConfigTemp(item)
        ' The player gets the new crop rectangle straight away, so the preview follows the
        ' spinner.
        VideoPlay.VideoPlayer.SetCrop(item.CropX, item.CropY, item.CropW, item.CropH)

    End Sub

    Private Sub Track_TranFadeIn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Track_TranFadeIn.ValueChanged

        If ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return

        End If

        Dim FadeOut, FadeIn, max, val As Integer
        ' Fix cuts off the fraction. A slider value of 750 gives 7 seconds, and the slider is
        ' snapped back only if it breaks the cap below.
        FadeOut = CInt(Fix(Track_TranFadeOut.Value / 100))
        FadeIn = CInt(Fix(Track_TranFadeIn.Value / 100))
        ' The play bar maximum divided by 1,000,000 gives the clip length in whole units that
        ' match the fade seconds.
        max = CInt(Fix(play_Bar.MaxValue / 1000000))
        val = max - FadeOut
        If (val <= 0) Then val = 0
        ' The fade-in may not overlap the fade-out. With a length of 10 and a fade-out of 4, a
        ' fade-in of 7 is cut to 6, and the slider is set to 600 to match.
        If FadeIn > val Then
            FadeIn = val
            Track_TranFadeIn.Value = (FadeIn * 100)
        End If
        Try
            Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
            item.Video_FadeIn_len = FadeIn
            ' isWater is True only while the save call runs and is reset to False right after it.
            isWater = True
            SaveTransitionTemp(item)
            isWater = False
        Catch ex As Exception

        End Try

        LabTranShowFadeIn.Text = FadeIn & "s"
    End Sub

    Private Sub Track_TranFadeOut_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Track_TranFadeOut.ValueChanged

        If ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If
        Dim FadeOut, FadeIn, max, val As Integer

        FadeOut = CInt(Fix(Track_TranFadeOut.Value / 100))
        FadeIn = CInt(Fix(Track_TranFadeIn.Value / 100))
        max = CInt(Fix(play_Bar.MaxValue / 1000000))
        val = max - FadeIn
        If (val <= 0) Then val = 0

        ' This mirrors the fade-in cap. The fade-out is limited to the clip length minus the
        ' current fade-in, and never goes below zero.
        If FadeOut > val Then
            FadeOut = val
            Track_TranFadeOut.Value = (FadeOut * 100)
        End If
        Try
            Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
            item.Video_FadeOut_len = FadeOut
            isWater = True
            SaveTransitionTemp(item)
            isWater = False
        Catch ex As Exception

        End Try
        LabTranShowFadeOut.Text = FadeOut & "s"
    End Sub

    Private Sub Btn_TranSetFadeInDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TranSetFadeInDown.Click

        Track_TranFadeIn.Value -= 100
    End Sub

    Private Sub Btn_TranSetFadeInUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TranSetFadeInUp.Click

        Track_TranFadeIn.Value += 100

    End Sub

    Private Sub Btn_TranSetFadeOutDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TranSetFadeOutDown.Click

        Track_TranFadeOut.Value -= 100
    End Sub

    Private Sub TranSetFadeOutUpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TranSetFadeOutUp.Click

        Track_TranFadeOut.Value += 100

    End Sub

    Private Sub Transparency_Track_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Track_Transparency.ValueChanged
        ' The sender must be a PlayProgressBar, because its Value is read again below to build the
        ' percentage label.
        Dim WTrack As PlayProgressBar = TryCast(sender, PlayProgressBar)
        If WTrack Is Nothing OrElse ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If

        Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim waterInfo As MediaInfoDLL.WatermarkInfo = item.WaterMarkInfo
        waterInfo.transparency = CInt(Fix(Track_Transparency.Value))
        ' The change flag is set to the value for all watermark properties.
        waterInfo.m_changed_flag = MediaInfoDLL.WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_ALL
        item.WaterMarkInfo = waterInfo
        isWater = True
        SaveConfigTemp(item)
        isWater = False
        ' The label shows the slider as a whole percent of 255. For example, 128 * 100 / 255 =
        ' 50.19, which Fix cuts to 50%.
        Dim resultNum As String = (Fix(WTrack.Value * 100 / 255)).ToString()


        LabTransparencyNum.Text = resultNum & "%"

    End Sub

    Private Sub VideoTrack_TBar_DragValueChanged(ByVal sender As Object, ByVal e As PlayProgressBar.ProgressDragValueChangedEventArgs) Handles play_Bar.DragValueChanged


    End Sub

    Private Sub Track_Volume_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Track_Volume.ValueChanged
        Dim WTrack As PlayProgressBar = TryCast(sender, PlayProgressBar)

        If WTrack Is Nothing Then
            Return

        End If
        ' The item is written only when IsShow is True. When it is False, only the label part
        ' below runs.
        If IsShow Then

            Try
                Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
                ' The slider percent becomes a factor: 150 stores a Volume of 1.5.
                item.Volume = CInt(Fix(WTrack.Value)) / 100
                isWater = True
                SaveConfigTemp(item)
                isWater = False
            Catch ex As Exception

            End Try
        End If

        If Pan_TabAudioEffect.Visible Then
            Dim resultNum As String = WTrack.Value & "%"
            ' Above 100, the label shows half the extra amount. A slider value of 200 reads (200 -
            ' 100) / 2 + 100 = 150%, even though Volume stores 2.0.
            If WTrack.Value > 100 Then
                Dim resultVal As Double = (WTrack.Value - 100) / 2 + 100
                resultNum = resultVal & "%"
            End If

            LabVolumeValue.Text = resultNum

            ' This centres the label over the slider thumb. With a slider Left of 20, a thumb Left
            ' of 50, a label width of 40 and a thumb width of 10, the label goes to 20 + 50 - (30
            ' >> 1) = 55.
            LabVolumeValue.Left = WTrack.Left + WTrack.ValueBtnRectangle.Left - ((LabVolumeValue.Width - WTrack.ValueBtnRectangle.Width) >> 1)

            ' The label countdown starts at 1200 and ends after twelve 100-step ticks.
            ShowVolumeValueTime = 1200
        End If

    End Sub

    Private Sub Track_VolumeFadeIn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Track_VolumeFadeIn.ValueChanged

        If ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If

        Dim FadeOut, FadeIn, max, val As Integer

        FadeOut = CInt(Fix(Track_VolumeFadeOut.Value / 100))
        FadeIn = CInt(Fix(Track_VolumeFadeIn.Value / 100))
        max = CInt(Fix(play_Bar.MaxValue / 1000000))
        ' Same cap as the transition fades, with the same floor at zero.
        val = max - FadeOut
        If (val <= 0) Then val = 0
        If FadeIn > val Then
            FadeIn = val
            Track_VolumeFadeIn.Value = (FadeIn * 100)
        End If

        Try
            Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
            ' The audio fade-in goes into FadeIn_length. The transition fades use Video_FadeIn_len
            ' instead.
            item.FadeIn_length = FadeIn
            isWater = True
            SaveConfigTemp(item)
            isWater = False
        Catch ex As Exception

        End Try

        LabShowFadeIn.Text = FadeIn & "s"
    End Sub

    Private Sub Track_VolumeFadeOut_ValueChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Track_VolumeFadeOut.ValueChanged
        If ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If

        Dim FadeOut, FadeIn, max, val As Integer

        FadeOut = CInt(Fix(Track_VolumeFadeOut.Value / 100))
        FadeIn = CInt(Fix(Track_VolumeFadeIn.Value / 100))
        max = CInt(Fix(play_Bar.MaxValue / 1000000))
        ' The audio fade-out is capped at the clip length minus the audio fade-in, with the same
        ' cut-and-write-back as the fade-in.
        val = max - FadeIn
        If FadeOut > val Then
            FadeOut = val
            Track_VolumeFadeOut.Value = (FadeOut * 100)
        End If


        Try
            Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
            item.FadeOut_length = FadeOut
            isWater = True
            SaveConfigTemp(item)
            isWater = False
        Catch ex As Exception

        End Try

        LabShowFadeOut.Text = FadeOut & "s"
    End Sub

    Private Sub Txt_Water_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Water.TextChanged

        Dim tem As String = Txt_Water.ImeMode.ToString()
        Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim waterInfo As MediaInfoDLL.WatermarkInfo = item.WaterMarkInfo
        ' Typing in the box switches the watermark to text mode. The change flag sent is the
        ' image-change flag.
        waterInfo.watermartType = MediaInfoDLL.Water_Type.WATERMARK_TYPE_TEXT
        waterInfo.m_changed_flag = MediaInfoDLL.WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_IMAGE
        Dim text As String = Txt_Water.Text.Trim()
        ' Text that is empty or only spaces is stored as Nothing, not as an empty string.
        waterInfo.waterText = If(String.IsNullOrEmpty(text), Nothing, text)
        item.WaterMarkInfo = waterInfo
        isWater = True
        SaveConfigTemp(item)
        isWater = False

    End Sub


    ''' <summary>
    ''' Loads the selected clip's settings into all the edit controls. It runs after the clip
    ''' selection changes.
    ''' </summary>
    Private Sub SetEditData()

        If ImgPList.SelectedIndex < 0 OrElse ImgPList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If
        Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
        ' When VideoDisable is 1, only the volume and fade sliders are loaded. The audio tab is
        ' opened, and the other tabs and the rotate and flip buttons are turned off.
        If item.VideoDisable = 1 Then
            Track_Volume.Value = CInt(Fix(item.Volume * 100.0))
            ' Both fade sliders are zeroed before the stored values go in. Otherwise the fade-in
            ' cap would use the previous clip's fade-out and could cut the new fade-in short.
            Track_VolumeFadeIn.Value = 0
            Track_VolumeFadeOut.Value = 0
            Track_VolumeFadeIn.Value = item.FadeIn_length * 100
            Track_VolumeFadeOut.Value = item.FadeOut_length * 100
            Track_TranFadeIn.Value = 0
            Track_TranFadeOut.Value = 0
            Track_TranFadeIn.Value = item.Video_FadeIn_len * 100
            Track_TranFadeOut.Value = item.Video_FadeOut_len * 100

            SetTab(Pan_TabAudioEffect, Btn_TabAudioEffect)

            Btn_TabEffect.Enabled = False
            Btn_TabCrop.Enabled = False

            Btn_Tab3DEffect.Enabled = False
            Btn_TabWatermark.Enabled = False
            Btn_TabTransition.Enabled = False

            Btn_AntiClockwiseVideo.Enabled = False
            ' Each button copies the Enabled state of the button before it, so all four rotate and
            ' flip buttons end up the same.
            Btn_ClockwiseVideo.Enabled = Btn_AntiClockwiseVideo.Enabled
            Btn_VerticalVideo.Enabled = Btn_ClockwiseVideo.Enabled
            Btn_HorizontalVideo.Enabled = Btn_VerticalVideo.Enabled
        Else

            ' The tabs are turned back on only when all four of these tab buttons are off, which
            ' is the state the disabled-video branch leaves them in. Btn_TabTransition is not part
            ' of this test.
            If Not (Btn_TabEffect.Enabled OrElse Btn_TabCrop.Enabled OrElse Btn_Tab3DEffect.Enabled OrElse Btn_TabWatermark.Enabled) Then
                Btn_AntiClockwiseVideo.Enabled = True
                Btn_ClockwiseVideo.Enabled = Btn_AntiClockwiseVideo.Enabled
                Btn_VerticalVideo.Enabled = Btn_ClockwiseVideo.Enabled
                Btn_HorizontalVideo.Enabled = Btn_VerticalVideo.Enabled
                Btn_TabEffect.Enabled = True
                Btn_TabCrop.Enabled = True

                Btn_Tab3DEffect.Enabled = True

                Btn_TabWatermark.Enabled = True
                Btn_TabTransition.Enabled = True
            End If

            Track_Volume.Value = CInt(Fix(item.Volume * 100))
            Track_VolumeFadeIn.Value = 0
            Track_VolumeFadeOut.Value = 0
            Track_VolumeFadeIn.Value = item.FadeIn_length * 100
            Track_VolumeFadeOut.Value = item.FadeOut_length * 100
            Track_TranFadeIn.Value = 0
            Track_TranFadeOut.Value = 0
            Track_TranFadeIn.Value = item.Video_FadeIn_len * 100
            Track_TranFadeOut.Value = item.Video_FadeOut_len * 100


            ' The guard stays on until all the crop spinners are loaded. Each Maximum is set
            ' before its Value so that the Value stays inside the range.
            _notNumValueChanged = True
            ' The left margin can grow until the crop width reaches cropMinWidth. The right limit
            ' counts from the clip width minus CropX, with the same minimum.
            Num_Left.Maximum = item.CropX + item.CropW - cropMinWidth(item.Info.m_Width)
            Num_Right.Maximum = item.Info.m_Width - item.CropX - cropMinWidth(item.Info.m_Width)
            Num_Bottom.Maximum = item.Info.m_Height - item.CropY - cropMinHeight(item.Info.m_Height)
            Num_Top.Maximum = item.CropY + item.CropH - cropMinHeight(item.Info.m_Height)

            Num_Left.Value = item.CropX
            Num_Top.Value = item.CropY
            ' The right margin is the space left after the crop. With a width of 1920, a CropX of
            ' 100 and a CropW of 1700, it is 120.
            Num_Right.Value = item.Info.m_Width - item.CropX - item.CropW
            Num_Bottom.Value = item.Info.m_Height - item.CropY - item.CropH
            _notNumValueChanged = False

            ' The effect sliders store the value shifted up by 200, so a Brightness of -200 shows
            ' as 0 on the slider.
            Track_EffectBright.Value = item.Brightness - (-200)
            Track_EffectContrast.Value = item.Contrast - (-200)
            Track_EffectSaturation.Value = item.Satruation - (-200)

            If (item.PEffectArgs_3D.arg1 <> MediaInfoDLL.NoneValue) Then
                ' The 3D depth is shifted by 20 and scaled by 10. An arg1 of 0 shows as 200, and
                ' an unset arg1 falls back to DefaultDepthValue * 10.
                Track_EffectDepth.Value = (item.PEffectArgs_3D.arg1 - (-20)) * 10

            Else
                Track_EffectDepth.Value = MediaInfoDLL.DefaultDepthValue * 10

            End If


            Cmb_ViewTypes.SelectedValue = Fix(CInt(item.ViewType))

            Cmb_Effect.SelectedValue = Fix(CInt(item.EffectID))
            Cmb_Effect_3d.SelectedValue = Fix(CInt(item.EffectID_3d))
            ' The depth slider can be used only when a 3D effect is chosen.
            Track_EffectDepth.Enabled = Not (item.EffectID_3d = MediaInfoDLL.Effects_3D.Turn_off_3D_Effect)
            Track_Transparency.Value = item.WaterMarkInfo.transparency
            Txt_Water.Text = item.WaterMarkInfo.waterText

            ' The saved watermark mode picks the radio button: 0 is none, 1 is image and 2 is
            ' text. rb_None_Click is then called with that radio button as the sender, so its
            ' panel is applied.
            Select Case _itemWaterSelect(ImgPList.SelectedIndex)
                Case 0
                    rb_None.Checked = True
                    rb_None_Click(rb_None, EventArgs.Empty)
                Case 1
                    rb_ImageType.Checked = True
                    rb_None_Click(rb_ImageType, EventArgs.Empty)
                Case 2
                    rb_TextType.Checked = True
                    rb_None_Click(rb_TextType, EventArgs.Empty)
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Loads the player's copy of item lParam, which carries its crop values, into the selected
    ''' clip's options entry.
    ''' </summary>
    Private Sub SetCropInfoByDll(ByVal wParam As Integer, ByVal lParam As Integer)


        Dim index As Integer = lParam
        Dim item As MediaInfoDLL.MediaItem = VideoPlay.VideoPlayer.getItem(index)

        ' The fade lengths and the start and end positions are copied from the current options
        ' entry, so the player's copy does not overwrite them.
        item.FadeIn_length = _itemOptions(ImgPList.SelectedIndex).FadeIn_length
        item.FadeOut_length = _itemOptions(ImgPList.SelectedIndex).FadeOut_length

        item.MediaStartPos = _itemOptions(ImgPList.SelectedIndex).MediaStartPos
        item.MediaEndPos = _itemOptions(ImgPList.SelectedIndex).MediaEndPos

        _itemOptions(ImgPList.SelectedIndex) = item


        ' The merged item is sent back to the player, and then the crop spinners are filled from
        ' it under the guard flag.
        VideoPlay.VideoPlayer.SetPlayStyle(item, False, index)


        Me.Invalidate()

        _notNumValueChanged = True

        Num_Left.Maximum = item.CropX + item.CropW - cropMinWidth(item.Info.m_Width)
        Num_Right.Maximum = item.Info.m_Width - item.CropX - cropMinWidth(item.Info.m_Width)
        Num_Bottom.Maximum = item.Info.m_Height - item.CropY - cropMinHeight(item.Info.m_Height)

        Num_Top.Maximum = item.CropY + item.CropH - cropMinHeight(item.Info.m_Height)

        Num_Left.Value = item.CropX
        Num_Top.Value = item.CropY
        Num_Right.Value = item.Info.m_Width - item.CropX - item.CropW
        Num_Bottom.Value = item.Info.m_Height - item.CropY - item.CropH

        _notNumValueChanged = False
    End Sub

    Private Sub Btn_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Play.Click

        ' A paused player is resumed in place. Otherwise playback starts again from the selected
        ' list item.
        If (VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPausing) Then

            EncoderDLL.ResumeVideo()

            Btn_Pause.Visible = True
            Btn_Pause.Enabled = True
            Btn_Play.Visible = False
            VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying
        ElseIf ImgPList.SelectedIndex < _items.Count AndAlso ImgPList.SelectedIndex >= 0 Then


            ' The progress bar covers only the trimmed range, which is MediaEndPos minus
            ' MediaStartPos.
            VideoPlay.VideoPlayer.PlayProgress.MaxValue = _items(ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaEndPos - _items(ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo.MediaStartPos
            Dim multiMediaInfo As MediaInfoDLL.MediaItem() = VideoPlay.GetMediaItemInfoByListItem(_items(ImgPList.SelectedIndex))


            ' Each segment takes the clip's current edit settings but keeps its own start and end
            ' positions and fade lengths.
            For i As Integer = 0 To multiMediaInfo.Length - 1
                Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
                item.MediaStartPos = multiMediaInfo(i).MediaStartPos
                item.MediaEndPos = multiMediaInfo(i).MediaEndPos
                item.FadeIn_length = multiMediaInfo(i).FadeIn_length
                item.FadeOut_length = multiMediaInfo(i).FadeOut_length

                multiMediaInfo(i) = item
            Next

            Dim outputPanel As Panel = Nothing

            Dim itemAV As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
            ' The output preview panel is passed only when the video is enabled. For an item with
            ' its video disabled, Nothing is passed.
            If itemAV.VideoDisable = 0 Then
                outputPanel = Pan_Output
            End If

            Dim resultCode As Integer = VideoPlay.VideoPlayer.StartPlay(multiMediaInfo, Pan_Original, outputPanel)
            ' A nonzero result leaves the controls in their stopped state. A message appears only
            ' when GetErrorString returns some text for the code.
            If resultCode <> 0 Then
                Btn_Play.ButtonState = False
                Dim resultText As String = MediaInfoDLL.GetErrorString(CType(resultCode, MediaInfoDLL.ResultCode))
                If Not String.IsNullOrEmpty(resultText) Then
                    ShowMessage.MsgBox.Show("Information", resultText, ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Error, False)

                End If

            Else

                VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.IsPlaying
                Btn_Pause.Visible = True
                Btn_Pause.Enabled = True
                Btn_Play.Visible = False
            End If
        End If

    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click

        ' Playback is stopped before the edited settings are copied back into _items.
        Btn_Stop_Click(Btn_Stop, EventArgs.Empty)
        For i As Integer = 0 To _itemOptions.Count - 1
            Dim item As MediaInfoDLL.MediaItem = _itemOptions(i)

            Dim videoItem As MediaInfoDLL.MediaItem = _itemOptions(i)

            ' Odd crop sizes are rounded down to even numbers. For example, a CropW of 1281
            ' becomes 1280 and a CropW of 1280 stays the same.
            If (videoItem.CropW And &H1) = 1 Then item.CropW -= 1

            If (videoItem.CropH And &H1) = 1 Then item.CropH -= 1

            _items(i).ItemConfigInfo.MediaItemInfo = item
            _items(i).ItemConfigInfo.WatermarkSelect = _itemWaterSelect(i)
        Next

        ' The clip being edited is marked as selected in _items before the dialog closes with OK.
        _items(ImgPList.SelectedIndex).Selected = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub MainImage_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub Btn_Applytoall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Applytoall.Click


        Dim item As MediaInfoDLL.MediaItem = _itemOptions(ImgPList.SelectedIndex)
        Dim waterInfo As MediaInfoDLL.WatermarkInfo = item.WaterMarkInfo

        ' Nothing is copied when the image mode has no image path or the text mode has no text.
        If (_itemWaterSelect(ImgPList.SelectedIndex) = 1 AndAlso String.IsNullOrEmpty(waterInfo.imagePath)) OrElse (_itemWaterSelect(ImgPList.SelectedIndex) = 2 AndAlso String.IsNullOrEmpty(waterInfo.waterText)) Then
            Return
        End If


        For i As Integer = 0 To _itemOptions.Count - 1
            If i = ImgPList.SelectedIndex Then
                Continue For
            End If

            ' Every other clip takes the current clip's watermark mode. The current clip is
            ' skipped and left as it is.
            _itemWaterSelect(i) = _itemWaterSelect(ImgPList.SelectedIndex)

            Dim tempitem As MediaInfoDLL.MediaItem = _itemOptions(i)

            Dim tempWInfo As MediaInfoDLL.WatermarkInfo = waterInfo

            ' The watermark size and position are scaled from the current clip's crop rectangle to
            ' the target clip's. If the source has CropX 0, CropW 1920 and a watermark at X 960
            ' with W 192, a target with CropW 1280 gets X 640 and W 128.
            tempWInfo.water_W = CInt((tempitem.CropW * waterInfo.water_W) / item.CropW)
            tempWInfo.water_H = CInt((tempitem.CropH * waterInfo.water_H) / item.CropH)
            tempWInfo.water_X = CInt((tempitem.CropW * (waterInfo.water_X - item.CropX)) / item.CropW + tempitem.CropX)
            tempWInfo.water_Y = CInt((tempitem.CropH * (waterInfo.water_Y - item.CropY)) / item.CropH + tempitem.CropY)

            tempWInfo.m_changed_flag = MediaInfoDLL.WATERMARK_FLAG.WATERMARK_FLAG_CHANGE_ALL

            tempitem.WaterMarkInfo = tempWInfo

            _itemOptions(i) = tempitem
        Next

    End Sub

    Private Property ShowVolumeValueTime As Integer
        Get
            Return _showVolumeValueTime
        End Get
        Set(ByVal value As Integer)
            ' Negative values are stored as 0, and TimerRun stays on only while time is left.
            _showVolumeValueTime = If(value <= 0, 0, value)
            TimerRun = _showVolumeValueTime > 0
        End Set
    End Property
End Class
