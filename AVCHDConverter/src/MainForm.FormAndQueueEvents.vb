' Runs the main window's start-up, shutdown prompt and file-list wiring, and keeps buttons and
' menu items in step with the task list. MainForm_Load waits for settings, applies the skin and
' hooks the TaskView, title and converter events. It also assigns the open-dialog filter, which
' the IsContains checks read when files are dragged in. Dropped or added files go through
' StartAddFiles, which calls AddFiles on the UI thread. The selected item drives the
' converter-type button and playback, and LastConvertOptionChanged can copy its settings to every
' other item.
Imports System.Threading

Imports WELVALIX.SkinsManager
Imports WELVALIX.Controls

Imports AVCHDConverter.VideoPlay
Imports AVCHDConverter.ConverterManager

Imports Utility
Imports Microsoft.Win32

Imports System.ComponentModel
Imports ProFileControls

Partial Public Class MainForm
    Inherits Form


#Region "Files Verify"
    ''' <summary>
    ''' Returns True at the first name that passes the single-name check, and False for an empty
    ''' array.
    ''' </summary>
    Private Function IsContains(ByVal fileNames() As String) As Boolean
        Dim bVersea As Boolean = False
        For Each file As String In fileNames
            bVersea = IsContains(file)
            If bVersea Then
                Return bVersea
            End If
        Next
        Return bVersea
    End Function
    ''' <summary>
    ''' Path.GetExtension gives "" for a name with no extension, so Length &gt; 2 needs a dot
    ''' plus at least two characters (".ts" passes). The match is against the patterns in the
    ''' dialog's filter text, so it depends on the Filter that MainForm_Load assigns.
    ''' </summary>
    Private Function IsContains(ByVal item As String) As Boolean
        Dim extName As String = System.IO.Path.GetExtension(item)
        If extName.Length <= 2 Then
            Return False
        End If
        ' The filter text alternates description and pattern list, so only the odd entries hold
        ' patterns. With "Video|*.mts;*.m2ts", parts(1) is "*.mts;*.m2ts", and "clip.MTS" matches
        ' because the comparison ignores case.
        Dim parts() As String = OpenVideoDialog.Filter.Split("|"c)
        For i As Integer = 1 To parts.Length - 1 Step 2
            For Each pattern As String In parts(i).Split(";"c)
                If String.Equals(pattern.Trim(), "*" & extName, StringComparison.OrdinalIgnoreCase) Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
#End Region

#Region "Convert Option"
    ''' <summary>
    ''' Does nothing without a selection. With apply-to-all checked, every other item takes the
    ''' selected item's converter type, frame rate and convert option. It then refreshes the
    ''' converter-type button from the selected item's profile.
    ''' </summary>
    Public Sub LastConvertOptionChanged()
        If Me.TaskView.SelectedItem Is Nothing Then
            Return
        End If
        If Chk_ApplyToAll.Checked Then
            For Each item As TaskViewItem In Me.TaskView.ItemsList
                If item IsNot Me.TaskView.SelectedItem Then
                    item.ConverterTypeId = Me.TaskView.SelectedItem.ConverterTypeId
                    Dim newOption As MediaInfoDLL.ConvertOption = Me.TaskView.SelectedItem.ItemConfigInfo.ConvertOptionInfo
                    Dim oldOption As MediaInfoDLL.ConvertOption = item.ItemConfigInfo.ConvertOptionInfo
                    ' Each target keeps its own output file and split time in the option it
                    ' receives, so items never share one output name.
                    newOption.outfile = oldOption.outfile
                    newOption.m_SplitTime = oldOption.m_SplitTime
                    item.ItemConfigInfo.FrameRateSected = Me.TaskView.SelectedItem.ItemConfigInfo.FrameRateSected

                    item.ItemConfigInfo.ConvertOptionInfo = newOption
                End If
            Next
        End If

        Dim proInfo As ProFileControls.ProfileInfo = ConverterManager.ConvertProFile.GetProfileInfo(Me.TaskView.SelectedItem.ConverterTypeId)

        ' Caption is the profile name plus its extension, so DisplayName "MP4 Video" with ExtName
        ' "mp4" gives "MP4 Video(*.mp4)".
        Btn_ConverterType.Caption = proInfo.DisplayName & "(*." & proInfo.ExtName & ")"
        If Btn_ConverterType.ShowIcon Then
            ' The icon is replaced only when a thumbnail is found; otherwise the previous icon
            ' stays.
            Dim img As Image = ConverterManager.ConvertProFile.GetThumbnails(proInfo.IconName)
            If img IsNot Nothing Then
                Btn_ConverterType.ButtonIcon = img
            End If
        End If
        ConverterManager.LastOptionItem = Me.TaskView.SelectedItem
        Btn_ConverterType.Invalidate()
    End Sub
