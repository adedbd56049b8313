Imports System.IO
Imports System.Reflection
Imports AVCHDConverter
Imports Xunit

''' <summary>
''' The main window's queue: files added through the engine become rows, the rest are named in one
''' message; in TaskView the rows' own buttons move and delete rows, and a delete passes the
''' selection on. The profile popup's Customize hides profiles from the popup.
''' </summary>
<Collection("WinForms")>
Public Class QueueTests

    ''' <summary>
    ''' One temp folder per test run, shared by every clip and file these tests write.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "queue_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Lookup flags for the private instance members reached through reflection below.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>
    ''' A 2 s test picture with a tone, written by ffmpeg.
    ''' </summary>
    Private Shared Function Clip(ByVal name As String) As String
        Directory.CreateDirectory(Dir)
        Dim f As String = Path.Combine(Dir, name)
        ' Makes a 320x240, 25 fps, 2 s test pattern with a 2 s sine tone, as mpeg4 video and AAC
        ' audio. -y overwrites a clip of the same name, and ffmpeg must be on the PATH because the
        ' shell is not used.
        Dim p = Process.Start(New ProcessStartInfo("ffmpeg", String.Format("-v error -y -f lavfi -i testsrc=s=320x240:r=25:d=2 -f lavfi -i sine=d=2 -c:v mpeg4 -c:a aac -shortest ""{0}""", f)) With {.UseShellExecute = False})
        p.WaitForExit()
        Return f
    End Function

    Private Shared Sub WaitUntil(ByVal done As Func(Of Boolean))
        ' Checks the condition every 20 ms while DoEvents keeps timers and posted messages
        ' running. After 30 s it returns anyway, and the caller's asserts decide.
        Dim limit As Date = Date.Now.AddSeconds(30)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Runs test on the main window as Program.Main opens it. The registration dialog of the
    ''' unregistered copy is closed, and so is every message box, its text kept in messages.
    ''' </summary>
    Private Shared Sub WithMainForm(ByVal test As Action(Of MainForm, List(Of String)))
        AppInfo.SysSetInfo.LoadSysSetInfo()
        ' Auto-update is switched off so that opening the window does not involve the update
        ' check.
        AppInfo.SysSetInfo.SysUserSetInfo.Options.UseAutoUpdate = False
        WELVALIX.SkinsManager.SkinOption.LoadLanguages(Application.StartupPath & "\lang")
        WELVALIX.SkinsManager.SkinOption.LoadSkins(Application.StartupPath & "\skins")
        ' The skin and language names match the defaults that StartupTests expects from a fresh
        ' settings file.
        WELVALIX.SkinsManager.SkinOption.SetInfo("default", "en_us")
        AppInfo.SysSetInfo.LoadSucess = True
        Dim messages As New List(Of String)
        ' A WinForms Timer ticks on this thread, and only while messages are pumped, which
        ' WaitUntil, DoEvents and any modal loop do. Every 100 ms it closes whatever dialog would
        ' otherwise block the test.
        Dim closer As New Timer With {.Interval = 100}
        Dim started As Date = Date.Now
        AddHandler closer.Tick, Sub()
                                    ' OpenForms is copied with ToList first, because closing a
                                    ' form while enumerating the live collection would change that
                                    ' collection.
                                    For Each f As Form In Application.OpenForms.OfType(Of Form)().ToList()
                                        ' A splash still up after 20 s has stayed for good.
                                        If TypeOf f Is FrmProcess AndAlso f.Visible AndAlso Date.Now > started.AddSeconds(20) Then
                                            messages.Add("splash stayed")
                                            f.Close()
                                        ElseIf TypeOf f Is Regist Then
                                            f.Close()
                                        ElseIf TypeOf f Is ShowMessage AndAlso f.Visible Then
                                            ' Only the label text is kept. Tests compare the whole
                                            ' list, so any unexpected box fails them.
                                            messages.Add(f.Controls.Find("Lab_Message", True)(0).Text)
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Dim form As New MainForm()
        Try
            form.Show()
            ' The window counts as ready once the shared catalogue has profiles to display and the
            ' registration dialog has been closed.
            WaitUntil(Function() ConverterManager.ConvertProFile.ProfileInfos_Display.Count > 0 AndAlso Not Application.OpenForms.OfType(Of Regist)().Any())
            test(form, messages)
        Finally
            closer.Stop()
            form.Dispose()
            ' ConvertProFile is shared and outlives the form, so its private _profileTool is
            ' disposed through reflection as well, before the next test opens a new window.
            CType(GetType(ProFileControls.ProfileManager).GetField("_profileTool", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(ConverterManager.ConvertProFile), IDisposable).Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AddFilesMakesARowPerVideoAndNamesTheRejectedFilesInOneMessage()
        WithMainForm(Sub(form, messages)
                         Dim one As String = Clip("one.mp4")
                         Dim text As String = Path.Combine(Dir, "notes.txt")
                         File.WriteAllText(text, "not a video")
                         Dim empty As String = Path.Combine(Dir, "empty.mp4")
                         ' A zero-byte file with a video extension shows that the file's content,
                         ' not only its name, decides whether it is rejected.
                         File.WriteAllBytes(empty, New Byte() {})
                         ' As the Add button passes the dialog's names: the splash shows until the
                         ' batch is done.
                         GetType(MainForm).GetMethod("StartAddFiles", Flags).Invoke(form, New Object() {New String() {one, text, Clip("two.avi"), empty}, True})

                         Dim rows As List(Of TaskViewItem) = form.TaskView.ItemsList
                         ' Each row's output name is the input file name without its extension.
                         Assert.Equal({"one", "two"}, rows.ConvertAll(Function(r) r.VideoOutName))
                         ' GetTotalTime is in microseconds: dividing by 1,000,000 and rounding
                         ' turns each 2 s clip into 2.
                         Assert.Equal({2L, 2L}, rows.ConvertAll(Function(r) CLng(Math.Round(r.GetTotalTime() / 1000000.0))))
                         Assert.All(rows, Sub(r) Assert.True(File.Exists(r.ThumbnailImagePath)))
                         ' No watermark yet, with a font the Edit dialog's Font button can open.
                         Assert.All(rows, Sub(r) Assert.Equal("Arial", New Font(r.ItemConfigInfo.MediaItemInfo.WaterMarkInfo.fontInfo.fontName, r.ItemConfigInfo.MediaItemInfo.WaterMarkInfo.fontInfo.fontSize).OriginalFontName))
                         ' The first row added becomes the selected one.
                         Assert.Same(rows(0), form.TaskView.SelectedItem)
                         ' Rows are laid out top to bottom in the order they were added.
                         Assert.True(rows(1).Top >= rows(0).Bottom)
                         ' The message is the heading followed by each rejected path on its own
                         ' line, joined with CrLf.
                         Assert.Equal({"File add fail:" & vbCrLf & text & vbCrLf & empty}, messages)
                         ' The splash must be hidden again once the batch has finished.
                         Assert.False(Application.OpenForms.OfType(Of FrmProcess)().Any(Function(f) f.Visible))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ADropKeepsOnlyFilesOfTheOpenDialogsTypes()
        WithMainForm(Sub(form, messages)
                         Dim text As String = Path.Combine(Dir, "drop.txt")
                         File.WriteAllText(text, "not a video")
                         ' ".mp" is only part of a listed type.
                         Dim part As String = Path.Combine(Dir, "drop.mp")
                         File.WriteAllText(part, "not a video")
                         ' Three dropped names: a .txt file, a .mp file whose extension is only a
                         ' prefix of .mp4, and a real clip.
                         Dim data As New DataObject(DataFormats.FileDrop, New String() {text, part, Clip("three.mp4")})
                         ' The drag arguments are built by hand with no key state, at 0,0, with
                         ' every effect allowed.
                         Dim drop As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                         ' The private drop handler is called directly, with the TaskView as
                         ' sender, as the drop event would call it.
                         GetType(MainForm).GetMethod("TView_DragDrop", Flags).Invoke(form, New Object() {form.TaskView, drop})

                         Assert.Equal({"three"}, form.TaskView.ItemsList.ConvertAll(Function(r) r.VideoOutName))
                         ' Files of other types are skipped without a message, unlike
                         ' StartAddFiles, which names its rejects.
                         Assert.Empty(messages)
                     End Sub)
    End Sub

    <Fact>
    Public Sub CustomizeHidesAProfileFromThePopup()
        WithMainForm(Sub(form, messages)
                         Dim pm As ProFileControls.ProfileManager = ConverterManager.ConvertProFile
                         Dim box = CType(GetType(ProFileControls.ProfileManager).GetField("_profileBox", Flags).GetValue(pm), ProFileControls.ProfileBox)
                         ' Recent profiles stay shown whatever is unchecked; none here.
                         AppInfo.SysSetInfo.SysUserSetInfo.RecentList.Clear()
                         ' The first two profiles of group 1: one stays checked and the other is
                         ' unchecked in the dialog.
                         Dim kept As ProFileControls.ProfileInfo = pm.GetProfileInfos(1)(0)
                         Dim hidden As ProFileControls.ProfileInfo = pm.GetProfileInfos(1)(1)
                         ' A second timer plays the user. The click below does not return until
                         ' FrmCustomize closes, so the dialog can only be driven from a tick.
                         Dim user As New Timer With {.Interval = 200}
                         AddHandler user.Tick, Sub()
                                                   Dim dialog = Application.OpenForms.OfType(Of FrmCustomize)().FirstOrDefault(Function(f) f.Visible)
                                                   If dialog Is Nothing Then Return
                                                   ' The timer is stopped first, so a later tick cannot
                                                   ' act on the same dialog again.
                                                   user.Stop()
                                                   ' The group opened, a click on the profile's check box left of its name, then Ok.
                                                   Dim node As TreeNode = dialog.treeView1.Nodes(hidden.GroupID.ToString()).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Tag Is hidden)
                                                   node.Parent.Expand()
                                                   ' Expanding the group first gives the node real
                                                   ' bounds. The click lands 30 px left of the label,
                                                   ' where the check box sits, so the node's check
                                                   ' state toggles as it would for a real click.
                                                   GetType(TreeView).GetMethod("OnNodeMouseClick", Flags).Invoke(dialog.treeView1, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X - 30, node.Bounds.Y + 5)})
                                                   GetType(Control).GetMethod("OnClick", Flags).Invoke(dialog.Controls.Find("Btn_Ok", True)(0), {EventArgs.Empty})
                                               End Sub
                         user.Start()
                         ' OnClick is protected, so the Customize button is pressed through
                         ' reflection.
                         GetType(Control).GetMethod("OnClick", Flags).Invoke(box.Controls("btn_custom"), {EventArgs.Empty})

                         ' Show opens on the kept profile's group, where both profiles would be
                         ' listed if neither were hidden.
                         pm.Show(New Point(10, 10), kept.Id)
                         Dim shown = box.Controls("pan_sub").Controls.OfType(Of ProFileControls.ProfileBoxItem)().Select(Function(i) i.ID).ToList()
                         Assert.Contains(kept.Id, shown)
                         Assert.DoesNotContain(hidden.Id, shown)
                     End Sub)
    End Sub

    <Fact>
    Public Sub TheWindowStartsAsAnEmptyQueueWithTheSavedApplyToAll()
        ' The setting is saved as off before the window opens, so the check box must take its
        ' state from the file.
        AppInfo.SysSetInfo.LoadSysSetInfo()
        AppInfo.SysSetInfo.SysUserSetInfo.IsApplyToAll = False
        AppInfo.SysSetInfo.SaveSteup()
        Try
            WithMainForm(Sub(form, messages)
                             Assert.False(CType(form.Controls.Find("Chk_ApplyToAll", True)(0), CheckBox).Checked)
                             Assert.False(AppInfo.SysSetInfo.SysUserSetInfo.IsApplyToAll)
                             ' With an empty queue each of these buttons must start disabled. The
                             ' control name is the assert message, which tells which one failed.
                             For Each name As String In {"Btn_StartConverter", "Btn_Trim", "Btn_Edit", "btn_3dEdit", "Btn_ConverterType", "Btn_Option"}
                                 Assert.False(form.Controls.Find(name, True)(0).Enabled, name)
                             Next
                         End Sub)
        Finally
            ' The setting is saved as on again, so later tests start from that value.
            AppInfo.SysSetInfo.SysUserSetInfo.IsApplyToAll = True
            AppInfo.SysSetInfo.SaveSteup()
        End Try
    End Sub

    ''' <summary>
    ''' A shown TaskView (rows count as shown only inside a shown window) with named rows.
    ''' </summary>
    Private Shared Function NewView(ByVal host As Form, ByVal ParamArray names() As String) As TaskView
        ' ElementLineSpacing of 2 is the gap between rows that the layout asserts check.
        Dim view As New TaskView With {.Size = New Size(470, 400), .ElementLineSpacing = 2}
        ' No skin is loaded for this view, so every row-button image property gets an empty
        ' BtnBmp.
        view.ListItemsAudioStreamBtnImage = New TaskView.BtnBmp()
        view.ListItemsDeleteBtnImage = New TaskView.BtnBmp()
        view.ListItemsMediaDataBtnImage = New TaskView.BtnBmp()
        view.ListItemsMoveDownBtnImage = New TaskView.BtnBmp()
        view.ListItemsMoveUpBtnImage = New TaskView.BtnBmp()
        view.ListItemsStopBtnImage = New TaskView.BtnBmp()
        view.ListItemsStopBtnImageB = New TaskView.BtnBmp()
        host.Controls.Add(view)
        host.Show()
        For Each name As String In names
            ' Each row is appended at the current end of the list.
            view.AddItem(New TaskViewItem With {.VideoOutName = name}, view.ItemsList.Count)
        Next
        Return view
    End Function

    Private Shared Function Names(ByVal view As TaskView) As String()
        Return view.ItemsList.ConvertAll(Function(r) r.VideoOutName).ToArray()
    End Function

    ''' <summary>
    ''' A click on one of the row's buttons (Btn_MoveUp, Btn_MoveDown, Btn_Delete).
    ''' </summary>
    Private Shared Sub Press(ByVal view As TaskView, ByVal name As String, ByVal button As String)
        Dim row As TaskViewItem = view.ItemsList.Find(Function(r) r.VideoOutName = name)
        ' The private handler, such as Btn_MoveUp_Click, is invoked with the row as sender.
        GetType(TaskViewItem).GetMethod(button & "_Click", Flags).Invoke(row, New Object() {row, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub MovesPassTheNextShownRowAndRowsLieInOrder()
        Using host As New Form With {.ClientSize = New Size(500, 420)}
            Dim view As TaskView = NewView(host, "A", "B", "C", "D")
            ' B moves up past A. A second MoveUp with B already on top leaves the order unchanged.
            Press(view, "B", "Btn_MoveUp")
            Assert.Equal({"B", "A", "C", "D"}, Names(view))
            Press(view, "B", "Btn_MoveUp")
            Assert.Equal({"B", "A", "C", "D"}, Names(view))
            ' A moves down past C, giving B, C, A, D.
            Press(view, "A", "Btn_MoveDown")
            Assert.Equal({"B", "C", "A", "D"}, Names(view))

            ' A hidden row (a trimmed parent) is passed over and takes no room.
            view.ItemsList(1).Visible = False
            ' Index 1 is C, now hidden, so A moves up past B, the next shown row, which gives A,
            ' B, C, D.
            Press(view, "A", "Btn_MoveUp")
            Assert.Equal({"A", "B", "C", "D"}, Names(view))
            ' SortItems(Nothing) lays the rows out again. Hidden C keeps its place in the list but
            ' takes no room, so the tops are 2, then each previous row's bottom plus 2.
            view.SortItems(Nothing)
            Dim shown As List(Of TaskViewItem) = view.ItemsList.FindAll(Function(r) r.Visible)
            Assert.Equal({"A", "B", "D"}, shown.ConvertAll(Function(r) r.VideoOutName))
            Assert.Equal(2, shown(0).Top)
            Assert.Equal(shown(0).Bottom + 2, shown(1).Top)
            Assert.Equal(shown(1).Bottom + 2, shown(2).Top)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingTheSelectedRowSelectsTheNextOneElseThePreviousOne()
        Using host As New Form With {.ClientSize = New Size(500, 420)}
            Dim view As TaskView = NewView(host, "A", "B", "C")
            Dim changes As Integer = 0
            AddHandler view.SelectedItemChanged, Sub() changes += 1
            view.SelectedItem = view.ItemsList(1)

            ' Deleting the selected B selects C, the row after it.
            Press(view, "B", "Btn_Delete")
            Assert.Equal({"A", "C"}, Names(view))
            Assert.Equal("C", view.SelectedItem.VideoOutName)
            Assert.True(view.SelectedItem.Selected)

            ' Deleting a row that is not selected leaves the selection as it was.
            Press(view, "A", "Btn_Delete")
            Assert.Equal("C", view.SelectedItem.VideoOutName)

            ' E is inserted at index 0, so C is now last, and deleting it selects E, the row
            ' before it.
            view.AddItem(New TaskViewItem With {.VideoOutName = "E"}, 0)
            Press(view, "C", "Btn_Delete")
            Assert.Equal("E", view.SelectedItem.VideoOutName)

            Press(view, "E", "Btn_Delete")
            ' Deleting the only row leaves no selection. The four changes are B set by hand, then
            ' C, E and Nothing; deleting A raised none.
            Assert.Null(view.SelectedItem)
            Assert.Equal(4, changes)
        End Using
    End Sub
End Class
