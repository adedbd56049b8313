' Lets the user review and edit tag metadata for a list of media items, one item at a time. Three
' lists share one order: the thumbnails in ImgPreList, the task items in _items and the editable
' MetaData entries in _itemOptions, so position i in each refers to the same file. Picking a
' thumbnail clears both panels with isCan off, then fills the controls from the entry, and while
' isCan is on every TextChanged handler writes its box back into the entry at the selected index.
' Reset reads the tags from the file again through VideoPlay, OK copies each entry into its task
' item's configuration, and Cancel closes without copying anything.
Imports System.ComponentModel
Imports System.Text
Imports System.Runtime.InteropServices
Imports WELVALIX.SkinsManager
Imports Utility.UtilityTool
Imports WELVALIX.Controls
Imports System.Threading
Imports ProFileControls
Imports System.Resources
Imports WELVALIX.FileDragControl
Imports MediaInfoDLL, MediaInfoDLL.MetaData
''' <summary>
''' Every editing handler finds the current item through ImgPreList.SelectedIndex, so the thumbnail
''' order must stay the same as the order of _items and _itemOptions.
''' </summary>
Public Class FrmMetadata1

    ''' <summary>
    ''' Working copies of the metadata, one per item. Handlers read an entry, change one field and
    ''' store it back at the same index. Only OKBtn_Click moves these copies into the task items.
    ''' </summary>
    Private _itemOptions As List(Of MetaData)
    ''' <summary>
    ''' The task items. They supply file names, output names, thumbnails and the Selected flag, and
    ''' they receive the edited metadata on OK.
    ''' </summary>
    Private _items As List(Of TaskViewItem)
    ''' <summary>
    ''' If the skin settings fail to load, the user is told and the form is closed. The genre combo
    ''' box is bound to an empty list, with key and value as its display and value members. The
    ''' thumbnail list gets its selection handler here rather than through Handles.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        If Not FormStyleFunc.LoadSkinInfo(Me) Then
            MessageBox.Show("Configuration file might be missing, please re-download the lateset installer file.", "Information")
            Me.Close()
        End If
        SetControlParent()
        ' ImeMode.On turns the input method on for the genre box, so text in other scripts can be
        ' typed into it.
        Me.Audio_Gener_ComBox.ImeMode = System.Windows.Forms.ImeMode.[On]

        Dim listdata As List(Of Utility.UtilityHelper.ListItem) = New List(Of Utility.UtilityHelper.ListItem)()

        Me.Audio_Gener_ComBox.DataSource = listdata
        Me.Audio_Gener_ComBox.DisplayMember = "key"
        Me.Audio_Gener_ComBox.ValueMember = "value"
        AddHandler ImgPreList.SelectedChanged, AddressOf Me.ImgPreList_SelectedChanged
        ' AllowDrop lets the list and both picture boxes receive DragEnter and DragDrop events.
        Me.ImgPreList.AllowDrop = True
        Me.Audio_PicBox.AllowDrop = True
        Me.Video_PicBox.AllowDrop = True
    End Sub

    ''' <summary>
    ''' Loads the newly selected item into the panels. With no selection (index below zero) it does
    ''' nothing. Any exception is logged and swallowed, and the panels stay as far as they got.
    ''' </summary>
    Private Sub ImgPreList_SelectedChanged(sender As Object, e As EventArgs)
        If Me.ImgPreList.SelectedIndex < 0 Then
            Return
        End If
        Try
            ' isCan is off while the boxes are emptied, so the TextChanged handlers do not
            ' overwrite the item's entry with blank text. It is back on before the fill, so values
            ' set by GetDataByMetaData are written back into the entry. For example, a missing
            ' title becomes VideoOutName in the stored entry.
            isCan = False
            ClearControlDataByPanel(Audio_Panel)
            ClearControlDataByPanel(Video_Panel)
            isCan = True
            Dim fileIteminfo = Me._items(Me.ImgPreList.SelectedIndex).ItemConfigInfo.MediaItemInfo
            ' Items with an empty file name keep blank panels. Only items with a name are marked
            ' IsLoadMetaInfo and filled.
            If fileIteminfo.FileName <> "" Then
                _items(Me.ImgPreList.SelectedIndex).ItemConfigInfo.IsLoadMetaInfo = True
                Dim item = Me._itemOptions(Me.ImgPreList.SelectedIndex)

                GetDataByMetaData(item)
            End If

        Catch ex As Exception
            MessageManager.LogManager.WriteLineError("Failed to change Image List state, error:" & ex.Message & ".")
        End Try

    End Sub

    ''' <summary>
    ''' Sets parents at run time: the top-level buttons, the list and both panels go onto MainImage,
    ''' and each field goes onto its panel, so hiding a panel hides all its fields. Delete_Btn
    ''' starts on MainImage and is later moved into whichever picture box the mouse enters.
    ''' </summary>
    Private Sub SetControlParent()
        Me.TitleLab.Parent = Me.MainImage
        Me.OKBtn.Parent = Me.MainImage
        Me.CancelBtn.Parent = Me.MainImage
        Me.Video_Panel.Parent = Me.MainImage
        Me.Audio_Panel.Parent = Me.MainImage
        Me.ImgPreList.Parent = Me.MainImage
        Me.Reset_Button.Parent = Me.MainImage
        Me.TempPicBox.Parent = Me.MainImage
        Me.Delete_Btn.Parent = Me.MainImage
        Me.Audio_PicBox.Parent = Me.Audio_Panel
        Me.Audio_Title_Label.Parent = Me.Audio_Panel
        Me.Audio_Title_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Artist_Label.Parent = Me.Audio_Panel
        Me.Audio_Artist_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Group_Label.Parent = Me.Audio_Panel
        Me.Audio_Group_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Album_Label.Parent = Me.Audio_Panel
        Me.Audio_Album_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Composer_Label.Parent = Me.Audio_Panel
        Me.Audio_Composer_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Comment_Label.Parent = Me.Audio_Panel
        Me.Audio_Comment_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Gener_ComBox.Parent = Me.Audio_Panel
        Me.Audio_Gener_Label.Parent = Me.Audio_Panel
        Me.Audio_Year_Label.Parent = Me.Audio_Panel
        Me.Audio_Year_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Truck_Label.Parent = Me.Audio_Panel
        Me.Audio_Truck1_TextBox.Parent = Me.Audio_Panel
        Me.Audio_Truck2_TextBox.Parent = Me.Audio_Panel
        Me.Audio_of1_Label.Parent = Me.Audio_Panel
        Me.Audio_Disk_Label.Parent = Me.Audio_Panel
        Me.Audio_Disk1_TextBox.Parent = Me.Audio_Panel
        Me.Audio_of2_Label.Parent = Me.Audio_Panel
        Me.Audio_Disk2_TextBox.Parent = Me.Audio_Panel
        Me.Video_PicBox.Parent = Me.Video_Panel
        Me.Video_Show_Label.Parent = Me.Video_Panel
        Me.Video_Show_TextBox.Parent = Me.Video_Panel
        Me.Video_EpisodeID_Label.Parent = Me.Video_Panel
        Me.Video_EpisodeID_TextBox.Parent = Me.Video_Panel
        Me.Video_Season_Label.Parent = Me.Video_Panel
        Me.Video_SeasonNumber_TextBox.Parent = Me.Video_Panel
        Me.Video_EpisodeName_Label.Parent = Me.Video_Panel
        Me.Video_EpisodeName_TextBox.Parent = Me.Video_Panel
        Me.Video_Description_Label.Parent = Me.Video_Panel
        Me.Video_Description_TextBox.Parent = Me.Video_Panel
        Me.Next_Button.Parent = Me.MainImage
        Me.Up_Button.Parent = Me.MainImage
        ' Each tab button uses its mouse-down image as its selected image, so the selected tab
        ' looks pressed.
        Me.InfoSetting_Button.SelectedImage = Me.InfoSetting_Button.MouMouseDown
        Me.VideoSetting_Button.SelectedImage = Me.VideoSetting_Button.MouMouseDown
    End Sub

    ''数据集加载
    Private Sub MediaDataSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the thumbnail list in _items order, so list positions match _items indices. A
        ' missing thumbnail file falls back to the shared video or audio placeholder, chosen from
        ' the file name. If several items have Selected set, the last one wins.
        Dim i As Integer
        For i = 0 To _items.Count - 1
            Dim imageName = _items(i).ThumbnailImagePath
            If (IO.File.Exists(imageName)) Then
                Me.ImgPreList.AddImage(imageName)
            Else
                Dim fileIteminfo = _items(i).ItemConfigInfo.MediaItemInfo
                If (VideoPlay.IsVideo(fileIteminfo.FileName)) Then
                    Me.ImgPreList.AddImage(TaskView.ListItemsThumbnailVideo)
                Else
                    Me.ImgPreList.AddImage(TaskView.ListItemsThumbnailAudio)
                End If
            End If
            If _items(i).Selected Then
                Me.ImgPreList.SelectedIndex = i
            End If
        Next
        ' Sets Up and Next for the selection. With 3 items and index 2 selected, the third branch
        ' runs: Up is enabled and Next is disabled. With index 1 both are enabled. When items
        ' exist but none is selected, the first item is selected.
        If (Me.ImgPreList.SelectedIndex = -1 AndAlso _items.Count > 0) Then
            Me.ImgPreList.SelectedIndex = 0
            Me.Next_Button.Enabled = True
            Me.Up_Button.Enabled = False
        ElseIf (Me.ImgPreList.SelectedIndex = 0) Then
            Me.Next_Button.Enabled = True
            Me.Up_Button.Enabled = False
        ElseIf (Me.ImgPreList.SelectedIndex = _items.Count - 1) Then
            Me.Up_Button.Enabled = True
            Me.Next_Button.Enabled = False
        Else
            Me.Up_Button.Enabled = True
            Me.Next_Button.Enabled = True
        End If
        ' The info tab (Audio_Panel) is shown first each time the form loads.
        InfoSetting_Button_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' WM_SIZE is the Win32 resize message; a WParam of 0 means SIZE_RESTORED.
    ''' </summary>
    Private Const WM_SIZE As Integer = 5

    ''' <summary>
    ''' On each restore-resize the form becomes fully transparent and timer1 fades it back in. The
    ''' message still goes on to the base handler.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_SIZE AndAlso m.WParam.ToInt32() = 0 Then
            Me.Opacity = 0
            Me.timer1.Enabled = True
        End If
        MyBase.DefWndProc(m)
    End Sub

    ''' <summary>
    ''' Opacity rises by 0.5 each tick, so the fade takes two ticks: 0 to 0.5 to 1.0. After that the
    ''' timer that raised the event is stopped.
    ''' </summary>
    Private Sub StartTimer_Tick(sender As Object, e As EventArgs) Handles timer1.Tick
        Me.Opacity += 0.5
        If Me.Opacity >= 1 Then
            TryCast(sender, System.Windows.Forms.Timer).Enabled = False
        End If
    End Sub

    Private Sub MainImage_MouseDown(sender As Object, e As MouseEventArgs) Handles MainImage.MouseDown
        If e.Button = MouseButtons.Left Then
        End If
    End Sub

#Region "主面板"
    ''' <summary>
    ''' Shared by ExitBtn and CancelBtn. isCan goes off before the clear, so the emptied boxes do
    ''' not write into the entries. Nothing is copied to _items, so every edit made in the form is
    ''' dropped.
    ''' </summary>
    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles ExitBtn.Click, CancelBtn.Click
        isCan = False
        ClearControlDataByPanel(Audio_Panel)
        ClearControlDataByPanel(Video_Panel)

        Me.Close()
    End Sub
    ''' <summary>
    ''' isCan gates every write from the controls into _itemOptions. It is off while panels are
    ''' cleared or the form closes, and on once an item has been loaded.
    ''' </summary>
    Dim isCan As Boolean
    ''OK按钮事件
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        ' Copies each working entry onto the task item at the same index. This needs _items to
        ' hold at least as many items as _itemOptions.
        For i = 0 To _itemOptions.Count - 1
            Dim item = _itemOptions(i)

            _items(i).ItemConfigInfo.MetaDatInfo = item
        Next
        ' Marks the current item as Selected, so the next load of the form selects it again. This
        ' requires a current selection. Other items keep their Selected flags.
        _items(Me.ImgPreList.SelectedIndex).Selected = True
        isCan = False
        ClearControlDataByPanel(Audio_Panel)
        ClearControlDataByPanel(Video_Panel)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
