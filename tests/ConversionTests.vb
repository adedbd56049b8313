Imports System.IO
Imports System.Runtime.InteropServices
Imports Utility
Imports Xunit

''' <summary>
''' The video engine (stubs/EncoderDLL through ffmpeg) through 003's Utility.EncoderDLL declarations,
''' on short clips made with ffmpeg.
''' </summary>
<Collection("WinForms")>
Public Class EngineTests

    Private Const MSG_CONVERTER_END As Integer = 2025
    Private Const MSG_CONVERTER_CHANGE As Integer = 2026

    ''' <summary>
    ''' A window that keeps the messages posted to it, as the program's rows do.
    ''' </summary>
    Private Class MessageWindow
        Inherits Form
        Public ReadOnly Got As New List(Of Integer)
        Protected Overrides Sub DefWndProc(ByRef m As Message)
            If m.Msg = MSG_CONVERTER_END OrElse m.Msg = MSG_CONVERTER_CHANGE Then Got.Add(m.Msg * 10 + m.WParam.ToInt32())
            MyBase.DefWndProc(m)
        End Sub
        Public Function WaitFor(ByVal msg As Integer) As Boolean
            Dim limit As Date = Date.Now.AddSeconds(60)
            While Not Got.Contains(msg * 10) AndAlso Date.Now < limit
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Return Got.Contains(msg * 10)
        End Function
    End Class

    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "engine_" & Guid.NewGuid().ToString("N"))

    Private Shared Function FFmpeg(ByVal args As String) As String
        Dim p = Process.Start(New ProcessStartInfo("ffmpeg", "-v error -y " & args) With {.UseShellExecute = False})
        p.WaitForExit()
        Return p.ExitCode.ToString()
    End Function

    ''' <summary>
    ''' seconds of black 320x240 video at 25 fps with a tone, as an MP4 file.
    ''' </summary>
    Private Shared Function Clip(ByVal name As String, ByVal seconds As Integer) As String
        Directory.CreateDirectory(Dir)
        Dim f As String = Path.Combine(Dir, name)
        Assert.Equal("0", FFmpeg(String.Format("-f lavfi -i color=c=black:s=320x240:r=25:d={0} -f lavfi -i sine=d={0} -c:v mpeg4 -c:a aac -shortest ""{1}""", seconds, f)))
        Return f
    End Function

    Private Shared Function Uni(ByVal s As String) As IntPtr
        Return Marshal.StringToHGlobalUni(s)
    End Function

    Private Shared Function Info(ByVal file As String, ByRef result As Integer) As MediaInfo.DECODER_INFO
        Dim p As IntPtr
        result = EncoderDLL.GetMediaInfo(Uni(file), Uni(Path.Combine(Dir, "thumb.bmp")), p, 0)
        If result <> 0 Then Return Nothing
        Return CType(Marshal.PtrToStructure(p, GetType(MediaInfo.DECODER_INFO)), MediaInfo.DECODER_INFO)
    End Function

    Private Shared Function StartConvert(ByVal file As String, ByVal outfile As String, ByVal format As String, ByVal vcodec As String, ByVal acodec As String, ByVal width As Integer, ByVal height As Integer, ByVal window As Form) As Integer
        Dim r As Integer
        Dim item As New MediaInfo.MediaItem With {.FileName = file, .Info = Info(file, r)}
        item.Cbsize = Marshal.SizeOf(item)
        item.MediaEndPos = item.Info.m_Duration
        Dim opt As New MediaInfo.ConvertOption With {.outfile = outfile, .format = format, .vcodec = vcodec, .acodec = acodec, .width = width, .height = height, .unregistered = 1, .logofile = Path.Combine(Dir, "logo.png")}
        opt.cbSize = Marshal.SizeOf(opt)
        Dim pItem As IntPtr = Marshal.AllocHGlobal(item.Cbsize)
        Dim pOpt As IntPtr = Marshal.AllocHGlobal(opt.cbSize)
        Marshal.StructureToPtr(item, pItem, False)
        Marshal.StructureToPtr(opt, pOpt, False)
        Return EncoderDLL.VideoConverter_Convert(pItem, 1, pOpt, IntPtr.Zero, 0, 0, window.Handle)
    End Function

    Private Shared Function Pixel(ByVal file As String, ByVal x As Integer, ByVal y As Integer) As Color
        Dim bmp As String = Path.Combine(Dir, Guid.NewGuid().ToString("N") & ".bmp")
        Dim p As IntPtr
        Assert.Equal(0, EncoderDLL.GetMediaInfo2(Uni(file), Uni(bmp), p, 1000000L))
        Using b As New Bitmap(bmp)
            Return b.GetPixel(x * b.Width \ 320, y * b.Height \ 240)
        End Using
    End Function

    <Fact>
    Public Sub MediaInfoOfAClipAndAFrameImage()
        Dim r As Integer
        Dim i As MediaInfo.DECODER_INFO = Info(Clip("info.mp4", 2), r)
        Assert.Equal(0, r)
        Assert.InRange(i.m_Duration, 1900000L, 2100000L)
        Assert.Equal(320, i.m_Width)
        Assert.Equal(240, i.m_Height)
        Assert.Equal(25, i.m_FrameRateNum \ i.m_FrameRateDen)
        Assert.Equal(1, i.m_AudioStreamCount)
        Assert.Equal(44100, i.m_AudioStreamInfo(0).m_SampleRate)
        Assert.Equal(Path.Combine(Dir, "thumb.bmp"), i.m_Thumbnail)
        Assert.Equal(Color.Black.ToArgb(), Pixel(Path.Combine(Dir, "info.mp4"), 160, 120).ToArgb())
    End Sub

    <Fact>
    Public Sub ConversionToTwoFormatsWithTheTrialMarkEndsWithTheEndMessage()
        Dim src As String = Clip("src.mp4", 2)
        FFmpeg("-f lavfi -i color=c=white:s=64x64 -frames:v 1 """ & Path.Combine(Dir, "logo.png") & """")
        Using w As New MessageWindow
            For Each t As String() In {New String() {"out.mp4", "mp4", "libx264", "aac", "h264", "mov,mp4"}, New String() {"out.avi", "avi", "mpeg4", "libmp3lame", "mpeg4", "avi"}}
                w.Got.Clear()
                Dim outfile As String = Path.Combine(Dir, t(0))
                Assert.Equal(0, StartConvert(src, outfile, t(1), t(2), t(3), 0, 0, w))
                Assert.True(w.WaitFor(MSG_CONVERTER_END))
                Assert.DoesNotContain(MSG_CONVERTER_CHANGE * 10 + 5, w.Got)
                Assert.Equal(EncoderDLL.DvdMark_GetDuration(), EncoderDLL.DvdMark_GetCurrentTime())
                Assert.InRange(EncoderDLL.DvdMark_GetDuration(), 1900000L, 2100000L)
                Dim p = Process.Start(New ProcessStartInfo("ffprobe", "-v error -show_entries stream=codec_name:format=format_name -of csv=p=0 """ & outfile & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim probe As String = p.StandardOutput.ReadToEnd()
                Assert.StartsWith(t(4), probe)
                Assert.Contains(t(5), probe)
                ' The trial mark: the white logo in the middle of the black picture.
                Assert.True(Pixel(outfile, 160, 120).GetBrightness() > 0.8)
                Assert.True(Pixel(outfile, 10, 10).GetBrightness() < 0.2)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AbortStopsAConversionShowingProgressAndLeavesNoFile()
        Dim src As String = Clip("long.mp4", 30)
        Dim outfile As String = Path.Combine(Dir, "aborted.mp4")
        Using w As New MessageWindow
            Assert.Equal(0, StartConvert(src, outfile, "mp4", "libx264", "aac", 1920, 1080, w))
            Dim limit As Date = Date.Now.AddSeconds(30)
            While EncoderDLL.DvdMark_GetCurrentTime() = 0 AndAlso Date.Now < limit
                Threading.Thread.Sleep(20)
            End While
            Dim cur As Long = EncoderDLL.DvdMark_GetCurrentTime()
            Assert.InRange(cur, 1L, 29000000L)
            Assert.InRange(EncoderDLL.DvdMark_GetDuration(), 29900000L, 30100000L)
            Assert.Equal(0, EncoderDLL.DvdMark_Abort())
            Assert.True(w.WaitFor(MSG_CONVERTER_END))
            Assert.DoesNotContain(MSG_CONVERTER_CHANGE * 10 + 5, w.Got)
            Assert.False(File.Exists(outfile))
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatIsNoVideoIsRefused()
        Directory.CreateDirectory(Dir)
        Dim f As String = Path.Combine(Dir, "text.mp4")
        File.WriteAllText(f, "not a video")
        Dim r As Integer
        Info(f, r)
        Assert.NotEqual(0, r)
        Using w As New MessageWindow
            Dim opt As New MediaInfo.ConvertOption With {.outfile = Path.Combine(Dir, "no.mp4"), .format = "mp4"}
            Dim item As New MediaInfo.MediaItem With {.FileName = f}
            Dim pItem As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(item))
            Dim pOpt As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(opt))
            Marshal.StructureToPtr(item, pItem, False)
            Marshal.StructureToPtr(opt, pOpt, False)
            Assert.NotEqual(0, EncoderDLL.VideoConverter_Convert(pItem, 1, pOpt, IntPtr.Zero, 0, 0, w.Handle))
        End Using
    End Sub