#End Region

#Region "Base Function Control"

    Private Sub MainForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Answering No cancels every close. MainForm_Load removes this handler before its
        ' Me.Close() after a skin failure.
        If Not ShowMessage.MsgBox.Show("Information", "Do you want to quit the program?", ShowMessage.MsgBtn.YesNo, ShowMessage.MsgPicBox.Error, False) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppInfo.ReleaseInfo.CompanyName & "  " & AppInfo.ReleaseInfo.ProductName
        Lab_Title.Text = AppInfo.ReleaseInfo.CompanyName & "  " & AppInfo.ReleaseInfo.ProductName

        ' Blocks the UI thread in 50 ms sleeps until the settings report loaded, because the steps
        ' below read them.
        While Not AppInfo.SysSetInfo.LoadSucess
            System.Threading.Thread.Sleep(50)
        End While

        ' On skin failure the quit prompt is unhooked first, so Close goes through without asking.
        If Not FormStyleFunc.LoadSkinInfo(Me) Then
            MessageBox.Show("Configuration file might be missing, please re-download the lateset installer file.", "Information")
            RemoveHandler Me.FormClosing, AddressOf MainForm_FormClosing
            Me.Close()
            Return
        End If

        FormStyleFunc.SetRgn(Me.MainImage)

        ' Each control becomes a child of MainImage, so its Location is now relative to that
        ' image.
        Me.btn_download.Parent = Me.MainImage
        Me.Btn_Exit.Parent = Me.MainImage
        Me.BtnMin.Parent = Me.MainImage
        Me.Btn_Help.Parent = Me.MainImage
        Me.Btn_BuyNow.Parent = Me.MainImage
        Me.Btn_Reg.Parent = Me.MainImage
        Me.Btn_AddFile.Parent = Me.MainImage
        Me.Btn_Trim.Parent = Me.MainImage
        Me.Btn_Edit.Parent = Me.MainImage
        Me.btn_3dEdit.Parent = Me.MainImage
        Me.Btn_Option.Parent = Me.MainImage
        Me.Btn_Play.Parent = Me.MainImage
        Me.Btn_Stop.Parent = Me.MainImage
        Me.Btn_Capture.Parent = Me.MainImage
        Me.Btn_OpenPic.Parent = Me.MainImage
        Me.Btn_Browse.Parent = Me.MainImage
        Me.Btn_OpenOutPath.Parent = Me.MainImage
        Me.Btn_StartConverter.Parent = Me.MainImage
        Me.Btn_StopConvert.Parent = Me.MainImage
        Me.play_Bar.Parent = Me.MainImage
        Me.Lab_OutPath.Parent = Me.MainImage
        Me.TaskView.Parent = Me.MainImage
        Me.txt_OutputFilePath.Parent = Me.MainImage
        Me.Btn_Split.Parent = Me.MainImage
        Me.btn_download.Parent = Me.MainImage
        Me.Lab_FileName.Parent = Me.MainImage
        Me.Lab_FileName.Text = ""
        Me.Lab_ConverterTo.Parent = Me.MainImage
        Me.Lab_Title.Parent = Me.MainImage
        Me.lab_time.Parent = Me.MainImage
        Me.Pic_GettingStart.Parent = Me.MainImage
        Me.Chk_ApplyToAll.Parent = Me.MainImage
        Me.Btn_ConverterType.Parent = Me.MainImage
        ' The merge check box sits inside its panel, and BringToFront keeps that panel above the
        ' other children of MainImage.
        Me.Chk_MergeFiles.Parent = Me.Panel_mergeFilesCheck
        Me.Panel_mergeFilesCheck.Parent = Me.MainImage

        Me.Panel_mergeFilesCheck.BringToFront()

        Me.Btn_Play.Enabled = False

        ' Apply-to-all is restored before merge on purpose. A saved merge value of True then fires
        ' mergeFilesCheck_CheckedChanged, which forces apply-to-all on and disables it.
        Me.Chk_ApplyToAll.Checked = AppInfo.SysSetInfo.SysUserSetInfo.IsApplyToAll
        Me.Chk_MergeFiles.Checked = AppInfo.SysSetInfo.SysUserSetInfo.IsMergeFiles
        Me.Panel_Play.Parent = Me.MainImage
        Me.Panel_Play.BringToFront()


        ' Centres the title now, and again whenever its text, font, size or parent's size changes.
        ' TitleLab_ParentChanged re-hooks the size event on a new parent.
        FormStyleFunc.SetLabelCenterInControl(Lab_Title, Me)
        AddHandler Lab_Title.TextChanged, AddressOf TitleLab_TextChanged
        AddHandler Lab_Title.ParentChanged, AddressOf TitleLab_ParentChanged
        AddHandler Lab_Title.Parent.SizeChanged, AddressOf TitleLab_TextChanged
        AddHandler Lab_Title.FontChanged, AddressOf TitleLab_TextChanged
        AddHandler Lab_Title.SizeChanged, AddressOf TitleLab_TextChanged

        Me.Pic_GettingStart.AllowDrop = True

        AddHandler Me.TaskView.SelectedItemChanged, AddressOf TView_SelectedItemChanged
        AddHandler Me.TaskView.MediaInfoChanged, AddressOf TView_MediaInfoChanged
        AddHandler Me.TaskView.ControlAdded, AddressOf TView_ControlChanged
        AddHandler Me.TaskView.ControlRemoved, AddressOf TView_ControlChanged

        AddHandler Me.TaskView._MetaInfoClicks, AddressOf TView_MetaInfoClicks

        Me.txt_OutputFilePath.Text = AppInfo.SysSetInfo.SysUserSetInfo.Options.OutPutPath

        ' Both handlers are attached to the same event and run in the order they were added.
        AddHandler ConverterManager.ConvertStateChanged, AddressOf ConverterManager_ConvertStateChanged
        AddHandler ConverterManager.ConvertStateChanged, AddressOf ConverterManager_ConvertStateChanged2


        ' Init runs on a separate thread while the rest of the load continues.
        Dim thInit As New System.Threading.Thread(AddressOf Init)
        thInit.Start()

        OpenVideoDialog.FileName = ""
        ' IsContains matches dropped files against this filter, so drag and drop accepts exactly
        ' the types listed here.
        OpenVideoDialog.Filter = AppInfo.ReleaseInfo.FileTypes
        ' Starts in the empty-list look, with the list hidden and the getting-started picture
        ' shown. TView_ControlChanged switches this once items arrive.
        TaskView.Visible = False

        Me.EditMenuItem_3d.Visible = btn_3dEdit.Visible

        Pic_GettingStart.Visible = True

        Me.btn_download.Visible = False
        Me.Btn_Split.Visible = False
    End Sub


    ''' <summary>
    ''' Dragging the background, title or start picture moves the window. &amp;H112 is
    ''' WM_SYSCOMMAND, and &amp;HF012 asks Windows to move the window as if its caption were
    ''' dragged.
    ''' </summary>
    Private Sub MainImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainImage.MouseDown, Lab_Title.MouseDown, Pic_GettingStart.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Win32.ReleaseCapture()
            Win32.SendMessage(Me.Handle, &H112&, &HF012&, 0)
        End If
    End Sub


    Private Sub MenuBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' Opens the menu at the cursor, given in the button's own coordinates.
        contextMenuStrip1.Show(TryCast(sender, ImageButton), (TryCast(sender, ImageButton)).PointToClient(Cursor.Position).X, (TryCast(sender, ImageButton)).PointToClient(Cursor.Position).Y)
    End Sub

    ''' <summary>
    ''' Merging forces apply-to-all on and locks it. Unchecking merge leaves apply-to-all checked
    ''' but lets the user change it again. The value is stored both in the user settings and in
    ''' ConverterManager.
    ''' </summary>
    Private Sub mergeFilesCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_MergeFiles.CheckedChanged
        If Me.Chk_MergeFiles.Checked Then
            Me.Chk_ApplyToAll.Checked = True
        End If
        Me.Chk_ApplyToAll.Enabled = Not Me.Chk_MergeFiles.Checked

        AppInfo.SysSetInfo.SysUserSetInfo.IsMergeFiles = Me.Chk_MergeFiles.Checked
        ConverterManager.IsMergeFiles = Me.Chk_MergeFiles.Checked
    End Sub

    Private Sub MinBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub optionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optionToolStripMenuItem.Click

    End Sub

    Private Sub txt_OutputFilePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_OutputFilePath.TextChanged
        ' Each pass drops the last five characters and appends "...", a net loss of two, until the
        ' measured width plus a 20-pixel margin fits. The shortened text is what stays in the box.
        Dim str As String = txt_OutputFilePath.Text
        Using gra As Graphics = Me.CreateGraphics()

            While gra.MeasureString(str, txt_OutputFilePath.Font).Width + 20 >= txt_OutputFilePath.Width
                str = str.Remove(str.Length - 5) & "..."
            End While
        End Using
        ' The assignment raises TextChanged again. The new text already fits, so the loop does not
        ' run and the same text is assigned, which raises no further event.
        txt_OutputFilePath.Text = str
    End Sub