#End Region

#Region "主面板控件"
    ''' <summary>
    ''' Counter behind IsMouseEntered. Any value above zero shows Delete_Btn; zero or below hides
    ''' it. MouseEnter sets it to 1, and MouseLeave resets it to 0 after a short delay.
    ''' </summary>
    Private _isMouseEntered As Integer
    Public Property IsMouseEntered As Integer
        Set(value As Integer)
            _isMouseEntered = value
            If _isMouseEntered > 0 Then

                Me.Delete_Btn.Visible = True
            Else
                Me.Delete_Btn.Visible = False
            End If
        End Set
        Get
            Return _isMouseEntered
        End Get
    End Property
    ''' <summary>
    ''' ECM_FIRST is the base of the common-control edit messages, and EM_SETCUEBANNER is ECM_FIRST
    ''' + 1, which is 0x1501. CB_SETCUEBANNER, 0x1703, is the combo box's own cue banner message,
    ''' and it is the one sent in GetDataByMetaData.
    ''' </summary>
    Private Shared ECM_FIRST As UInt32 = &H1500UI
    Private Shared EM_SETCUEBANNER As UInt32 = ECM_FIRST + 1
    Private Shared CB_SETCUEBANNER As UInt32 = &H1703UI
    ''' <summary>
    ''' SendMessage from user32 with a string lParam. For the call the string is marshalled as a
    ''' pointer to a native string, and CharSet.Auto chooses its encoding.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(hWnd As HandleRef, Msg As UInt32, wParam As IntPtr, lParam As String) As IntPtr
    End Function

    ''' <summary>
    ''' Saves newImage as a BMP in the MetaDataNewPicture folder, creating the folder if needed, and
    ''' returns the full path. An existing file with that name is kept, not overwritten, and its
    ''' path is returned. The folder and the name are joined by plain concatenation, so the folder
    ''' setting must end with a separator. Any exception returns an empty string.
    ''' </summary>
    Private Function GetNewPicture(ByVal newImage As Image, ByVal fileName As String) As String
        Dim tempFilePath As String = ""
        Try
            If Not IO.Directory.Exists(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture) Then
                IO.Directory.CreateDirectory(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture)
            End If
            If Not IO.File.Exists(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture & fileName) Then
                newImage.Save(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture & fileName, System.Drawing.Imaging.ImageFormat.Bmp)
            End If

            tempFilePath = AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture & fileName
        Catch
            Return ""
        End Try
        Return tempFilePath
    End Function

    ''' <summary>
    ''' Takes the bytes as UTF-8, re-encodes them in the system default code page, and decodes the
    ''' result with UTF-8.
    ''' </summary>
    Private Function GetUTF8Char(ByVal ResourceByte As Byte()) As String
        Dim convertedBytes As Byte() = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.Default, ResourceByte)
        Return System.Text.Encoding.UTF8.GetString(convertedBytes)
    End Function

    ''' <summary>
    ''' The same round trip for a string: it is first encoded to UTF-8 bytes, then handled as in the
    ''' byte overload.
    ''' </summary>
    Private Function GetUTF8Char(ByVal ResourceString As String) As String
        Dim utf8Encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("UTF-8")
        Dim sourceBytes As Byte() = utf8Encoding.GetBytes(ResourceString)
        Dim convertedBytes As Byte() = System.Text.Encoding.Convert(utf8Encoding, System.Text.Encoding.Default, sourceBytes)
        Return utf8Encoding.GetString(convertedBytes)
    End Function

