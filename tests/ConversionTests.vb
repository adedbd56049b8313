Imports System.IO
Imports Utility
Imports Xunit

''' <summary>
''' The conversion queue of the main window, from its Start button to the files in the output
''' folder, with the real engine.
''' </summary>
<Collection("WinForms")>
Public Class ConverterQueueTests

    ''' <summary>
    ''' One folder per test run, shared by every test in the class. Each Queue call makes a fresh
    ''' subfolder in it for output, so a test's Directory.GetFiles sees only its own results.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "convq_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Used to reach MainForm's private members (AddFiles, StartConverterBtn_Click, StartPlay,
    ''' Chk_MergeFiles) by reflection.
    ''' </summary>
    Private Shared ReadOnly NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic

    ''' <summary>
    ''' Makes a test clip with ffmpeg: a 320x240 test pattern at 25 fps plus a sine tone, both as
    ''' long as seconds, encoded mpeg4/aac. -shortest ends the file with the shorter stream and -y
    ''' overwrites an earlier clip of the same name.
    ''' </summary>
    Private Shared Function Clip(ByVal name As String, ByVal seconds As Integer) As String
        Directory.CreateDirectory(Dir)
        Dim f As String = Path.Combine(Dir, name)
        ' WaitForExit makes sure the file is complete before its path is returned; ffmpeg has to
        ' be on PATH, and its exit code is not checked.
        Process.Start(New ProcessStartInfo("ffmpeg", String.Format("-v error -y -f lavfi -i testsrc=s=320x240:r=25:d={0} -f lavfi -i sine=d={0} -c:v mpeg4 -c:a aac -shortest ""{1}""", seconds, f)) With {.UseShellExecute = False}).WaitForExit()
        Return f
    End Function

    ''' <summary>
    ''' Polls done every 20 ms for at most 60 s. DoEvents keeps the UI thread's message loop running
    ''' while the test thread waits, so window loading, the closer timer and the queue's state
    ''' changes can happen. A timeout returns False rather than throwing.
    ''' </summary>
    Private Shared Function WaitUntil(ByVal done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(60)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' Checked once more after the loop, so a condition met just at the deadline still counts.
        Return done()
    End Function

    ''' <summary>
    ''' Runs ffprobe for the given entries; csv=p=0 prints bare values without the section name, and
    ''' the trimmed standard output is returned once ffprobe closes it.
    ''' </summary>
    Private Shared Function Probe(ByVal entries As String, ByVal file As String) As String
        Dim p = Process.Start(New ProcessStartInfo("ffprobe", "-v error -show_entries " & entries & " -of csv=p=0 """ & file & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return p.StandardOutput.ReadToEnd().Trim()
    End Function

    Private Shared Function Duration(ByVal file As String) As Double
        ' Invariant culture because ffprobe writes a dot as decimal point, which a comma-decimal
        ' culture would misread.
        Return Double.Parse(Probe("format=duration", file), Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The main window with a row per file, every row on the MP4 profile, the output going to a
    ''' fresh folder. The start-up registration dialog and the message boxes are closed as they
    ''' open; states gets each row's states in order.
    ''' </summary>
    Private Shared Function Queue(ByVal files() As String, ByVal states As Dictionary(Of String, List(Of ConvertStates))) As MainForm
        ' The settings are loaded first, since the next lines overwrite some of them; auto-update
        ' is turned off for the test.
        AppInfo.SysSetInfo.LoadSysSetInfo()
        AppInfo.SysSetInfo.SysUserSetInfo.Options.UseAutoUpdate = False
        AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath = Path.Combine(Dir, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath)
        ' Languages and skins come from the program folder, and the default skin with en_us is
        ' chosen before the window is built.
        WELVALIX.SkinsManager.SkinOption.LoadLanguages(Application.StartupPath & "\lang")
        WELVALIX.SkinsManager.SkinOption.LoadSkins(Application.StartupPath & "\skins")
        WELVALIX.SkinsManager.SkinOption.SetInfo("default", "en_us")
        AppInfo.SysSetInfo.LoadSucess = True
        ' Every 100 ms tick closes any open Regist or ShowMessage window. ToList copies OpenForms
        ' first, because closing a form changes that collection while it is being enumerated.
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
        ' The profile popup goes with the window, as the program's exit disposes it (else its finalizer
        ' disposes it after the windows and Mono ends on an exception).
        AddHandler form.Disposed, Sub()
                                      ' Stopping the closer with the window keeps it from closing
                                      ' dialogs that belong to later tests.
                                      closer.Dispose()
                                      CType(GetType(ProFileControls.ProfileManager).GetField("_profileTool", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(ConverterManager.ConvertProFile), IDisposable).Dispose()
                                  End Sub
        form.Show()
        ' Waits until the profiles are listed and the registration dialog has been closed. The
        ' result is ignored, so after 60 s the test simply goes on.
        WaitUntil(Function() ConverterManager.ConvertProFile.ProfileInfos_Display.Count > 0 AndAlso Not Application.OpenForms.OfType(Of Regist)().Any())
        ' Rows are added through the private AddFiles and can appear later, hence the wait for one
        ' row per file.
        GetType(MainForm).GetMethod("AddFiles", NonPublic).Invoke(form, New Object() {files, False})
        WaitUntil(Function() form.TaskView.ItemsList.Count = files.Length)
        ' Find returns Nothing when no displayed profile has ExtName "mp4", and .Id would then
        ' throw, so the test needs such a profile.
        Dim mp4 As Integer = ConverterManager.ConvertProFile.ProfileInfos_Display.Find(Function(p) p.ExtName = "mp4").Id
        For Each row As TaskViewItem In form.TaskView.ItemsList
            row.ConverterTypeId = mp4
            Dim list As New List(Of ConvertStates)
            ' Keyed by output name, which the tests expect to be the file name without extension
            ' ("gone", "b"). The list is declared inside the loop, so each handler appends only to
            ' its own row's list.
            states(row.VideoOutName) = list
            AddHandler row.ConvertStateChanged, Sub(sender As Object, old As ConvertStates) list.Add(CType(sender, TaskViewItem).ConvertState)
        Next
        Return form
    End Function

    Private Shared Sub Start(ByVal form As MainForm)
        ' Clicks Start through its private handler, then asserts the queue finished within
        ' WaitUntil's 60 s.
        GetType(MainForm).GetMethod("StartConverterBtn_Click", NonPublic).Invoke(form, New Object() {Nothing, EventArgs.Empty})
        Assert.True(WaitUntil(Function() Not ConverterManager.IsConverting))
    End Sub

    <Fact>
    Public Sub StartConvertsRowAfterRowPastAFailureIntoFreeNames()
        ' The clip exists while it is queued, so its row is built, and is deleted just before
        ' Start, so that row's conversion fails.
        Dim gone As String = Clip("gone.mp4", 2)
        Dim states As New Dictionary(Of String, List(Of ConvertStates))
        Dim form As MainForm = Queue({gone, Clip("b.mp4", 2)}, states)
        Dim out As String = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        Try
            File.Delete(gone)
            ' Tags set on a row are written into its output after the conversion.
            Dim row As TaskViewItem = form.TaskView.ItemsList(1)
            ' The tags are read out, changed and assigned back as a whole; IsLoadMetaInfo makes
            ' the row's tags be written.
            Dim tags As MediaInfoDLL.MetaData = row.ItemConfigInfo.MetaDatInfo
            tags.Title = "Queue test"
            row.ItemConfigInfo.MetaDatInfo = tags
            row.ItemConfigInfo.IsLoadMetaInfo = True
            Dim taken As String = Path.Combine(out, "b.mp4")
            ' An existing b.mp4 in the output folder must survive: the converter is expected to
            ' pick the next free name, b(1).mp4.
            File.WriteAllText(taken, "earlier")
            Start(form)
            ' The failed row goes from ALLOWCONVERT straight to FAILED without CONVERTING, and the
            ' queue still goes on to the next row.
            Assert.Equal("ALLOWCONVERT FAILED DEFAULT", String.Join(" ", states("gone")))
            Assert.Equal("ALLOWCONVERT CONVERTING SUCCESS DEFAULT", String.Join(" ", states("b")))
            Assert.Equal("earlier", File.ReadAllText(taken))
            Assert.InRange(Duration(Path.Combine(out, "b(1).mp4")), 1.9, 2.1)
            Assert.Equal("Queue test", Probe("format_tags=title", Path.Combine(out, "b(1).mp4")))
            ' Two files: the earlier b.mp4 and b(1).mp4; the failed row leaves nothing.
            Assert.Equal(2, Directory.GetFiles(out).Length)
        Finally
            ' Disposed in Finally so the window and its closer timer go away even when an assert
            ' fails.
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ARowsStopAbortsItLeavingNoFileAndTheNextRowConverts()
        Dim states As New Dictionary(Of String, List(Of ConvertStates))
        ' The 60 s clip is long enough to still be converting when its Stop button is clicked.
        Dim form As MainForm = Queue({Clip("long.mp4", 60), Clip("short.mp4", 2)}, states)
        Dim out As String = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath
        Try
            Dim running As TaskViewItem = form.TaskView.ItemsList(0)
            ' Added after Queue's handler, so CONVERTING is recorded in states before the stop
            ' click.
            AddHandler running.ConvertStateChanged, Sub(sender As Object, old As ConvertStates)
                                                        If running.ConvertState = ConvertStates.CONVERTING Then
                                                            ' OnClick raises the button's Click event directly,
                                                            ' as a user click would.
                                                            GetType(Control).GetMethod("OnClick", NonPublic).Invoke(running.Btn_Stop, New Object() {EventArgs.Empty})
                                                        End If
                                                    End Sub
            Start(form)
            Assert.Equal("ALLOWCONVERT CONVERTING STOPED DEFAULT", String.Join(" ", states("long")))
            Assert.Equal("ALLOWCONVERT CONVERTING SUCCESS DEFAULT", String.Join(" ", states("short")))
            ' The stopped row leaves no partial file; only the next row's output is there.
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
        ' Held as Object, so Checked below is late bound.
        Dim merge As Object = GetType(MainForm).GetProperty("Chk_MergeFiles", NonPublic).GetValue(form)
        Try
            merge.Checked = True
            Start(form)
            ' The 2 s and 3 s clips together give about 5 s, with room for encoder rounding.
            Assert.InRange(Duration(Path.Combine(out, "Merge Video.mp4")), 4.9, 5.2)
            Assert.Equal(1, Directory.GetFiles(out).Length)
            ' Merging leaves both rows in the queue and the box still checked.
            Assert.Equal(2, form.TaskView.ItemsList.Count)
            Assert.True(merge.Checked)
        Finally
            ' Set back in Finally so the merge choice is not left on, even after a failed assert.
            merge.Checked = False
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PreviewPlaysToItsEndAndSnapshotsAreNumberedPictures()
        Dim form As MainForm = Queue({Clip("p.mp4", 2)}, New Dictionary(Of String, List(Of ConvertStates)))
        Dim pics As String = Path.Combine(Dir, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pics)
        ' Set after Queue, since Queue reloads the settings and would undo these values.
        AppInfo.SysSetInfo.SysUserSetInfo.Options.SnapShotDir = pics
        AppInfo.SysSetInfo.SysUserSetInfo.Options.PicFormat = "png"
        Try
            form.TaskView.SelectedItem = form.TaskView.ItemsList(0)
            GetType(MainForm).GetMethod("StartPlay", NonPublic).Invoke(form, Nothing)
            Assert.Equal(VideoPlay.PlayerState.IsPlaying, VideoPlay.VideoPlayer.PlayState)
            ' Two snapshots taken while playing; the test expects them to be numbered from 00000
            ' in five digits.
            VideoPlay.VideoPlayer.ClipPicture()
            VideoPlay.VideoPlayer.ClipPicture()
            Assert.True(WaitUntil(Function() VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.Finished))
            ' Sorted because GetFiles gives no order.
            Assert.Equal({"00000.png", "00001.png"}, Directory.GetFiles(pics).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
            Using b As New Bitmap(Path.Combine(pics, "00001.png"))
                ' 320 is the clip's width, so the snapshot is taken at the source size.
                Assert.Equal(320, b.Width)
            End Using
        Finally
            ' Playback is stopped before the window is disposed, even after a failed assert.
            VideoPlay.VideoPlayer.StopPlay()
            form.Dispose()
        End Try
    End Sub

End Class