#End Region

#Region "TView Handler/Drog/Drop"
    Private Sub TView_ControlChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)
        ' Not while a merge run swaps the rows for its merge row (and back): the check boxes stay.
        If Me.ItemsTempConverter IsNot Nothing Then Return
        ' With no items, the form returns to the start view and every action that needs an item is
        ' disabled.
        If Me.TaskView.ItemsList.Count <= 0 Then
            Pic_GettingStart.Visible = True
            Me.deleteAllToolStripMenuItem.Enabled = False
            Me.deleteToolStripMenuItem.Enabled = False
            Me.TaskView.Visible = False
            Me.Panel_mergeFilesCheck.Visible = False
            Me.Btn_StartConverter.Enabled = False

            Me.Btn_Trim.Enabled = False
            ClipMenuItem.Enabled = Me.Btn_Trim.Enabled
            trimToolStripMenuItem.Enabled = ClipMenuItem.Enabled

            Me.Btn_Split.Enabled = False
            SplitMenuItem.Enabled = Me.Btn_Split.Enabled
            splitToolStripMenuItem.Enabled = SplitMenuItem.Enabled


            Me.btn_3dEdit.Enabled = False
            EditMenuItem_3d.Enabled = Me.btn_3dEdit.Enabled

            Me.Btn_Edit.Enabled = False
            EditMenuItem.Enabled = Me.Btn_Edit.Enabled
            editToolStripMenuItem1.Enabled = EditMenuItem.Enabled
        Else
            Dim bcontains As Boolean = False
            For Each item As TaskViewItem In Me.TaskView.ItemsList
                If item.GroupParentItem IsNot Nothing Then
                    bcontains = True
                    Exit For
                End If
            Next
            ' And binds tighter than OrElse, so merge is allowed with more than two items, or with
            ' exactly two when neither has a group parent. Two items where one has a
            ' GroupParentItem leaves merge unchecked and disabled.
            If Me.TaskView.ItemsList.Count = 2 AndAlso Not bcontains OrElse Me.TaskView.ItemsList.Count > 2 Then
                Me.Chk_MergeFiles.Enabled = True
            Else
                ' Unchecking here fires mergeFilesCheck_CheckedChanged, which re-enables
                ' apply-to-all and saves False.
                Me.Chk_MergeFiles.Checked = False
                Me.Chk_MergeFiles.Enabled = False
            End If
            Pic_GettingStart.Visible = False
            Me.TaskView.Visible = True
            Me.Panel_mergeFilesCheck.Visible = True
            Me.Btn_StartConverter.Enabled = True
            Me.Btn_Trim.Enabled = True
            ClipMenuItem.Enabled = True
            trimToolStripMenuItem.Enabled = ClipMenuItem.Enabled

            Me.Btn_Split.Enabled = True
            SplitMenuItem.Enabled = True
            splitToolStripMenuItem.Enabled = SplitMenuItem.Enabled

            Me.Btn_Edit.Enabled = True
            EditMenuItem.Enabled = True
            editToolStripMenuItem1.Enabled = EditMenuItem.Enabled


            deleteAllToolStripMenuItem.Enabled = True
            deleteToolStripMenuItem.Enabled = True
            Me.Chk_ApplyToAll.Enabled = Not Me.Chk_MergeFiles.Checked
            ' 3D editing is enabled when at least one item's VideoDisable is 0.
            Dim isHavevideo3d As Boolean = False
            For Each moveItem As TaskViewItem In Me.TaskView.ItemsList
                Dim minfo As MediaInfoDLL.MediaItem = moveItem.ItemConfigInfo.MediaItemInfo
                If minfo.VideoDisable = 0 Then
                    isHavevideo3d = True
                    Exit For
                End If
            Next
            Me.btn_3dEdit.Enabled = isHavevideo3d
            EditMenuItem_3d.Enabled = isHavevideo3d


            ' When the first item arrives, the form is repainted at once.
            If Me.TaskView.ItemsList.Count = 1 Then
                Me.Update()
            End If
        End If
    End Sub
    Private Sub TView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TaskView.DragDrop, Pic_GettingStart.DragDrop
        ' Ignored while an add is running. Only names that pass the filter are added, so dropping
        ' a.mts and b.txt adds just a.mts when the filter lists *.mts.
        If Not isAdding Then
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If Me.Btn_AddFile.Enabled AndAlso files IsNot Nothing AndAlso files.Length > 0 Then
                Dim _filessArray = New List(Of String)()

                For Each str As String In files
                    If IsContains(str) Then
                        _filessArray.Add(str)
                    End If
                Next
                If _filessArray.Count > 0 Then
                    e.Effect = DragDropEffects.All
                    Me.StartAddFiles(_filessArray.ToArray())
                End If
            End If
        End If

    End Sub
    Private Sub TView_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TaskView.DragEnter, Pic_GettingStart.DragEnter
        ' The effect is set only when at least one name matches. Otherwise it stays None, and
        ' Windows shows the drop as refused.
        If Not isAdding Then
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If Me.Btn_AddFile.Enabled AndAlso files IsNot Nothing AndAlso files.Length > 0 AndAlso IsContains(files) Then
                e.Effect = DragDropEffects.All
            End If
        End If
    End Sub

    Private Sub TView_MediaInfoChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' If the selected item's media info changes during playback, the player restarts it and
        ' seeks back to the same position.
        If sender Is Me.TaskView.SelectedItem AndAlso VideoPlay.VideoPlayer.PlayState <> PlayerState.Default Then
            Dim currenttime As Long = VideoPlay.VideoPlayer.GetCurrentTime()
            VideoPlay.VideoPlayer.StopPlay()
            Me.StartPlay()
            VideoPlay.VideoPlayer.SetPlayTime(currenttime)
        End If
    End Sub

    Private Sub TView_MetaInfoClicks(ByVal sender As Object, ByVal e As EventArgs)
        ' Playback is stopped before the metadata dialog opens. One dialog instance is created on
        ' first use and reused after that.
        Me.StopBtn_Click(Nothing, Nothing)
        Dim item As TaskViewItem = TryCast(sender, TaskViewItem)
        If item IsNot Nothing Then
            Me.TaskView.SelectedItem = item

            If Metadata Is Nothing Then
                Metadata = New FrmMetadata
            End If
            Metadata.ShowDialog(Me.TaskView.ItemsList, False)

        End If
    End Sub

    Private Sub TView_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The converter button, options and play are tied to having a selection. 3D editing
        ' follows the selected item's VideoDisable. Playback always stops, because the old item's
        ' playback no longer applies.
        Dim item As TaskViewItem = Me.TaskView.SelectedItem
        If item IsNot Nothing Then
            LastConvertOptionChanged()
            Me.Btn_Play.Enabled = True
            Me.Btn_ConverterType.Enabled = True
            Me.prepertiesToolStripMenuItem.Enabled = True
            Me.Btn_Option.Enabled = True
            Me.btn_3dEdit.Enabled = (item.ItemConfigInfo.MediaItemInfo.VideoDisable = 0)
            Me.EditMenuItem_3d.Enabled = Me.btn_3dEdit.Enabled
        Else
            Me.Btn_Play.Enabled = False
            Me.prepertiesToolStripMenuItem.Enabled = False
            Me.Btn_ConverterType.Enabled = False
            Me.Btn_Option.Enabled = False
        End If
        VideoPlay.VideoPlayer.StopPlay()
    End Sub

    Private Sub TView_ThumImageChange(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As TaskViewItem = DirectCast(sender, TaskViewItem)
        ' Saves the sender item's converter type as the user's stored video type.
        AppInfo.SysSetInfo.SysUserSetInfo.VideTypeId = item.ConverterTypeId
    End Sub

    Private Sub PlayProgress_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Shows position over total, both from the play bar and formatted by FormatTime.
        lab_time.Text = VideoPlay.FormatTime(play_Bar.Value) & "/" & VideoPlay.FormatTime(play_Bar.MaxValue)
    End Sub


    Private Sub prepertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prepertiesToolStripMenuItem.Click
        Dim propertyForm As New FrmFileInfo()
        ' The properties dialog gets this form so it can reach the current items.
        propertyForm.mainForm = Me
        propertyForm.ShowDialog()
    End Sub

    Private Sub registToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles registToolStripMenuItem.Click, Btn_Reg.Click
        Dim reg As New Regist
        ' Acts only when the dialog returns OK and IsRegist reads 0. It hides the registration and
        ' buy controls and cuts the UNREGISTERED suffix off the title, so the title must end with
        ' that text.
        If reg.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso AppInfo.SysSetInfo.SysUserSetInfo.IsRegist = 0 Then
            registToolStripMenuItem.Visible = False
            toolStripSeparator1.Visible = False
            Me.Btn_Reg.Visible = False
            Me.Btn_BuyNow.Visible = False
            Me.Lab_Title.Text = Me.Lab_Title.Text.Substring(0, Me.Lab_Title.Text.Length - UNREGISTERED.Length)
        End If
    End Sub
    ''' <summary>
    ''' The worker thread only marshals AddFiles back onto the UI thread. The modal progress dialog
    ''' keeps the message loop running, so that call can be processed while the dialog is open.
    ''' </summary>
    Private Sub StartAddFiles(ByVal files() As String, Optional ByVal displayProcess As Boolean = True)
        Try
            Dim th As New System.Threading.Thread(Sub() MyClass.Invoke(Sub() Me.AddFiles(files, displayProcess)))
            Me._lstAddFiles.Add(th)
            th.Start()
            ' With displayProcess False, nothing waits here, so ShowSelectedItem runs before the
            ' queued AddFiles is processed.
            If displayProcess Then
                If Me._frmProcess Is Nothing Then
                    Me._frmProcess = New FrmProcess()
                End If
                Me._frmProcess.ShowDialog()
            End If
            Me.TaskView.ShowSelectedItem(Me.TaskView.SelectedItem)
        Catch ex As Exception
            ' Any failure is shown as the full exception text rather than thrown.
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub StartAddFilesForOther(ByVal files() As String)
        ' Files are not added while a conversion is running.
        If Not ConverterManager.IsConverting Then
            MessageManager.LogManager.WriteLineDebug("Add files for other, the length:" & files.Length())
            If files IsNot Nothing AndAlso files.Length > 0 Then
                Me.StartAddFiles(files)
            End If
        End If
    End Sub
#End Region

    Private Sub supportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles supportToolStripMenuItem1.Click
        ' When a link ID is set, it is appended as a "#from=" fragment to the support page opened
        ' in Internet Explorer.
        If Not AppInfo.ReleaseInfo.LinkID = "" Then
            Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.SupportURL & "#from=" & AppInfo.ReleaseInfo.LinkID)
        Else
            Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.SupportURL)
        End If

    End Sub

    ''' <summary>
    ''' Polls the update check started by UpdateNew. Once it is done the timer stops; a newer
    ''' version is always told, "none" only when the check was asked for from the menu.
    ''' </summary>
    Public Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Returns until the check is done, so the timer keeps polling.
        If Not isChecked Then Return
        Dim checkTimer As System.Windows.Forms.Timer = DirectCast(sender, System.Windows.Forms.Timer)
        ' The sender must be the polling timer. It is stopped and disposed so it fires no more.
        checkTimer.Stop()
        checkTimer.Dispose()
        If SysUp.IsNew Then
            ShowMessage.MsgBox.Show("Information", "A new version (" & SysUp.AutoVersion & ") is available.", ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Information, False)
        ElseIf Not isAutoUpdate Then
            ShowMessage.MsgBox.Show("Information", "You are using the latest version.", ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Information, False)
        End If
    End Sub
    Private Sub TitleLab_ParentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Hooks the new parent's SizeChanged so resizing it re-centres the title, and re-centres
        ' it now.
        AddHandler Lab_Title.Parent.SizeChanged, AddressOf TitleLab_TextChanged
        FormStyleFunc.SetLabelCenterInControl(Lab_Title, Me)
    End Sub
    Private Sub TitleLab_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStyleFunc.SetLabelCenterInControl(Lab_Title, Me)
    End Sub
    Private Sub toolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripMenuItem8.Click
        ' The purchase URL depends on the IsRegnow flag and is opened through OpenURL.
        Dim tmp As String = AppInfo.BuyInfo.getBuyNowUrl(AppInfo.ReleaseInfo.IsRegnow)
        AppInfo.BuyInfo.OpenURL(tmp, False)
    End Sub





End Class