#Region "标题对话框设置"
    ''' <summary>
    ''' Loads filePath and passes it, with Audio_PicBox's size, to VideoPlay.ThumbAsJPG. The one
    ''' resulting image is shown in both picture boxes. The source is disposed right after, which
    ''' releases the lock Image.FromFile keeps on the file. An empty path leaves both boxes
    ''' unchanged, and a file that cannot be read as an image throws to the caller.
    ''' </summary>
    Private Sub SetPictureBoxImage(ByVal filePath As String)
        If (filePath <> "") Then
            Dim tempImage As Image = System.Drawing.Image.FromFile(filePath)
            Audio_PicBox.Image = Nothing

            Video_PicBox.Image = VideoPlay.ThumbAsJPG(tempImage, Audio_PicBox.Width, Audio_PicBox.Height, False)
            tempImage.Dispose()
            Audio_PicBox.Image = Video_PicBox.Image
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Drops the edits for the current item and reloads its tags from the file. Nothing happens
    ''' without a valid selection or while isCan is off. The panels are cleared and given the
    ''' placeholder picture first, so any field the file has no tag for stays empty, apart from the
    ''' title handled below.
    ''' </summary>
    Private Sub Reset_Button_Click(sender As Object, e As EventArgs) Handles Reset_Button.Click
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        isCan = True

        ClearControlDataByPanel(Audio_Panel)
        ClearControlDataByPanel(Video_Panel)

        Video_PicBox.Image = TempPicBox.Image
        Audio_PicBox.Image = Video_PicBox.Image

        Dim tempMeta As New MediaInfoDLL.MetaData
        Dim metaDataInfodectionary As MediaInfoDLL.MetaDataInfos = New MediaInfoDLL.MetaDataInfos
        Dim fileInfo = _items(ImgPreList.SelectedIndex).ItemConfigInfo.MediaItemInfo
        ' A return of 0 with a non-empty tag list counts as success. Each tag then goes through
        ' SetData, which fills both tempMeta (passed ByRef) and the matching control. Otherwise
        ' tempMeta stays empty.
        If VideoPlay.GetMetaDataInfo(metaDataInfodectionary, fileInfo.FileName) = 0 AndAlso metaDataInfodectionary.count > 0 Then

            For i As Integer = 0 To metaDataInfodectionary.count - 1
                Dim info = metaDataInfodectionary.metaDataInfoArr(i)
                SetData(metaDataInfodectionary, info, i, tempMeta)
            Next
        End If


        ' A file with no title gets the output name in both the show and title boxes, and in the
        ' entry.
        If Audio_Title_TextBox.Text = "" Then
            Video_Show_TextBox.Text = _items(ImgPreList.SelectedIndex).VideoOutName
            Audio_Title_TextBox.Text = Video_Show_TextBox.Text
            tempMeta.TV_Show_Name = Video_Show_TextBox.Text.Trim()
            tempMeta.Title = Audio_Title_TextBox.Text.Trim()
        End If
        ' This replaces whatever the TextChanged handlers wrote into the old entry while the boxes
        ' were cleared and refilled. Only what SetData and the fallback set on tempMeta is kept.
        _itemOptions(ImgPreList.SelectedIndex) = tempMeta
        ' Marks the item as having its metadata loaded, as ImgPreList_SelectedChanged does.
        _items(ImgPreList.SelectedIndex).ItemConfigInfo.IsLoadMetaInfo = True
    End Sub


    ''' <summary>
    ''' Fills every control from one MetaData entry. Callers run it with isCan on, so the
    ''' TextChanged handlers store what is set back into the same entry. Fields that are Nothing
    ''' become empty boxes.
    ''' </summary>
    Private Sub GetDataByMetaData(data As MetaData)
        ' A missing title shows the item's output name instead.
        If (IsNothing(data.Title)) Then
            Me.Audio_Title_TextBox.Text = _items(ImgPreList.SelectedIndex).VideoOutName
        Else
            Me.Audio_Title_TextBox.Text = data.Title
        End If


        Me.Audio_Comment_TextBox.Text = data.Comment
        Me.Audio_Artist_TextBox.Text = data.Arist
        Dim genre = If(IsNothing(data.Genre), GenreType(0), data.Genre)
        ' The genre is sent twice: once as the cue banner and once as the text. The combo box
        ' takes its own cue banner message, whose wParam is unused and must be zero.
        SendMessage(New HandleRef(Me.Audio_Gener_ComBox, Me.Audio_Gener_ComBox.Handle), CB_SETCUEBANNER, IntPtr.Zero, genre)
        Me.Audio_Gener_ComBox.Text = genre
        Me.Audio_Composer_TextBox.Text = data.Composer
        Me.Audio_Album_TextBox.Text = data.Album
        Me.Audio_Album_Arist_TextBox.Text = data.Album_Artist
        ' An entry without a picture, whether Nothing or empty, shows the placeholder held in
        ' TempPicBox. Otherwise the file is loaded and shown in both boxes.
        If String.IsNullOrEmpty(data.ImagePath) Then
            Video_PicBox.Image = TempPicBox.Image
            Audio_PicBox.Image = Video_PicBox.Image
        Else
            SetPictureBoxImage(data.ImagePath)
        End If


        ' Track and disk numbers are stored as "n/total" and split on '/'. For example, "3/12"
        ' gives 3 and 12, and "5" gives 5 and an empty total. Split returns at least one element,
        ' so the Length check always passes for a value that is not Nothing. When the boxes were
        ' cleared first, the Truck1 handler sees an empty total and stores nothing; the Truck2
        ' handler then stores the pair.
        Dim strArr() As String
        If Not IsNothing(data.TruckNumber) Then
            strArr = data.TruckNumber.ToString.Split("/")
            If strArr.Length > 0 Then
                Me.Audio_Truck1_TextBox.Text = strArr(0)
                Me.Audio_Truck2_TextBox.Text = If(strArr.Length > 1, strArr(1), "")
            End If

        Else
            Me.Audio_Truck2_TextBox.Text = ""
            Me.Audio_Truck1_TextBox.Text = Me.Audio_Truck2_TextBox.Text
        End If

        If Not IsNothing(data.DiskNumber) Then
            Dim arr = data.DiskNumber.Split("/")
            If arr.Length > 0 Then
                Me.Audio_Disk1_TextBox.Text = arr(0)
                Me.Audio_Disk2_TextBox.Text = If(arr.Length > 1, arr(1), "")
            End If
        Else
            Me.Audio_Disk2_TextBox.Text = ""
            Me.Audio_Disk1_TextBox.Text = Me.Audio_Disk2_TextBox.Text
        End If


        ' The remaining fields are copied as they are, and their handlers store the trimmed text
        ' back.
        Me.Audio_Group_TextBox.Text = data.Grouping
        Me.Audio_Year_TextBox.Text = data.Year
        Me.Video_Show_TextBox.Text = data.TV_Show_Name
        Me.Video_SeasonNumber_TextBox.Text = data.TV_Season
        Me.Video_EpisodeID_TextBox.Text = data.TV_Episode_ID
        Me.Video_EpisodeName_TextBox.Text = data.TV_Episode
        Me.Video_Description_TextBox.Text = data.Description
    End Sub
    ''' <summary>
    ''' Applies one tag from a MetaDataInfos list to metaInfo and to the matching control. metaInfo
    ''' is ByRef, so the caller's tempMeta gets the value. The value bytes are read from
    ''' info.metaDataInfoArr(index), which is the same element the caller passes as
    ''' metaDataTypeInfo. Keys not listed here are ignored.
    ''' </summary>
    Private Sub SetData(ByVal info As MetaDataInfos, ByVal metaDataTypeInfo As MetaDataInfo, index As Integer, ByRef metaInfo As MetaData)
        If metaDataTypeInfo.key = MetadataType.IMAGEPATH Then
            ' The image path is decoded with the default code page. New Char(0) {} is a
            ' one-element array holding the NUL character, so TrimEnd removes trailing NULs. The
            ' path is used only when the file exists. The image, sized to Video_PicBox, is shared
            ' by both boxes.
            Dim imageName = System.Text.Encoding.Default.GetString(info.metaDataInfoArr(index).value).TrimEnd(New Char(0) {})
            If imageName <> "" AndAlso IO.File.Exists(imageName.Trim()) Then
                Dim image = System.Drawing.Image.FromFile(imageName)
                If image IsNot Nothing Then
                    metaInfo.ImagePath = imageName
                End If
                Audio_PicBox.Image = VideoPlay.ThumbAsJPG(image, Video_PicBox.Width, Video_PicBox.Height, False)
                image.Dispose()
                Video_PicBox.Image = Audio_PicBox.Image
            End If
        Else
            ' Other tags are taken as UTF-8. Converting them to the default code page and decoding
            ' with that same code page gives the text, and any character the code page cannot hold
            ' is replaced by the encoder's fallback character. Trailing NULs are trimmed as for
            ' the image path.
            Dim value = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.Default, info.metaDataInfoArr(index).value)
            Dim str = System.Text.Encoding.Default.GetString(value).TrimEnd(New Char(0) {})
            If metaDataTypeInfo.key = MetadataType.TITLE Then
                metaInfo.Title = str
                Audio_Title_TextBox.Text = metaInfo.Title
            ElseIf metaDataTypeInfo.key = MetadataType.COMMENT Then
                metaInfo.Comment = str
                Audio_Comment_TextBox.Text = metaInfo.Comment
            ElseIf metaDataTypeInfo.key = MetadataType.ARIST Then
                metaInfo.Arist = str
                Audio_Artist_TextBox.Text = metaInfo.Arist
            ElseIf metaDataTypeInfo.key = MetadataType.GENRE Then
                ' A genre stored as "none" is shown and kept as GenreType(0).
                metaInfo.Genre = If(str = "none", GenreType(0), str)
                Audio_Gener_ComBox.Text = metaInfo.Genre
            ElseIf metaDataTypeInfo.key = MetadataType.COMPOSER Then
                metaInfo.Composer = str
                Audio_Composer_TextBox.Text = metaInfo.Composer
            ElseIf metaDataTypeInfo.key = MetadataType.ALBUM Then
                metaInfo.Album = str
                Audio_Album_TextBox.Text = metaInfo.Album
            ElseIf metaDataTypeInfo.key = MetadataType.ALBUM_ARTIST Then
                metaInfo.Album_Artist = str
                Audio_Album_Arist_TextBox.Text = metaInfo.Album_Artist
            ElseIf metaDataTypeInfo.key = MetadataType.TRACKNUMBER Then
                ' The raw "n/total" text is kept as read; only the boxes get the split parts. For
                ' example, "7/10" shows 7 and 10.
                metaInfo.TruckNumber = str
                Dim strArr() As String = str.ToString.Split("/")
                If strArr.Length > 0 Then
                    Audio_Truck1_TextBox.Text = strArr(0)
                    Audio_Truck2_TextBox.Text = If(strArr.Length > 1, strArr(1), "")
                End If
            ElseIf metaDataTypeInfo.key = MetadataType.DISKNUMBER Then
                ' Disk numbers use the same "n/total" split as track numbers.
                metaInfo.DiskNumber = str
                Dim arr() As String = str.ToString.Split("/")
                If arr.Length > 0 Then
                    Audio_Disk1_TextBox.Text = arr(0)
                    Audio_Disk2_TextBox.Text = If(arr.Length > 1, arr(1), "")
                End If
            ElseIf metaDataTypeInfo.key = MetadataType.GROUPING Then
                metaInfo.Grouping = str
                Audio_Group_TextBox.Text = metaInfo.Grouping
            ElseIf metaDataTypeInfo.key = MetadataType.YEAR Then
                metaInfo.Year = str
                Audio_Year_TextBox.Text = metaInfo.Year
            ElseIf metaDataTypeInfo.key = MetadataType.TV_SHOW_NAME Then
                metaInfo.TV_Show_Name = str
                Video_Show_TextBox.Text = metaInfo.TV_Show_Name
            ElseIf metaDataTypeInfo.key = MetadataType.TV_SEASON Then
                metaInfo.TV_Season = str
                Video_SeasonNumber_TextBox.Text = metaInfo.TV_Season
            ElseIf metaDataTypeInfo.key = MetadataType.TV_EPISODE_ID Then
                metaInfo.TV_Episode_ID = str
                Video_EpisodeID_TextBox.Text = metaInfo.TV_Episode_ID
            ElseIf metaDataTypeInfo.key = MetadataType.TV_EPISODE Then
                metaInfo.TV_Episode = str
                Video_EpisodeName_TextBox.Text = metaInfo.TV_Episode
            ElseIf metaDataTypeInfo.key = MetadataType.DESCRIPTION Then
                metaInfo.Description = str
                Video_Description_TextBox.Text = metaInfo.Description
            End If
        End If
    End Sub

#Region "输入事件监听"

    ''' <summary>
    ''' Shows the info panel and hides the video panel, so one panel is visible and one tab button
    ''' is selected. VideoSetting_Button_Click does the reverse.
    ''' </summary>
    Private Sub InfoSetting_Button_Click(sender As Object, e As EventArgs) Handles InfoSetting_Button.Click
        Me.Audio_Panel.Visible = True
        Me.Video_Panel.Visible = False
        Me.InfoSetting_Button.Selected = True
        Me.VideoSetting_Button.Selected = False
    End Sub
    Private Sub VideoSetting_Button_Click(sender As Object, e As EventArgs) Handles VideoSetting_Button.Click
        Me.Video_Panel.Visible = True
        Me.Audio_Panel.Visible = False
        Me.VideoSetting_Button.Selected = True
        Me.InfoSetting_Button.Selected = False

    End Sub

    ''' <summary>
    ''' Empties the controls directly inside parentPanel. Types are matched by exact full type name.
    ''' Only the listed text box type is cleared, and only plain ComboBox controls are reset to
    ''' GenreType(0) through SelectedValue; subclasses and other controls keep their content. With
    ''' isCan on, a box whose text changes writes that change into the current entry.
    ''' </summary>
    Private Sub ClearControlDataByPanel(parentPanel As Control)
        For Each control As Control In parentPanel.Controls
            If control.GetType.ToString = "VideoConVerter.WELVALIXTextBox" Then
                control.Text = ""
            ElseIf control.GetType.ToString = "System.Windows.Forms.ComboBox" Then
                Dim combox = control
                DirectCast(combox, System.Windows.Forms.ComboBox).SelectedValue = GenreType(0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores the placeholder picture and clears both panels. It does not touch isCan, so the
    ''' caller decides whether the cleared text reaches the entry.
    ''' </summary>
    Private Sub SetControlDefault()
        Video_PicBox.Image = TempPicBox.Image
        Audio_PicBox.Image = Video_PicBox.Image
        ClearControlDataByPanel(Audio_Panel)
        ClearControlDataByPanel(Video_Panel)
    End Sub

    ''' <summary>
    ''' Turns full-width characters into their ASCII forms. U+3000, the ideographic space, becomes a
    ''' normal space. U+FF01 to U+FF5E move down by 0xFEE0; for example, the full-width digit five,
    ''' U+FF15, becomes U+0035, '5'. Every other character is copied unchanged, so the string length
    ''' stays the same.
    ''' </summary>
    Public Shared Function ToDBC(ByVal input As String) As String
        Dim c As Char() = input.ToCharArray()
        For i As Integer = 0 To c.Length - 1
            If AscW(c(i)) = &H3000 Then
                c(i) = ChrW(32)
                Continue For
            End If

            If AscW(c(i)) > &HFF00 AndAlso AscW(c(i)) < &HFF5F Then
                c(i) = ChrW(AscW(c(i)) - &HFEE0)
            End If
        Next
        Return New [String](c)
    End Function

    Private Sub Public_TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Audio_Truck1_TextBox.KeyPress, Audio_Truck2_TextBox.KeyPress, Audio_Disk1_TextBox.KeyPress, Audio_Disk2_TextBox.KeyPress, Audio_Year_TextBox.KeyPress
        ' Char.IsNumber also accepts full-width digits typed through the IME enabled on these
        ' boxes, which is why ToDBC runs before Integer.TryParse. ChrW(8) is Backspace. Pasted text
        ' does not pass through KeyPress.
        If Char.IsNumber(e.KeyChar) OrElse e.KeyChar = CChar(ChrW(8)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

#Region "Audio属性面板"
    ''主面板音频图片
    Private Sub Audio_PicBox_BackgroundImageChanged(sender As Object, e As EventArgs) Handles Audio_PicBox.BackgroundImageChanged

    End Sub
    ''' <summary>
    ''' Lets the user pick a picture by Click or DoubleClick on Audio_PicBox, or by Click on
    ''' Video_PicBox. Both boxes show the chosen file before the guard runs. Without a valid
    ''' selection, or with isCan off, the picture is shown but not stored in the entry.
    ''' </summary>
    Private Sub Audio_PicBox_DoubleClick(sender As Object, e As EventArgs) Handles Audio_PicBox.DoubleClick, Audio_PicBox.Click, Video_PicBox.Click
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.CheckFileExists = True
        openFileDialog.Multiselect = False
        ' Filter entries come in description|pattern pairs. The first pair lists every supported
        ' extension and is the one offered by default.
        openFileDialog.Filter = "All Supported Video Formats(*.jpg;*.jpeg;*.tif;*.tiff;*.bmp;*.jpe;*.gif;*.png)|*.jpg;*.jpeg;*.tif;*.tiff;*.bmp;*.jpe;*.gif;*.png|JPG File(*.jpg)|*.jpg|JPEG File(*.jpeg)|*.jpeg|TIF File(*.tif)|*.tif|TIF File(*.tiff)|*.tiff|BMP File(*.bmp)| *.bmp|JPEG File(*.jpe)| *.jpe|GIF File(*.gif)| *.gif|PNG File(*.png) | *.png"

        If openFileDialog.ShowDialog() = DialogResult.OK Then
            Dim stepmetaInfomation As MetaData
            Dim imagePath = ""
            imagePath = openFileDialog.FileName
            SetPictureBoxImage(openFileDialog.FileName)
            If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
                Return
            End If
            stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
            stepmetaInfomation.ImagePath = imagePath

            _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
        End If
    End Sub

    ''' <summary>
    ''' Accepts a dropped file list, or an Integer payload that the drop handler reads as an index
    ''' into _items. Anything else is refused.
    ''' </summary>
    Private Sub Audio_PicBox_DragEnter(sender As Object, e As DragEventArgs) Handles Audio_PicBox.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) OrElse e.Data.GetDataPresent(GetType(Integer)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' For a file drop, only the first file is used. For an Integer payload, the item's media
    ''' thumbnail path m_Thumbnail is used, and a negative index returns without a change. The image
    ''' goes into Audio_PicBox only, and the path is stored in the current entry without checking
    ''' isCan.
    ''' </summary>
    Private Sub Audio_PicBox_DragDrop(sender As Object, e As DragEventArgs) Handles Audio_PicBox.DragDrop
        Dim imgPath As String = ""
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            imgPath = CStr(CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0))
        ElseIf e.Data.GetDataPresent(GetType(Integer)) Then
            Dim index = e.Data.GetData(GetType(Integer)).ToString()
            If index <> "" Then
                Dim idx = Integer.Parse(index)
                If _items.Count < idx OrElse idx < 0 Then
                    Return
                End If
                Dim fileIteminfo As MediaItem = _items(idx).ItemConfigInfo.MediaItemInfo
                Dim mediaInfo As MediaInfo = fileIteminfo.Info
                imgPath = mediaInfo.m_Thumbnail
            End If

        End If
        If imgPath <> "" Then
            ' Using disposes the source image right after ThumbAsJPG, which releases the file.
            Using sourceImage = System.Drawing.Image.FromFile(imgPath)
                Audio_PicBox.Image = VideoPlay.ThumbAsJPG(sourceImage, Audio_PicBox.Width, Audio_PicBox.Height, False)
            End Using
            If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count Then
                Return
            End If
            Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
            stepmetaInfomation.ImagePath = imgPath

            _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
        End If

    End Sub

    ''主面板音频删除按钮
    Private Sub Audio_PicBox_MouseEnter(sender As Object, e As EventArgs) Handles Audio_PicBox.MouseEnter, Video_PicBox.MouseEnter
        ' The delete button is offered only when the box shows a picture other than the
        ' placeholder, compared by reference to TempPicBox.Image. It is moved into that picture
        ' box at its top-right corner: with a box 120 pixels wide and a button 20 wide, x is 100
        ' and y is 0.
        Dim pictureBox As PictureBox = TryCast(sender, PictureBox)
        If pictureBox IsNot Nothing AndAlso pictureBox.Image IsNot TempPicBox.Image Then
            pictureBox.Controls.Add(Me.Delete_Btn)
            Me.Delete_Btn.Location = New System.Drawing.Point(pictureBox.Width - Me.Delete_Btn.Width, 0)
            Me.IsMouseEntered = 1
        End If
    End Sub

    Private Sub Audio_PicBox_MouseLeave(sender As Object, e As EventArgs) Handles Audio_PicBox.MouseLeave, Video_PicBox.MouseLeave
        If TypeOf sender Is PictureBox Then
            ' This local timer1 shadows the form's fade timer of the same name, and the lambda
            ' captures the local one. It fires once after 50 ms, stops and disposes itself, and
            ' then resets IsMouseEntered to 0, which hides Delete_Btn.
            Dim timer1 As New Windows.Forms.Timer()
            AddHandler timer1.Tick, New EventHandler(Sub(senderTemp, eTemp)
                                                         Dim timerTemp As Windows.Forms.Timer = TryCast(senderTemp, Windows.Forms.Timer)

                                                         If timerTemp IsNot Nothing Then
                                                             timer1.[Stop]()
                                                             timer1.Dispose()
                                                         End If
                                                         Me.IsMouseEntered = 0
                                                     End Sub)
            timer1.Interval = 50
            timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Clears the current entry's picture and shows the placeholder in both boxes. Unlike the text
    ''' handlers, it does not check isCan.
    ''' </summary>
    Private Sub Delete_Btn_MouseDown(sender As Object, e As MouseEventArgs) Handles Delete_Btn.MouseDown
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        ' This stores an empty path, not Nothing. GetDataByMetaData shows the placeholder for
        ' both.
        stepmetaInfomation.ImagePath = ""

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
        Video_PicBox.Image = TempPicBox.Image
        Audio_PicBox.Image = Video_PicBox.Image

    End Sub

    ''标题
    Private Sub Audio_Title_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Title_TextBox.TextChanged
        ' The text handlers share one pattern. Without a valid selection, or with isCan off, they
        ' do nothing. Otherwise they read the current entry, set one field to the trimmed box
        ' text, and store the entry back at the same index.
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Title = Audio_Title_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    ''艺术家
    Private Sub Audio_Artist_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Artist_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Arist = Audio_Artist_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    ''组合
    Private Sub Audio_Group_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Group_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Grouping = Audio_Group_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    ''专辑
    Private Sub Audio_Album_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Album_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Album = Audio_Album_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    Private Sub Audio_Album_Arist_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Album_Arist_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Album_Artist = Audio_Album_Arist_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    ''创作者
    Private Sub Audio_Composer_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Composer_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Composer = Audio_Composer_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    ''注释
    Private Sub Audio_Comment_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Comment_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Comment = Audio_Comment_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    ''年度
    Private Sub Audio_Year_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Year_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Year = Audio_Year_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub

    Private Sub Audio_Gener_ComBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Audio_Gener_ComBox.SelectedIndexChanged

    End Sub
    ''风格
    Private Sub Audio_Gener_ComBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Gener_ComBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)

        ' An empty genre box is stored as GenreType(0), not as an empty string.
        stepmetaInfomation.Genre = If(Audio_Gener_ComBox.Text = "", GenreType(0), Audio_Gener_ComBox.Text.ToString())

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
    ''轨道编号
    Private Sub Audio_TruckNumber1_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Truck1_TextBox.TextChanged
        If Audio_Truck2_TextBox.Text <> "" AndAlso Audio_Truck1_TextBox.Text <> "" Then
            ' The parsed numbers are not kept; Integer.TryParse only validates here. Text that is
            ' not a valid number, for example with more than ten digits, returns before anything
            ' is stored.
            Dim number1, number2 As Integer
            If Not Integer.TryParse(ToDBC(Audio_Truck1_TextBox.Text), number1) OrElse Not Integer.TryParse(ToDBC(Audio_Truck2_TextBox.Text), number2) Then
                Return
            End If

            If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
                Return
            End If
            Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
            stepmetaInfomation.TruckNumber = Audio_Truck1_TextBox.Text & "/" & Audio_Truck2_TextBox.Text

            _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
        End If
    End Sub
    ''' <summary>
    ''' Uses the same check as the Truck1 handler, so whichever box completes the pair stores it.
    ''' For example, typing 3 in the first box and then 12 in the second stores "3/1" after the 1
    ''' and "3/12" after the 2. The stored text is the raw box text, not the ToDBC form, so
    ''' full-width digits are kept.
    ''' </summary>
    Private Sub Audio_TruckNumber2_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Truck2_TextBox.TextChanged
        If Audio_Truck2_TextBox.Text <> "" AndAlso Audio_Truck1_TextBox.Text <> "" Then
            Dim number1, number2 As Integer
            If Not Integer.TryParse(ToDBC(Audio_Truck1_TextBox.Text), number1) OrElse Not Integer.TryParse(ToDBC(Audio_Truck2_TextBox.Text), number2) Then
                Return
            End If

            If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
                Return
            End If
            Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
            stepmetaInfomation.TruckNumber = Audio_Truck1_TextBox.Text & "/" & Audio_Truck2_TextBox.Text

            _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
        End If
    End Sub
    ''磁盘编号
    Private Sub Audio_DiskNumber1_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Disk1_TextBox.TextChanged
        ' Disk numbers follow the same rule as track numbers: both boxes must hold numbers, and
        ' the pair is stored as "disk/total".
        If Audio_Disk2_TextBox.Text <> "" AndAlso Audio_Disk1_TextBox.Text <> "" Then
            Dim number1, number2 As Integer
            If Not Integer.TryParse(ToDBC(Audio_Disk1_TextBox.Text), number1) OrElse Not Integer.TryParse(ToDBC(Audio_Disk2_TextBox.Text), number2) Then
                Return
            End If

            If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
                Return
            End If
            Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
            stepmetaInfomation.DiskNumber = Audio_Disk1_TextBox.Text & "/" & Audio_Disk2_TextBox.Text

            _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
        End If
    End Sub
    Private Sub Audio_DiskNumber2_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Audio_Disk2_TextBox.TextChanged
        If Audio_Disk1_TextBox.Text <> "" AndAlso Audio_Disk2_TextBox.Text <> "" Then
            Dim number1, number2 As Integer
            If Not Integer.TryParse(ToDBC(Audio_Disk1_TextBox.Text), number1) OrElse Not Integer.TryParse(ToDBC(Audio_Disk2_TextBox.Text), number2) Then
                Return
            End If

            If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
                Return
            End If
            Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
            stepmetaInfomation.DiskNumber = Audio_Disk1_TextBox.Text & "/" & Audio_Disk2_TextBox.Text

            _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
        End If
    End Sub