End Class

''' <summary>
''' The conversion queue of the main window, from its Start button to the files in the output
''' folder, with the real engine.
''' </summary>
<Collection("WinForms")>
Public Class ConverterQueueTests

    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "convq_" & Guid.NewGuid().ToString("N"))
    Private Shared ReadOnly NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic

    Private Shared Function Clip(ByVal name As String, ByVal seconds As Integer) As String
        Directory.CreateDirectory(Dir)
        Dim f As String = Path.Combine(Dir, name)
        Process.Start(New ProcessStartInfo("ffmpeg", String.Format("-v error -y -f lavfi -i testsrc=s=320x240:r=25:d={0} -f lavfi -i sine=d={0} -c:v mpeg4 -c:a aac -shortest ""{1}""", seconds, f)) With {.UseShellExecute = False}).WaitForExit()
        Return f
    End Function

    Private Shared Function WaitUntil(ByVal done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(60)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    Private Shared Function Probe(ByVal entries As String, ByVal file As String) As String
        Dim p = Process.Start(New ProcessStartInfo("ffprobe", "-v error -show_entries " & entries & " -of csv=p=0 """ & file & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return p.StandardOutput.ReadToEnd().Trim()
    End Function

    Private Shared Function Duration(ByVal file As String) As Double
        Return Double.Parse(Probe("format=duration", file), Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The main window with a row per file, every row on the MP4 profile, the output going to a
    ''' fresh folder. The start-up registration dialog and the message boxes are closed as they
    ''' open; states gets each row's states in order.
    ''' </summary>
    Private Shared Function Queue(ByVal files() As String, ByVal states As Dictionary(Of String, List(Of ConvertStates))) As MainForm
        AppInfo.SysSetInfo.LoadSysSetInfo()
        AppInfo.SysSetInfo.SysUserSetInfo.Options.UseAutoUpdate = False
        AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath = Path.Combine(Dir, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath)
        WELVALIX.SkinsManager.SkinOption.LoadLanguages(Application.StartupPath & "\lang")
        WELVALIX.SkinsManager.SkinOption.LoadSkins(Application.StartupPath & "\skins")
        WELVALIX.SkinsManager.SkinOption.SetInfo("default", "en_us")
        AppInfo.SysSetInfo.LoadSucess = True
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.OfType(Of Form)().ToList()
                                        If TypeOf f Is Regist OrElse TypeOf f Is ShowMessage Then f.Close()
                                    Next
                                End Sub
        closer.Start()
        ' Only this window listens to the queue (the event is shared by the windows of other tests).
        GetType(ConverterManager).GetField("ConvertStateChangedEvent", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        Dim form As New MainForm()
        AddHandler form.Disposed, Sub() closer.Dispose()
        form.Show()
        WaitUntil(Function() ConverterManager.ConvertProFile.ProfileInfos_Display.Count > 0 AndAlso Not Application.OpenForms.OfType(Of Regist)().Any())
        GetType(MainForm).GetMethod("AddFiles", NonPublic).Invoke(form, New Object() {files, False})
        WaitUntil(Function() form.TaskView.ItemsList.Count = files.Length)
        Dim mp4 As Integer = ConverterManager.ConvertProFile.ProfileInfos_Display.Find(Function(p) p.ExtName = "mp4").Id
        For Each row As TaskViewItem In form.TaskView.ItemsList
            row.ConverterTypeId = mp4
            Dim list As New List(Of ConvertStates)
            states(row.VideoOutName) = list
            AddHandler row.ConvertStateChanged, Sub(sender As Object, old As ConvertStates) list.Add(CType(sender, TaskViewItem).ConvertState)
        Next
        Return form
    End Function

    Private Shared Sub Start(ByVal form As MainForm)
        GetType(MainForm).GetMethod("StartConverterBtn_Click", NonPublic).Invoke(form, New Object() {Nothing, EventArgs.Empty})
        Assert.True(WaitUntil(Function() Not ConverterManager.IsConverting))
    End Sub

    <Fact>
    Public Sub StartConvertsRowAfterRowPastAFailureIntoFreeNames()
        Dim gone As String = Clip("gone.mp4", 2)
        Dim states As New Dictionary(Of String, List(Of ConvertStates))
        Dim form As MainForm = Queue({gone, Clip("b.mp4", 2)}, states)
        Dim out As String = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        Try
            File.Delete(gone)
            ' Tags set on a row are written into its output after the conversion.
            Dim row As TaskViewItem = form.TaskView.ItemsList(1)
            Dim tags As MediaInfoDLL.MetaData = row.ItemConfigInfo.MetaDatInfo
            tags.Title = "Queue test"
            row.ItemConfigInfo.MetaDatInfo = tags
            row.ItemConfigInfo.IsLoadMetaInfo = True
            Dim taken As String = Path.Combine(out, "b.mp4")
            File.WriteAllText(taken, "earlier")
            Start(form)
            Assert.Equal("ALLOWCONVERT FAILED DEFAULT", String.Join(" ", states("gone")))
            Assert.Equal("ALLOWCONVERT CONVERTING SUCCESS DEFAULT", String.Join(" ", states("b")))
            Assert.Equal("earlier", File.ReadAllText(taken))
            Assert.InRange(Duration(Path.Combine(out, "b(1).mp4")), 1.9, 2.1)
            Assert.Equal("Queue test", Probe("format_tags=title", Path.Combine(out, "b(1).mp4")))
            Assert.Equal(2, Directory.GetFiles(out).Length)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ARowsStopAbortsItLeavingNoFileAndTheNextRowConverts()
        Dim states As New Dictionary(Of String, List(Of ConvertStates))
        Dim form As MainForm = Queue({Clip("long.mp4", 60), Clip("short.mp4", 2)}, states)
        Dim out As String = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        Try
            Dim running As TaskViewItem = form.TaskView.ItemsList(0)
            AddHandler running.ConvertStateChanged, Sub(sender As Object, old As ConvertStates)
                                                        If running.ConvertState = ConvertStates.CONVERTING Then
                                                            GetType(Control).GetMethod("OnClick", NonPublic).Invoke(running.Btn_Stop, New Object() {EventArgs.Empty})
                                                        End If
                                                    End Sub
            Start(form)
            Assert.Equal("ALLOWCONVERT CONVERTING STOPED DEFAULT", String.Join(" ", states("long")))
            Assert.Equal("ALLOWCONVERT CONVERTING SUCCESS DEFAULT", String.Join(" ", states("short")))
            Assert.Equal({Path.Combine(out, "short.mp4")}, Directory.GetFiles(out))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MergeMakesOneFileOfAllRows()
        Dim states As New Dictionary(Of String, List(Of ConvertStates))
        Dim form As MainForm = Queue({Clip("m1.mp4", 2), Clip("m2.mp4", 3)}, states)
        Dim out As String = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        Dim merge As Object = GetType(MainForm).GetProperty("Chk_MergeFiles", NonPublic).GetValue(form)
        Try
            merge.Checked = True
            Start(form)
            Assert.InRange(Duration(Path.Combine(out, "Merge Video.mp4")), 4.9, 5.2)
            Assert.Equal(1, Directory.GetFiles(out).Length)
            Assert.Equal(2, form.TaskView.ItemsList.Count)
            Assert.True(merge.Checked)
        Finally
            merge.Checked = False
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PreviewPlaysToItsEndAndSnapshotsAreNumberedPictures()
        Dim form As MainForm = Queue({Clip("p.mp4", 2)}, New Dictionary(Of String, List(Of ConvertStates)))
        Dim pics As String = Path.Combine(Dir, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pics)
        AppInfo.SysSetInfo.SysUserSetInfo.Options.SnapShotDir = pics
        AppInfo.SysSetInfo.SysUserSetInfo.Options.PicFormat = "png"
        Try
            form.TaskView.SelectedItem = form.TaskView.ItemsList(0)
            GetType(MainForm).GetMethod("StartPlay", NonPublic).Invoke(form, Nothing)
            Assert.Equal(VideoPlay.PlayerState.IsPlaying, VideoPlay.VideoPlayer.PlayState)
            VideoPlay.VideoPlayer.ClipPicture()
            VideoPlay.VideoPlayer.ClipPicture()
            Assert.True(WaitUntil(Function() VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.Finished))
            Assert.Equal({"00000.png", "00001.png"}, Directory.GetFiles(pics).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
            Using b As New Bitmap(Path.Combine(pics, "00001.png"))
                Assert.Equal(320, b.Width)
            End Using
        Finally
            VideoPlay.VideoPlayer.StopPlay()
            form.Dispose()
        End Try
    End Sub

End Class
