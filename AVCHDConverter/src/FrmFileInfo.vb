' Shows read-only details of the task selected in the main form's task view: output name, trimmed
' length, resolution, frame rate, and the video and audio codec settings. The caller must set
' mainForm before the form loads, because the Load handler reads the selected item from it. The
' constructor applies the skin and then reparents the labels onto pic_main.
Imports WELVALIX.Controls
Imports CustControls
Imports WELVALIX.Language
Imports MessageManager
Imports AVCHDConverter.ConverterManager

Public Class FrmFileInfo
    Inherits FormBase

    ''' <summary>
    ''' Must be assigned before Show, because Load dereferences it and the selected item with no
    ''' Nothing check.
    ''' </summary>
    Public mainForm As MainForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        WELVALIX.SkinsManager.SkinOption.ApplySkin(Me)
        SetControlParent()
    End Sub

    ''' <summary>
    ''' Putting these controls into pic_main's Controls collection makes them draw over it and
    ''' positions them relative to it rather than to the form.
    ''' </summary>
    Private Sub SetControlParent()
        Lab_Audio_Bitrate.Parent = pic_main
        Lab_Channel.Parent = pic_main
        Lab_Frame.Parent = pic_main
        Lab_Length.Parent = pic_main
        Lab_Name.Parent = pic_main
        Lab_Resolution.Parent = pic_main
        Lab_Sample.Parent = pic_main
        Lab_Title.Parent = pic_main
        Lab_Vdeo_Vitrate.Parent = pic_main
        Lab_NameVal.Parent = pic_main
        Lab_LengthVal.Parent = pic_main
        Btn_Ok.Parent = pic_main
        Lab_VideoEncoder.Parent = pic_main
        Txt_VideoEncoder.Parent = pic_main
        Lab_AudioEncoder.Parent = pic_main
        Txt_AudioEncoder.Parent = pic_main
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click, Btn_Ok.Click
        Me.Close()
    End Sub

    Private Sub FrmFileInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim item As TaskViewItem = Me.mainForm.TaskView.SelectedItem
        Lab_NameVal.Text = item.VideoOutName
        ' The duration is end minus start, so a trimmed clip shows its trimmed span; for example,
        ' start 10 and end 70 pass 60 to FormatTime.
        Lab_LengthVal.Text = VideoPlay.FormatTime(item.ItemConfigInfo.MediaItemInfo.MediaEndPos - item.ItemConfigInfo.MediaItemInfo.MediaStartPos)
        Dim confingInfo As List(Of ProFileControls.TagConfigItem) = ConvertProFile.GetProfileInfo(item.ConverterTypeId).CusConfigList
        Txt_Resolution.Text = item.ItemConfigInfo.MediaItemInfo.Info.m_Width & "*" & item.ItemConfigInfo.MediaItemInfo.Info.m_Height
        ' The rate is stored as a fraction, so 30000/1001 shows as "29.97 fps"; results that are
        ' not positive fall back to "0 fps".
        Dim temp As Double = item.ItemConfigInfo.MediaItemInfo.Info.m_FrameRateNum / item.ItemConfigInfo.MediaItemInfo.Info.m_FrameRateDen
        If temp > 0 Then
            Txt_Frame.Text = String.Format("{0:f2}", temp) & " fps"
        Else
            Txt_Frame.Text = "0 fps"
        End If

        ' Dividing by 1000 turns bits per second into kbps, for example 2500000 into 2500, and
        ' 128500 into 128.5.
        Txt_Vdeo_Vitrate.Text = item.ItemConfigInfo.ConvertOptionInfo.video_bitrate / 1000 & " kbps"
        Txt_VideoEncoder.Text = item.ItemConfigInfo.ConvertOptionInfo.vcodec
        Txt_Sample.Text = item.ItemConfigInfo.ConvertOptionInfo.audio_sample_rate & " Hz"
        Txt_Channel.Text = item.ItemConfigInfo.ConvertOptionInfo.audio_channels & " Channel"
        Txt_Audio_Bitrate.Text = item.ItemConfigInfo.ConvertOptionInfo.audio_bitrate / 1000 & " kbps"
        Txt_AudioEncoder.Text = item.ItemConfigInfo.ConvertOptionInfo.acodec
    End Sub

End Class