#End Region

#Region "视频属性面板"
    Private Sub Video_Show_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Video_Show_TextBox.TextChanged
        If ImgPreList.SelectedIndex < 0 OrElse ImgPreList.SelectedIndex >= _itemOptions.Count OrElse (Not isCan) Then
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.TV_Show_Name = Video_Show_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub

    ''' <summary>
    ''' The guard is written inverted, but it accepts the same cases as the other handlers.
    ''' </summary>
    Private Sub Video_EpisodeID_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Video_EpisodeID_TextBox.TextChanged
        If (ImgPreList.SelectedIndex >= 0 AndAlso ImgPreList.SelectedIndex < _itemOptions.Count) AndAlso isCan Then
        Else
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.TV_Episode_ID = Video_EpisodeID_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub

    Private Sub Video_SeasonNumber_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Video_SeasonNumber_TextBox.TextChanged
        If (ImgPreList.SelectedIndex >= 0 AndAlso ImgPreList.SelectedIndex < _itemOptions.Count) AndAlso isCan Then
        Else
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.TV_Season = Video_SeasonNumber_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub

    Private Sub Video_EpisodeName_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Video_EpisodeName_TextBox.TextChanged
        If (ImgPreList.SelectedIndex >= 0 AndAlso ImgPreList.SelectedIndex < _itemOptions.Count) AndAlso isCan Then
        Else
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.TV_Episode = Video_EpisodeName_TextBox.Text.Trim()

        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub

    ''' <summary>
    ''' The description is stored untrimmed, so leading and trailing spaces and line breaks are
    ''' kept, unlike every other text field.
    ''' </summary>
    Private Sub Video_Description_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Video_Description_TextBox.TextChanged
        If (ImgPreList.SelectedIndex >= 0 AndAlso ImgPreList.SelectedIndex < _itemOptions.Count) AndAlso isCan Then
        Else
            Return
        End If
        Dim stepmetaInfomation = _itemOptions(ImgPreList.SelectedIndex)
        stepmetaInfomation.Description = Video_Description_TextBox.Text


        _itemOptions(ImgPreList.SelectedIndex) = stepmetaInfomation
    End Sub
#End Region

#End Region
#End Region
End Class
