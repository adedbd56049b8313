Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports AVCHDConverter
Imports AVCHDConverter.MediaInfoDLL
Imports Xunit

''' <summary>
''' The dialogs MainForm opens on the queued rows (Trim, Split, Metadata), driven as a user drives
''' them, and the rules their results follow into the conversion.
''' </summary>
<Collection("WinForms")>
Public Class DialogTests

    ''' <summary>
    ''' One folder per test run for the clips and the engine's side files.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "dialogs_" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' A 12 s 320x240 clip with a tone; extra is put before the output name (e.g. tags).
    ''' </summary>
    Private Shared Function Clip(ByVal name As String, Optional ByVal extra As String = "") As String
        ' ffmpeg must be on PATH. extra goes just before the output name so that options such as
        ' -metadata apply to the written file, and WaitForExit returns only when the file is
        ' complete.
        Directory.CreateDirectory(Dir)
        Dim f As String = Path.Combine(Dir, name)
        Dim p = Process.Start(New ProcessStartInfo("ffmpeg", String.Format("-v error -y -f lavfi -i testsrc=s=320x240:r=25:d=12 -f lavfi -i sine=d=12 -c:v mpeg4 -c:a aac -shortest {0} ""{1}""", extra, f)) With {.UseShellExecute = False})
        p.WaitForExit()
        Return f
    End Function

    ''' <summary>
    ''' A queue row for the file, built as MainForm.AddTaskViewItem builds it.
    ''' </summary>
    Private Shared Function Row(ByVal file As String) As TaskViewItem
        Dim p As IntPtr
        ' The engine gets both paths as Unicode strings in unmanaged memory, writes a .bmp beside
        ' the clip, and sets p to a MediaInfo structure that is copied out next. A return value
        ' other than 0 fails the test.
        Assert.Equal(0, Utility.EncoderDLL.GetMediaInfo(Marshal.StringToHGlobalUni(file), Marshal.StringToHGlobalUni(file & ".bmp"), p, 1))
        Dim info As MediaInfo = CType(Marshal.PtrToStructure(p, GetType(MediaInfo)), MediaInfo)
        ' The segment covers the whole clip (end = duration), the crop is the full frame, and
        ' Volume 1.0 is a Single.
        Dim m As New MediaItem With {.Cbsize = Marshal.SizeOf(GetType(MediaItem)), .FileName = file, .Info = info, _
                                     .MediaEndPos = info.m_Duration, .CropW = info.m_Width, .CropH = info.m_Height, .Volume = 1.0!}
        ' Built only once and kept in the shared ConverterManager.ConvertProFile, so later rows
        ' and tests reuse the same profile list.
        If ConverterManager.ConvertProFile Is Nothing Then
            ConverterManager.ConvertProFile = New ProFileControls.ProfileManager()
            ConverterManager.ConvertProFile.InitControl()
            ConverterManager.ConvertProFile.InitImage(Application.StartupPath & "\skins\ProfileIcons.xml")
            ConverterManager.ConvertProFile.InitGroup(Application.StartupPath & "\Group.xml")
            ConverterManager.ConvertProFile.InitInfo(Application.StartupPath & "\profile")
        End If
        ' MP4 Video, as chosen in the profile list.
        Dim item As New TaskViewItem With {.VideoOutName = Path.GetFileNameWithoutExtension(file), .ConverterTypeId = 101}
        item.ItemConfigInfo.MediaItemInfo = m
        item.Show()
        Return item
    End Function

    ''' <summary>
    ''' Runs act once the dialog is on screen (the dialog's Load has filled it).
    ''' </summary>
    Private Shared Sub WhenShown(ByVal dialog As Form, ByVal act As Action)
        ' ShowDialog blocks the test thread, so the dialog is driven from this 200 ms timer, which
        ' ticks on the UI thread while the dialog's loop runs. The timer is stopped before act so
        ' act runs once, and WhenShown must be called before ShowDialog.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               If dialog.Visible Then
                                   t.Stop()
                                   act()
                               End If
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Control
        ' Searches nested controls too and takes the first match; a wrong name throws, because
        ' index 0 does not exist.
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' A click as the user gives it: the control's Click event.
    ''' </summary>
    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        ' Raises Click through the protected OnClick, whether or not the control could take focus.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Ctl(f, name), {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub TrimGivesTheKeptPiecesAndRefusesAStartPastTheEnd()
        Dim item As TaskViewItem = Row(Clip("trim.mp4"))
        Dim dialog As New FrmTrim()
        Dim refused As String = Nothing
        WhenShown(dialog, Sub()
                              ' The end is set first, so the start of 6000000 that follows lies
                              ' past the end of 4000000.
                              dialog.EndTimeForSetTemp = 4000000
                              Click(dialog, "Btn_SetEndTimeOk")
                              dialog.StartTimeForSetTemp = 6000000
                              Click(dialog, "Btn_SetStartTimeOk")
                              ' The refused start leaves the label at 00:00:00, and the start
                              ' stays at 0 for the first piece.
                              refused = Ctl(dialog, "Lab_ShowStartTime").Text
                              Click(dialog, "Btn_AddClip")
                              ' Second piece from 6000000 to 10000000.
                              dialog.StartTimeForSetTemp = 6000000
                              Click(dialog, "Btn_SetStartTimeOk")
                              dialog.EndTimeForSetTemp = 10000000
                              Click(dialog, "Btn_SetEndTimeOk")
                              Click(dialog, "Btn_AddClip")
                              Click(dialog, "Btn_DelClip")
                              ' Checked is late bound on the Object; unchecked, each kept piece
                              ' becomes an output of its own, so IsMerge is False.
                              CObj(Ctl(dialog, "Chk_MergeFiles")).Checked = False
                              Click(dialog, "Btn_Ok")
                          End Sub)
        Dim specificIndex As Integer = -1
        ' specificIndex is passed ByRef, starts at -1, and is set by the dialog.
        Dim result As List(Of TrimInfo) = dialog.ShowDialog(New List(Of TaskViewItem) From {item}, specificIndex)

        Assert.Equal("00:00:00", refused)
        Assert.Single(result)
        Assert.False(result(0).IsMerge)
        Dim kept As List(Of VideoTimespan) = result(0).ItemTimespans.FindAll(Function(t) t.IsSave)
        Assert.Equal({0L, 6000000L}, kept.ConvertAll(Function(t) t.StartTime))
        Assert.Equal({4000000L, 10000000L}, kept.ConvertAll(Function(t) t.EndTime))
        ' Piece names are the output name plus _segment and a two-digit number starting at 01.
        Assert.Equal({"trim_segment01", "trim_segment02"}, kept.ConvertAll(Function(t) t.OutName))
        ' The deleted third piece stays, not kept, so piece indexes still match the list rows.
        Assert.Equal(3, result(0).ItemTimespans.Count)
        Assert.Equal(1, specificIndex)
    End Sub

    <Fact>
    Public Sub MergedPiecesBecomeTheSegmentsOfOneOutput()
        Dim item As TaskViewItem = Row(Clip("merge.mp4"))
        ' The row's MediaItem is changed on a local and assigned back as a whole, as every
        ' MediaItem change in these tests is.
        Dim m As MediaItem = item.ItemConfigInfo.MediaItemInfo
        m.FadeIn_length = 1
        m.FadeOut_length = 1
        item.ItemConfigInfo.MediaItemInfo = m
        Dim spans As New List(Of VideoTimespan) From {New VideoTimespan(0, 4000000, "a"), New VideoTimespan(6000000, 10000000, "b")}
        ' MediaTimespans has a non-public setter, so the two pieces are set by reflection.
        GetType(TaskViewItem).GetProperty("MediaTimespans", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(item, spans, Nothing)

        ' One MediaItem per piece, each with its own start and end taken from its span.
        Dim segments As MediaItem() = VideoPlay.GetMediaItemInfoByListItem(item)

        Assert.Equal({0L, 6000000L}, Array.ConvertAll(segments, Function(s) s.MediaStartPos))
        Assert.Equal({4000000L, 10000000L}, Array.ConvertAll(segments, Function(s) s.MediaEndPos))
        ' The fade-in plays at the start of the first piece only, the fade-out at the end of the last.
        Assert.Equal({1, 0}, Array.ConvertAll(segments, Function(s) s.FadeIn_length))
        Assert.Equal({0, 1}, Array.ConvertAll(segments, Function(s) s.FadeOut_length))
    End Sub

    <Fact>
    Public Sub EditSendsEveryTabsSettingsOfTheRowToTheEngineAndCapsFadesToTheClip()
        Dim item As TaskViewItem = Row(Clip("edit.mp4"))
        Dim dialog As New FrmEditVideo()
        Dim fadeOut As String = Nothing
        WhenShown(dialog, Sub()
                              ' Left 40 and right 40 of 320 leave CropW 240 at CropX 40; top 21
                              ' gives CropY 21.
                              CType(Ctl(dialog, "Num_Left"), NumericUpDown).Value = 40
                              CType(Ctl(dialog, "Num_Right"), NumericUpDown).Value = 40
                              CType(Ctl(dialog, "Num_Top"), NumericUpDown).Value = 21
                              CType(Ctl(dialog, "Num_Bottom"), NumericUpDown).Value = 20
                              Click(dialog, "Btn_TabEffect")
                              ' The colour tracks run 0..400 for -200..200.
                              CObj(Ctl(dialog, "Track_EffectBright")).Value = 300
                              CObj(Ctl(dialog, "Track_EffectContrast")).Value = 100
                              CObj(Ctl(dialog, "Track_EffectSaturation")).Value = 250
                              CObj(Ctl(dialog, "Cmb_Effect")).SelectedValue = CInt(Effects.Old_film)
                              Click(dialog, "Btn_AntiClockwiseVideo")
                              Click(dialog, "Btn_HorizontalVideo")
                              Click(dialog, "Btn_Tab3DEffect")
                              CObj(Ctl(dialog, "Cmb_Effect_3d")).SelectedValue = CInt(Effects_3D.Yellow_Blue)
                              ' Depth track 0..400 for -20..20.
                              CObj(Ctl(dialog, "Track_EffectDepth")).Value = 50
                              Click(dialog, "Btn_TabAudioEffect")
                              ' Volume track 50 arrives at the engine as Volume 0.5.
                              CObj(Ctl(dialog, "Track_Volume")).Value = 50
                              ' 8 s in and 8 s out do not fit in 12 s: the fade-out is cut to 4 s.
                              CObj(Ctl(dialog, "Track_VolumeFadeIn")).Value = 800
                              CObj(Ctl(dialog, "Track_VolumeFadeOut")).Value = 800
                              ' Read right after both fades are set, to catch the capped fade-out
                              ' as displayed.
                              fadeOut = Ctl(dialog, "LabShowFadeOut").Text
                              Click(dialog, "Btn_TabTransition")
                              ' 300 and 200 arrive as video fades of 3 and 2.
                              CObj(Ctl(dialog, "Track_TranFadeIn")).Value = 300
                              CObj(Ctl(dialog, "Track_TranFadeOut")).Value = 200
                              Click(dialog, "Btn_TabWatermark")
                              ' Text watermark with the text "Mark"; the transparency of 200 is
                              ' passed on unchanged.
                              Click(dialog, "rb_TextType")
                              Ctl(dialog, "Txt_Water").Text = "Mark"
                              CObj(Ctl(dialog, "Track_Transparency")).Value = 200
                              Click(dialog, "btn_ClockwiseWatermark")
                              Click(dialog, "btn_VerticalWatermark")
                              Click(dialog, "Btn_Ok")
                          End Sub)
        ' The OK button closes the dialog from the timer, which lets ShowDialog return.
        Assert.Equal(DialogResult.OK, dialog.ShowDialog(New List(Of TaskViewItem) From {item}, False))

        Assert.Equal("4s", fadeOut)
        ' What the conversion hands the engine for this row.
        Dim m As MediaItem = VideoPlay.GetMediaItemInfoByListItem(item)(0)
        Assert.Equal({40, 21, 240}, {m.CropX, m.CropY, m.CropW})
        ' 240 - 21 - 20 = 199 rows is rounded down to an even 198 for the encoder.
        Assert.Equal(198, m.CropH)
        Assert.Equal({100, -100, 50}, {m.Brightness, m.Contrast, m.Satruation})
        Assert.Equal(Effects.Old_film, m.EffectID)
        Assert.Equal(RotateAngles.ROTATE_ANGLE_90, m.RotateAngle)
        Assert.Equal({True, False}, {m.RotateFlip_X <> 0, m.RotateFlip_Y <> 0})
        Assert.Equal(Effects_3D.Yellow_Blue, m.EffectID_3d)
        ' Depth 50 on the 0..400 track for -20..20: 50 / 400 * 40 - 20 = -15.
        Assert.Equal(-15, m.PEffectArgs_3D.arg1)
        Assert.Equal(0.5!, m.Volume)
        Assert.Equal({8, 4}, {m.FadeIn_length, m.FadeOut_length})
        Assert.Equal({3L, 2L}, {m.Video_FadeIn_len, m.Video_FadeOut_len})
        Dim w As WatermarkInfo = m.WaterMarkInfo
        Assert.Equal(Water_Type.WATERMARK_TYPE_TEXT, w.watermartType)
        Assert.Equal("Mark", w.waterText)
        ' One clockwise turn and a vertical flip of the watermark arrive as angle 270, X flip 0
        ' and Y flip 1.
        Assert.Equal({200, 270, 0, 1}, {w.transparency, w.m_RotateAngle, w.m_RotateFlip_X, w.m_RotateFlip_Y})
    End Sub

    <Fact>
    Public Sub SplitTakesAPartCountUpToOnePerSecond()
        Dim first As TaskViewItem = Row(Clip("split.mp4"))
        Dim second As TaskViewItem = Row(Clip("split2.mp4"))
        ' The second row is given its own setting first, to show the dialog leaves it alone.
        second.SplitByTime = 3
        Dim dialog As New FrmSplit()
        Dim afterTooMany As String = Nothing
        WhenShown(dialog, Sub()
                              CObj(Ctl(dialog, "Rdo_splitByNum")).Checked = True
                              ' 13 parts would be more than one per second of the 12 s clip.
                              Ctl(dialog, "Txt_splitByNum").Text = "13"
                              afterTooMany = Ctl(dialog, "Txt_splitByNum").Text
                              ' Two parts fit, so this value is kept.
                              Ctl(dialog, "Txt_splitByNum").Text = "2"
                              Click(dialog, "Btn_Ok")
                          End Sub)
        Assert.Equal(DialogResult.OK, dialog.ShowDialog(New List(Of TaskViewItem) From {first, second}))

        ' 13 parts of a 12 s clip is refused and the box is emptied.
        Assert.Equal("", afterTooMany)
        Assert.Equal(2, first.SplitByNumber)
        ' Choosing a part count clears the split by time.
        Assert.Equal(0, first.SplitByTime)
        ' The row not shown keeps its own setting.
        Assert.Equal(3, second.SplitByTime)
    End Sub

    <Fact>
    Public Sub TagsOfASplitRowGoIntoEachNumberedPart()
        Dim item As TaskViewItem = Row(Clip("parts.mp4"))
        ' The part files already exist, under the names the test expects for a row split in two:
        ' the output name plus _0 and _1.
        Dim parts As String() = {Clip("parts_0.mp4"), Clip("parts_1.mp4")}
        item.SplitByNumber = 2
        item.VideoOutFileNameEX = Path.Combine(Dir, "parts.mp4")
        item.ItemConfigInfo.MetaDatInfo = New MetaData With {.Title = "Both"}
        ' Rows converted one by one, not merged.
        AppInfo.SysSetInfo.SysUserSetInfo.IsMergeFiles = False

        ' Writes the row's tags into the outputs; each part is then read back with ffprobe.
        ConverterManager.EditMediaMetaInfo(item)

        For Each part As String In parts
            Dim p = Process.Start(New ProcessStartInfo("ffprobe", "-v error -show_entries format_tags=title -of csv=p=0 """ & part & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Assert.Equal("Both", p.StandardOutput.ReadToEnd().Trim())
        Next
    End Sub

    <Fact>
    Public Sub MetadataReadsTheFileTagsAndSendsTheEditedOnesUnderTheEngineKeys()
        ' The clip carries title, artist and track tags, which the dialog should read and show.
        Dim item As TaskViewItem = Row(Clip("tags.mp4", "-metadata title=Old -metadata artist=Band -metadata track=3/12"))
        ' Where the settings put the cover pictures the engine reads out.
        AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture = Dir & Path.DirectorySeparatorChar
        Dim dialog As New FrmMetadata()
        Dim shownTitle As String = Nothing
        WhenShown(dialog, Sub()
                              ' Read before editing, to show the file's title was loaded.
                              shownTitle = Ctl(dialog, "Txt_Audio_Title").Text
                              Ctl(dialog, "Txt_Audio_Title").Text = "New"
                              ' Too many digits for a number: the track is left as it was.
                              Ctl(dialog, "Txt_Audio_Truck2").Text = "99999999999"
                              Click(dialog, "Btn_OK")
                          End Sub)
        Assert.Equal(DialogResult.OK, dialog.ShowDialog(New List(Of TaskViewItem) From {item}, False))

        Assert.Equal("Old", shownTitle)
        Dim data As MetaData = item.ItemConfigInfo.MetaDatInfo
        Assert.Equal("New", data.Title)
        ' Arist is the field's own spelling; the artist read from the file is kept when not
        ' edited.
        Assert.Equal("Band", data.Arist)
        Assert.Equal("3/12", data.TruckNumber)

        Dim count As Integer
        ' GetMetaInfo is private and shared, so it is called by reflection with the data and a
        ' count.
        Dim tags As MetaDataInfo() = CType(GetType(ConverterManager).GetMethod("GetMetaInfo", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {data, count}), MetaDataInfo())
        Dim sent As New Dictionary(Of MetadataType, String)
        For Each t As MetaDataInfo In tags
            ' Each value arrives as UTF-8 bytes padded with NUL characters, which are trimmed.
            ' Entries without a value are skipped, and a repeated key keeps the last one.
            If t.value IsNot Nothing Then sent(t.key) = Text.Encoding.UTF8.GetString(t.value).TrimEnd(Chr(0))
        Next
        Assert.Equal("New", sent(MetadataType.TITLE))
        Assert.Equal("Band", sent(MetadataType.ARIST))
        Assert.Equal("3/12", sent(MetadataType.TRACKNUMBER))
        ' Empty fields are not sent.
        Assert.False(sent.ContainsKey(MetadataType.ALBUM))
    End Sub

    <Fact>
    Public Sub MetadataResetOnAFileWithoutATitleStoresTheOutputNameShown()
        Dim item As TaskViewItem = Row(Clip("untitled.mp4"))
        AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture = Dir & Path.DirectorySeparatorChar
        Dim dialog As New FrmMetadata()
        Dim shownTitle As String = Nothing
        WhenShown(dialog, Sub()
                              ' Reset on a clip with no title tag fills the title with the output
                              ' name.
                              Click(dialog, "Btn_Reset")
                              shownTitle = Ctl(dialog, "Txt_Audio_Title").Text
                              Click(dialog, "Btn_OK")
                          End Sub)
        Assert.Equal(DialogResult.OK, dialog.ShowDialog(New List(Of TaskViewItem) From {item}, False))

        Assert.Equal("untitled", shownTitle)
        Assert.Equal("untitled", item.ItemConfigInfo.MetaDatInfo.Title)
        ' The same name is stored as TV_Show_Name too.
        Assert.Equal("untitled", item.ItemConfigInfo.MetaDatInfo.TV_Show_Name)
    End Sub
End Class
