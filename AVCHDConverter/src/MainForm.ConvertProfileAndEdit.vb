' Main-form handlers for the conversion run, the output-profile picker and a few menu and window
' actions. When the converter reports a state change, the form locks or unlocks its editing
' controls. In merge mode it also swaps the task list for a single merge entry and puts the saved
' items back afterwards; the saved list and the remembered selection are form fields that carry
' over from the start of a run to its end. Profile handlers rebuild which groups and profiles the
' picker shows and keep a most-recent-first list of chosen type ids. Other members copy media
' data, grab a preview frame through the encoder library, or open help pages.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Environment
Imports Microsoft.Win32
Imports System.Drawing.Text
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Const MSG_RENDER_END As Integer = &H7EA

    Private Sub ConverterManager_ConvertStateChanged(sender As System.Object, e As System.EventArgs)
        ' The state event can be raised off the UI thread. BeginInvoke re-queues this handler on
        ' the form's thread and returns at once, so the controls are only touched after the
        ' handler re-runs there. A run stopped by the program's exit finds the window gone.
        If Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Dim d As New Action(Of Object, EventArgs)(AddressOf ConverterManager_ConvertStateChanged)
            Dim parm() As Object = {sender, e}
            Me.BeginInvoke(d, parm)
            Exit Sub
        End If

        ' Starting branch: the item list and selection are saved here, and the ending branch below
        ' restores them, so both branches must stay symmetric.
        If ConverterManager.IsConverting Then
            If ConverterManager.IsMergeFiles Then
                ' The original items are kept so the view can show one merge entry while
                ' converting. Index 0 is read below, so merge mode needs at least one queued item.
                Me.ItemsTempConverter = Me.TaskView.ItemsList

                Me.TaskView.Controls.Clear()

                Dim mergeItem As New TaskViewItem
                ' The merge entry is placed on the first row, offset by the current scroll
                ' position so it lines up with the visible area.
                Dim ElementLocationY As Integer = Me.TaskView.ElementLineSpacing - Me.TaskView.VerticalScroll.Value
                mergeItem.IsShowMetaBtn = Me.TaskView.isShowMetaBtn
                mergeItem.Location = New Point(Me.TaskView.ElementColumnSpancing, ElementLocationY)
                mergeItem.Width = Me.TaskView.Width - Me.TaskView.ElementColumnSpancing * 2
                mergeItem.VideoOutName = "Merge Video"
                ' The merge output takes the converter type of the first queued item.
                mergeItem.ConverterTypeId = ItemsTempConverter(0).ConverterTypeId
                Me.TaskView.Controls.Add(mergeItem)

                mergeItem.ConvertState = ConvertStates.ALLOWCONVERT

            End If

            Btn_Reg.Enabled = False
            Me.registToolStripMenuItem.Enabled = Btn_Reg.Enabled
            Btn_Browse.Enabled = False

            Btn_StartConverter.Enabled = False
            Btn_AddFile.Enabled = False
            addFIlesToolStripMenuItem.Enabled = Btn_AddFile.Enabled
            Btn_Trim.Enabled = False
            Me.ClipMenuItem.Enabled = Btn_Trim.Enabled
            Me.trimToolStripMenuItem.Enabled = Me.ClipMenuItem.Enabled

            Btn_Split.Enabled = False
            Me.SplitMenuItem.Enabled = Btn_Split.Enabled
            Me.splitToolStripMenuItem.Enabled = Me.SplitMenuItem.Enabled

            btn_3dEdit.Enabled = False
            Btn_Edit.Enabled = btn_3dEdit.Enabled
            EditMenuItem_3d.Enabled = Btn_Edit.Enabled
            EditMenuItem.Enabled = EditMenuItem_3d.Enabled
            Me.editToolStripMenuItem1.Enabled = EditMenuItem.Enabled
            Me.editToolStripMenuItem.Enabled = False
            Chk_MergeFiles.Visible = False
            Chk_ApplyToAll.Enabled = False
            deleteAllToolStripMenuItem.Enabled = False
            deleteToolStripMenuItem.Enabled = False

            Btn_StopConvert.Visible = True
            Btn_StartConverter.Visible = False


            ' The selection is remembered and cleared so it can't be changed mid-run; it is put
            ' back when the run ends.
            pliConvert = Me.TaskView.SelectedItem
            Me.TaskView.SelectedItem = Nothing

            For Each li As TaskViewItem In Me.TaskView.ItemsList
                If li.Visible Then
                    li.ConvertState = ConvertStates.ALLOWCONVERT
                End If
            Next

        Else
            If ConverterManager.IsMergeFiles AndAlso Not ItemsTempConverter Is Nothing AndAlso ItemsTempConverter.Count > 0 Then

                ' Only the first TaskViewItem found, which is the merge entry, is reset before the
                ' saved items replace it.
                For Each uc In Me.TaskView.Controls
                    Dim li As TaskViewItem = TryCast(uc, TaskViewItem)
                    If Not li Is Nothing Then
                        li.ConvertState = ConvertStates.DEFAULT
                        Exit For
                    End If
                Next

                Me.TaskView.Controls.Clear()
                ' The saved items go back into the view in their stored order, and the field is
                ' cleared so a later run starts fresh.
                Me.TaskView.Controls.AddRange(ItemsTempConverter.ToArray())
                ItemsTempConverter = Nothing
            End If

            For Each li As TaskViewItem In Me.TaskView.ItemsList
                If li.Visible Then
                    ' A failure on one item is logged and skipped so the remaining items and
                    ' controls are still restored.
                    Try
                        li.ConvertState = ConvertStates.DEFAULT
                    Catch ex As Exception
                        MessageManager.LogManager.WriteLineError("Failed to change ListItem state to default, error:" + ex.Message + ".")
                    End Try
                End If
            Next

            Btn_Browse.Enabled = True
            Btn_Reg.Enabled = True
            Me.registToolStripMenuItem.Enabled = Btn_Reg.Enabled
            Me.editToolStripMenuItem.Enabled = True
            Chk_MergeFiles.Visible = True
            Btn_AddFile.Enabled = True
            addFIlesToolStripMenuItem.Enabled = Btn_AddFile.Enabled
            Btn_StopConvert.Visible = False
            Btn_StartConverter.Visible = True

            Me.TaskView.SelectedItem = pliConvert
            ' This runs the view's control-changed handler directly, with no event args, after the
            ' selection is restored.
            TView_ControlChanged(Me.TaskView, Nothing)
            ' The prompt only appears for a successful run; a Yes answer reuses the
            ' open-output-folder click handler.
            If ConverterManager.IsSuccess Then
                If ShowMessage.MsgBox.Show("Information", "Conversion finished! Open the folder now?", ShowMessage.MsgBtn.YesNo, ShowMessage.MsgPicBox.Error, False) Then
                    Btn_OpenOutPath_Click(Btn_OpenOutPath, New System.EventArgs())
                End If
            End If
        End If
        Me.TaskView.Refresh()
    End Sub

    Private Sub ConverterManager_ConvertStateChanged2(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub ConverterTypeBtn_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Btn_ConverterType.MouseClick
        ' The box is positioned above the button: its top is the button's screen Y minus the box
        ' height, so its bottom edge meets the button.
        Dim loc As Point = Me.PointToScreen(Btn_ConverterType.Location)
        ConverterManager.ConvertProFile.Show(New Point(loc.X, loc.Y - ConverterManager.ConvertProFile.ProfileBoxSize.Height), Me.TaskView.SelectedItem.ConverterTypeId)
    End Sub

    ''' <summary>
    ''' The dialog tree is filled from the picker's groups, and on OK the picker's display lists are
    ''' rebuilt from what the user checked.
    ''' </summary>
    Private Sub ConvertProFile_CustomizeButtonClick(sender As Object, e As EventArgs)
        Dim frmCustomized As New FrmCustomize()

        frmCustomized.treeView1.Nodes.Clear()
        frmCustomized.imageList1.Images.Clear()
        Dim imageIndex As Integer = 0
        Dim recent As ProFileControls.ProfileGroup = Nothing
        For Each group As ProFileControls.ProfileGroup In ConverterManager.ConvertProFile.AllGroups
            ' The group with id 1000 gets no tree node; it is kept aside and re-added first to the
            ' display groups after the dialog.
            If group.id = 1000 Then
                recent = group
                Continue For
            End If

            Dim thumb As Image = ConverterManager.ConvertProFile.GetThumbnails(group.icon)
            frmCustomized.imageList1.Images.Add(group.id, thumb)
            ' imageIndex rises by one per group added, matching the order images were added, so
            ' each group node points at its own thumbnail.
            Dim node As TreeNode = frmCustomized.treeView1.Nodes.Add(group.id.ToString(), group.title, imageIndex)
            node.Tag = group
            node.SelectedImageIndex = imageIndex
            node.StateImageIndex = 0
            imageIndex += 1
            For Each info As ProFileControls.ProfileInfo In ConverterManager.ConvertProFile.GetProfileInfos(group.id)
                Dim sonNode As TreeNode = node.Nodes.Add("", info.Name, -2)
                sonNode.Tag = info
                sonNode.ImageKey = "a"
                sonNode.SelectedImageKey = "a"
                sonNode.StateImageIndex = 0
                ' A profile starts checked when the picker already shows it. The parent's state
                ' image follows whichever child was processed last before CheckNodes is applied.
                If ConverterManager.ConvertProFile.ProfileInfos_Display.Contains(info) Then
                    sonNode.Checked = True
                    sonNode.StateImageIndex = 1
                    node.StateImageIndex = 1
                    frmCustomized.CheckNodes(sonNode)
                Else
                    sonNode.Checked = False
                    sonNode.StateImageIndex = 0
                    node.StateImageIndex = 0
                    frmCustomized.CheckNodes(sonNode)
                End If
            Next
        Next
        frmCustomized.ShowDialog()

        ' Cancelling leaves both display lists untouched.
        If frmCustomized.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            frmCustomized.Dispose()
            Exit Sub
        End If

        ConverterManager.ConvertProFile.ProfileInfos_Display.Clear()
        ConverterManager.ConvertProFile.ProfileGroup_Display.Clear()
        ConverterManager.ConvertProFile.ProfileGroup_Display.Add(recent)

        For Each group As TreeNode In frmCustomized.treeView1.Nodes
            ' A group is shown if it is checked or has state image index 2.
            If (group.Checked OrElse (group.StateImageIndex = 2)) Then
                ConverterManager.ConvertProFile.ProfileGroup_Display.Add(group.Tag)
            End If
            For Each info As TreeNode In group.Nodes
                Dim proInfo As ProFileControls.ProfileInfo = info.Tag
                ' A profile stays visible if checked, used by any item in the task list, or in the
                ' recent list, so in-use and recent types can't be hidden. Its group is then added
                ' if it isn't there yet.
                If (info.Checked OrElse HasSelectedNode(proInfo.Id) _
                        OrElse AppInfo.SysSetInfo.SysUserSetInfo.RecentList.Contains(proInfo.Id)) Then
                    ConverterManager.ConvertProFile.ProfileInfos_Display.Add(proInfo)
                    If Not ConverterManager.ConvertProFile.ProfileGroup_Display.Contains(group.Tag) Then
                        ConverterManager.ConvertProFile.ProfileGroup_Display.Add(group.Tag)
                    End If
                End If
            Next
        Next

        ' The box items and the recent entries are refreshed only after both display lists are
        ' complete.
        ConverterManager.ConvertProFile.SetProfileBoxItems()
        ConverterManager.ConvertProFile.SetRecentItems(AppInfo.SysSetInfo.SysUserSetInfo.RecentList.ToArray())
        frmCustomized.Dispose()

    End Sub

    ''' <summary>
    ''' IF conversion type is changed ,Save SysSetInfo
    ''' </summary>
    Private Sub ConvertProFile_SelectedItemChanged(sender As Object, e As ProFileControls.ProfileEventArgs)
        If e.Info Is Nothing Then
            Exit Sub
        End If

        Dim item As TaskViewItem = Me.TaskView.SelectedItem

        ' Nothing is saved when the chosen profile equals the item's current type.
        If Not e.Info.Id = item.ConverterTypeId Then
            item.ConverterTypeId = e.Info.Id
            AppInfo.SysSetInfo.SysUserSetInfo.VideTypeId = e.Info.Id
            TryCast(TopLevelControl, MainForm).LastConvertOptionChanged()
            If AppInfo.SysSetInfo.SysUserSetInfo.RecentList Is Nothing Then
                AppInfo.SysSetInfo.SysUserSetInfo.RecentList = New List(Of Integer)()
            End If

            ' Recent list upkeep: a known id is removed so it can move to the front. Otherwise the
            ' list is cut to six entries before inserting, so it holds at most seven. Example:
            ' nine entries plus a new id gives removals at index 6 down to six entries, then seven
            ' after the insert.
            If AppInfo.SysSetInfo.SysUserSetInfo.RecentList.Contains(e.Info.Id) Then
                AppInfo.SysSetInfo.SysUserSetInfo.RecentList.Remove(e.Info.Id)
            Else
                Dim i As Integer = 6
                While i < AppInfo.SysSetInfo.SysUserSetInfo.RecentList.Count
                    AppInfo.SysSetInfo.SysUserSetInfo.RecentList.RemoveAt(i)
                End While
            End If

            AppInfo.SysSetInfo.SysUserSetInfo.RecentList.Insert(0, e.Info.Id)
            ConverterManager.ConvertProFile.SetRecentItems(AppInfo.SysSetInfo.SysUserSetInfo.RecentList.ToArray())
        End If
    End Sub

    Private Sub CopyAudioStreams(ByVal sourceData As MediaInfoDLL.MediaInfo, ByVal targetData As MediaInfoDLL.MediaInfo)
        ' The target gets a new array of the source's length (the upper bound is Length - 1), so
        ' resizing one array never affects the other; an empty source gives an empty array.
        targetData.m_AudioStreamInfo = New MediaInfoDLL.AudioStremInfo(sourceData.m_AudioStreamInfo.Length - 1) {}
        For i As Integer = 0 To sourceData.m_AudioStreamInfo.Length - 1 Step 1
            targetData.m_AudioStreamInfo(i) = sourceData.m_AudioStreamInfo(i)
        Next
    End Sub

    ''' <summary>
    ''' Copies size bytes between two unmanaged blocks through a managed buffer; both pointers must
    ''' cover size bytes.
    ''' </summary>
    Private Sub CopyIntptr(ByVal dest As IntPtr, ByVal src As IntPtr, ByVal size As Integer)
        Dim tmp(size - 1) As Byte

        System.Runtime.InteropServices.Marshal.Copy(src, tmp, 0, size)
        System.Runtime.InteropServices.Marshal.Copy(tmp, 0, dest, size)
    End Sub

    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            ' For message 5 with a zero WParam, the form is made fully transparent and Timer_Start
            ' is enabled.
            Case 5
                Dim wparam As IntPtr = m.WParam
                If (wparam.ToInt32() = 0) Then
                    Opacity = 0
                    Timer_Start.Enabled = True
                End If
            ' The custom render-end message marks the video player as finished.
            Case MSG_RENDER_END
                VideoPlay.VideoPlayer.PlayState = VideoPlay.PlayerState.Finished
        End Select
        ' Every message, handled or not, still goes to the base procedure.
        MyBase.DefWndProc(m)

    End Sub

    Private Sub deleteAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles deleteAllToolStripMenuItem.Click
        If Not Me.TaskView.ItemsList.Count > 0 Then
            Exit Sub
        End If

        Me.TaskView.ClearItems()
    End Sub

    Private Sub deleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles deleteToolStripMenuItem.Click
        If Not Me.TaskView.SelectedItem Is Nothing Then
            Me.TaskView.DeleteItem(Me.TaskView.SelectedItem)
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (Me.components) Is Nothing Then
            Me.components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private Sub EditBtn_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Edit.Click, EditMenuItem.Click, editToolStripMenuItem1.Click
        ShowEdit(False)
    End Sub

    Private Sub ExitBtn_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

    Private Function GetNewImage(ByVal item As TaskViewItem) As String
        ' The directory is joined without a separator, so TempFileDir must end with one; the
        ' timestamp keeps each grab's file name distinct.
        Dim imagePathOut As String = AppInfo.SysSetInfo.SysUserSetInfo.TempFileDir + DateTime.Now.ToString("yyyyMMddhhmmssffff") + ".bmp"
        Dim pImage As IntPtr = IntPtr.Zero
        ' The paths are passed as unmanaged UTF-16 strings, freed in Finally even if the call
        ' throws.
        Dim pFileName As IntPtr = System.Runtime.InteropServices.Marshal.StringToHGlobalUni(item.ItemConfigInfo.MediaItemInfo.FileName)
        Dim pImagePathOut As IntPtr = System.Runtime.InteropServices.Marshal.StringToHGlobalUni(imagePathOut)
        Try
            ' The frame is taken 1000000 units past the item's start position. A return of 0 means
            ' the bitmap was written and its path is returned; any other code yields Nothing.
            If EncoderDLL.GetMediaInfoImg(pFileName, pImagePathOut, pImage, item.ItemConfigInfo.MediaItemInfo.MediaStartPos + 1000000L) = 0 Then
                Return imagePathOut
            Else
                Return Nothing
            End If
        Finally
            System.Runtime.InteropServices.Marshal.FreeHGlobal(pFileName)
            System.Runtime.InteropServices.Marshal.FreeHGlobal(pImagePathOut)
        End Try
    End Function

    ''' <summary>
    ''' Linear scan: True as soon as any queued item uses the given converter type id.
    ''' </summary>
    Private Function HasSelectedNode(ByVal p As Integer) As Boolean
        For Each v As TaskViewItem In Me.TaskView.ItemsList
            If v.ConverterTypeId = p Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub helpToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles helpToolStripMenuItem1.Click
        ' A non-empty LinkID is appended as a "#from=" fragment; otherwise the bare help address
        ' is opened in Iexplore.exe.
        If AppInfo.ReleaseInfo.LinkID <> "" Then
            Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.ProductHelp + "#from=" + AppInfo.ReleaseInfo.LinkID)
        Else
            Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.ProductHelp)
        End If
    End Sub

    Private Sub homepageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles homepageToolStripMenuItem.Click
        ' Same scheme as the help item, using the product page address.
        If AppInfo.ReleaseInfo.LinkID <> "" Then
            Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.ProductPage + "#from=" + AppInfo.ReleaseInfo.LinkID)
        Else
            Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.ProductPage)
        End If
    End Sub


End Class
