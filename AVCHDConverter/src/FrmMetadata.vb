' Edits the tags of a batch of conversion rows in a modal dialog. ShowDialog gathers the visible
' rows and builds one tag record for each, reading the file's tags through VideoPlay when a row
' has none loaded yet. Load fills the thumbnail strip in the same order, so index i in the strip,
' in _items and in _itemOptions always refers to one row. Selecting a thumbnail clears the fields
' and refills them from that row's record; each field's change handler then writes its value back
' into the record at the selected index, gated by isCan so that clearing does not blank it. OK
' copies every record onto its row, while Cancel and Exit close without copying.
Imports MediaInfoDLL
Imports System.Runtime.InteropServices
Public Partial Class FrmMetadata
    Inherits CustControls.FormBase

#Region "Common"
    ''' <summary>
    ''' One tag record per entry of _items, at the same index. The field handlers edit these
    ''' records, and the rows receive them only on OK.
    ''' </summary>
    Private _itemOptions As List(Of MetaData)
    ''' <summary>
    ''' The rows passed to ShowDialog whose Visible is True, kept in their original order.
    ''' </summary>
    Private _items As List(Of TaskViewItem)
    ''' <summary>
    ''' Gate for the field handlers. While it is False, text set from code (clearing, or filling
    ''' from the file) is not stored into the record. It turns True once a row is selected and its
    ''' fields have been cleared.
    ''' </summary>
    Private isCan As Boolean
    Private _isMouseEntered As Integer

    ''' <summary>
    ''' WM_SIZE, sent when the window is resized, minimized or restored; DefWndProc watches for it
    ''' to start the fade-in.
    ''' </summary>
    Private Const WM_SIZE As Integer = 5

    ''' <summary>
    ''' Win32 SendMessage with a string lParam, used to put cue banner text into the genre combo.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)> _
    Private Shared Function SendMessage(ByVal hWnd As HandleRef, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
    End Function

    ''' <summary>
    ''' ECM_FIRST is 0x1500, the base of the edit control messages, so EM_SETCUEBANNER below is
    ''' 0x1501.
    ''' </summary>
    Private Shared ECM_FIRST As UInteger = 5376
    Private Shared EM_SETCUEBANNER As UInteger = ECM_FIRST + 1
    ''' <summary>
    ''' CB_SETCUEBANNER, the combo box's own cue banner message; this is the one GetDataByMetaData
    ''' sends.
    ''' </summary>
    Private Shared CB_SETCUEBANNER As UInteger = &H1703UI

#End Region

#Region "Common Methods"

    Public Property IsMouseEntered() As Integer
        Get
            Return _isMouseEntered
        End Get
        Set(ByVal value As Integer)
            _isMouseEntered = value
            ' Any count above zero shows the delete button; MouseEnter sets 1 and the MouseLeave
            ' timer sets 0.
            Btn_Delete.Visible = _isMouseEntered > 0

        End Set
    End Property


    ''' <summary>
    ''' Skins the form, reparents the controls onto the background and binds the genre list once.
    ''' The rows arrive later through ShowDialog.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        WELVALIX.SkinsManager.SkinOption.ApplySkin(Me)

        Me.SetControlParent()

        ' Turns the input method on for the genre combo, so a genre that is not in the list can be
        ' typed through an IME.
        Me.Cmb_Audio_Gener.ImeMode = Windows.Forms.ImeMode.[On]

        ' Each genre becomes a ListItem whose key and value are the same string, so the shown text
        ' and the selected value match. ClearControlDataByPanel relies on this when it selects
        ' GenreType(0) by value.
        Dim listItems As New List(Of Utility.ListItem)()
        Dim listItem As Utility.ListItem
        Dim value As String
        For Each value In MediaInfoDLL.GenreType
            listItem = New Utility.ListItem(value, value)
            listItems.Add(listItem)
        Next
        Me.Cmb_Audio_Gener.DataSource = listItems
        Me.Cmb_Audio_Gener.DisplayMember = "key"
        Me.Cmb_Audio_Gener.ValueMember = "value"

        ' The strip's selection drives the form: each change reloads the fields from that row's
        ' record.
        AddHandler Me.ImgPList.SelectedChanged, AddressOf ImgPreList_SelectedChanged
        ' Drops are allowed on the strip and on both pictures; of these, only Pic_Audio handles
        ' DragEnter and DragDrop here.
        Me.ImgPList.AllowDrop = True
        Me.Pic_Audio.AllowDrop = True
        Me.Pic_Video.AllowDrop = True

    End Sub

#End Region

    ''' <summary>
    ''' Opens the dialog on the rows that are converted (the visible ones). A row's tags are read
    ''' from its file through the engine the first time, or again when reload is True; afterwards
    ''' the row's own edited tags are shown. On OK the tags go to the rows, and are written into
    ''' the outputs after conversion.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal items As List(Of TaskViewItem), ByVal reload As Boolean) As DialogResult
        ' Cleared before any field is touched, so the SetData calls below, which also fill the
        ' fields, do not write into the records through the change handlers.
        Me.isCan = False
        ' FindAll keeps the original order, and the index alignment with the thumbnail strip
        ' depends on that order.
        _items = items.FindAll(Function(itm As TaskViewItem) itm.Visible)
        _itemOptions = New List(Of MetaData)
        For Each itm As TaskViewItem In _items
            Dim data As MetaData = itm.ItemConfigInfo.MetaDatInfo
            ' A row keeps its own record once it has been viewed in this dialog. Passing reload as
            ' True forces a fresh read that discards those edits.
            If reload OrElse Not itm.ItemConfigInfo.IsLoadMetaInfo Then
                data = New MetaData()
                Dim tags As New MetaDataInfos()
                ' A return value of zero is taken as success. On any other result the row gets a
                ' newly constructed record with no tags applied.
                If VideoPlay.GetMetaDataInfo(tags, itm.ItemConfigInfo.MediaItemInfo.FileName) = 0 Then
                    For i As Integer = 0 To tags.count - 1
                        ' SetData fills one field of data per tag through ByRef, keyed by the
                        ' tag's type. The order of tags does not matter, except that a repeated
                        ' tag keeps the last value.
                        Me.SetData(tags, tags.metaDataInfoArr(i), i, data)
                    Next
                End If
            End If
            ' Added even when nothing was read, so there is always one record per row.
            _itemOptions.Add(data)
        Next
        ' Emptied here because Load adds one thumbnail per row each time the dialog opens.
        Me.ImgPList.Clear()
        Return MyBase.ShowDialog()
    End Function

#Region "Trigger Evnet"


    ''' <summary>
    ''' Every field handler follows this pattern: check that the selection falls inside the record
    ''' list and that isCan is on, read the record, set one field, then store the record back at the
    ''' same index.
    ''' </summary>
    Private Sub Txt_Audio_Album_Arist_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Album_Arist.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Album_Artist = Me.Txt_Audio_Album_Arist.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    Private Sub Txt_Audio_Album_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Album.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Album = Me.Txt_Audio_Album.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    Private Sub Txt_Audio_Artist_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Artist.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Arist = Me.Txt_Audio_Artist.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    Private Sub Txt_Audio_Comment_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Comment.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Comment = Me.Txt_Audio_Comment.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub


    Private Sub Txt_Audio_Composer_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Composer.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Composer = Me.Txt_Audio_Composer.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    ''' <summary>
    ''' Stores the disc number as "n/m" only when both boxes hold text that parses after full-width
    ''' digits are narrowed; for example, 3 and 12 give "3/12". Emptying either box leaves the
    ''' stored value unchanged. Disk2's handler does the same.
    ''' </summary>
    Private Sub Txt_Audio_Disk1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Disk1.TextChanged

        Dim isCorrect As Boolean

        If Me.Txt_Audio_Disk1.Text <> "" AndAlso Me.Txt_Audio_Disk2.Text <> "" Then
            isCorrect = True
        Else
            isCorrect = False
        End If

        If isCorrect Then
            ' Parsing only validates; the stored value is the raw text. Full-width digits are
            ' narrowed first, and text that is not a valid Int32, such as one above 2147483647,
            ' returns here before anything is stored.
            Dim v, v2 As Integer
            If Not Int32.TryParse(ToDBC(Me.Txt_Audio_Disk1.Text), v) OrElse Not Int32.TryParse(ToDBC(Me.Txt_Audio_Disk2.Text), v2) Then
                Return
            End If

            If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
                Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
                ' The raw text is joined, not the parsed numbers, so leading zeros and full-width
                ' digits reach the record as they were typed.
                vInfo.DiskNumber = Me.Txt_Audio_Disk1.Text & "/" & Me.Txt_Audio_Disk2.Text
                _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
            End If

        End If
    End Sub

    Private Sub Cmb_Audio_Gener_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_Audio_Gener.SelectedIndexChanged


    End Sub

    Private Sub Cmb_Audio_Gener_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_Audio_Gener.TextChanged

        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            ' An empty combo text stores the first GenreType entry rather than an empty genre.
            vInfo.Genre = If(Me.Cmb_Audio_Gener.Text = "", MediaInfoDLL.GenreType(0), Me.Cmb_Audio_Gener.Text.ToString)
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If

    End Sub

    Private Sub Txt_Audio_Group_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Group.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Grouping = Me.Txt_Audio_Group.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    ''' <summary>
    ''' Clicking either picture, or double-clicking the audio one, opens the same file picker. The
    ''' chosen image fills both boxes, and its path is stored only while a row is loaded (isCan).
    ''' </summary>
    Private Sub Pic_Audio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_Audio.DoubleClick, Pic_Audio.Click, Pic_Video.Click
        Dim open As New OpenFileDialog
        open.CheckFileExists = True
        open.Multiselect = False
        ' Each filter entry is a description and a pattern separated by a bar; the first entry
        ' combines all the patterns.
        open.Filter = _
            "All Supported Video Formats(*.jpg;*.jpeg;*.tif;*.tiff;*.bmp;*.jpe;*.gif;*.png)" & _
            "|*.jpg;*.jpeg;*.tif;*.tiff;*.bmp;*.jpe;*.gif;*.png" & _
            "|JPG File(*.jpg)|*.jpg" & _
            "|JPEG File(*.jpeg)|*.jpeg" & _
            "|TIF File(*.tif)|*.tif" & _
            "|TIF File(*.tiff)|*.tiff" & _
            "|BMP File(*.bmp)| *.bmp" & _
            "|JPEG File(*.jpe)| *.jpe" & _
            "|GIF File(*.gif)| *.gif" & _
            "|PNG File(*.png) | *.png"
        If open.ShowDialog() = DialogResult.OK Then
            Dim path As String = ""
            path = open.FileName
            ' The preview changes even when the path is not stored.
            SetPictureBoxImage(open.FileName)
            If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
                Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
                vInfo.ImagePath = path
                _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes either a dropped file, using the first path in the list, or an Integer payload naming
    ''' a row, in which case that row's media thumbnail path is used.
    ''' </summary>
    Private Sub Pic_Audio_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Pic_Audio.DragDrop
        Dim filePath As String = ""
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            filePath = DirectCast(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString()
        ElseIf e.Data.GetDataPresent(GetType(Integer)) Then
            ' The Integer payload is read back through its string form and parsed as an index into
            ' _items.
            Dim strIndex As String = e.Data.GetData(GetType(Integer)).ToString
            If strIndex <> "" Then
                Dim index As Integer = Integer.Parse(strIndex)
                If index > _items.Count OrElse index < 0 Then
                    Exit Sub
                End If
                Dim itemInfo As MediaItem = _items(index).ItemConfigInfo.MediaItemInfo
                Dim manInfo As MediaInfo = itemInfo.Info
                filePath = manInfo.m_Thumbnail
            End If
        End If

        If filePath <> "" Then
            ' The source file stays open only long enough to make a thumbnail the size of
            ' Pic_Audio; Using releases it afterwards.
            Using sourceImage As Image = Image.FromFile(filePath)
                Me.Pic_Audio.Image = VideoPlay.ThumbAsJPG(sourceImage, Me.Pic_Audio.Width, Me.Pic_Audio.Height, False)
            End Using

            ' Unlike the click handler, this store does not check isCan.
            If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count Then
                Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
                vInfo.ImagePath = filePath
                _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows Move for files and for row indexes, the two payloads DragDrop reads; anything else is
    ''' refused.
    ''' </summary>
    Private Sub Pic_Audio_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles Pic_Audio.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) OrElse _
           e.Data.GetDataPresent(GetType(Integer)) = True Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Moves the delete button into whichever picture the pointer entered and pins it to the top
    ''' right corner. This is skipped when the box shows the placeholder image from Pic_Temp, since
    ''' there is nothing to delete.
    ''' </summary>
    Private Sub Pic_Audio_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_Audio.MouseEnter, Pic_Video.MouseEnter

        Dim pic As PictureBox = TryCast(sender, PictureBox)
        If pic IsNot Nothing AndAlso pic.Image IsNot Me.Pic_Temp.Image Then
            pic.Controls.Add(Me.Btn_Delete)
            Me.Btn_Delete.Location = New Point(pic.Width - Me.Btn_Delete.Width, 0)
            IsMouseEntered = 1
        End If

    End Sub
    ''' <summary>
    ''' Hides the delete button through a one-shot 50 ms timer instead of at once.
    ''' </summary>
    Private Sub Pic_Audio_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_Audio.MouseLeave, Pic_Video.MouseLeave
        If TypeOf sender Is PictureBox Then

            Dim timer As New System.Windows.Forms.Timer()
            AddHandler timer.Tick, _
                Sub(senderTemp As Object, eTemp As EventArgs)
                    ' The lambda stops and disposes its own timer on the first tick, so each leave
                    ' hides the button once and leaves no timer running.
                    Dim nowTimer As Timer = TryCast(senderTemp, Timer)
                    If nowTimer IsNot Nothing Then
                        timer.Stop()
                        timer.Dispose()
                    End If
                    Me.IsMouseEntered = 0
                End Sub

            timer.Interval = 50
            timer.Start()

        End If
    End Sub


    Private Sub Txt_Audio_Title_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Title.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Title = Me.Txt_Audio_Title.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as the disc number: both boxes must hold text that parses as Int32
    ''' after ToDBC, and the raw "a/b" text is stored as TruckNumber. Track2's handler repeats it,
    ''' so either box can complete the pair.
    ''' </summary>
    Private Sub Txt_Audio_Truck1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Truck1.TextChanged

        Dim isCorrect As Boolean

        If Me.Txt_Audio_Truck2.Text <> "" AndAlso Me.Txt_Audio_Truck1.Text <> "" Then
            isCorrect = True
        Else
            isCorrect = False
        End If

        If isCorrect Then
            Dim v, v2 As Integer
            If Not Int32.TryParse(ToDBC(Me.Txt_Audio_Truck1.Text), v) OrElse Not Int32.TryParse(ToDBC(Me.Txt_Audio_Truck2.Text), v2) Then
                Return
            End If

            If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
                Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
                vInfo.TruckNumber = Me.Txt_Audio_Truck1.Text & "/" & Me.Txt_Audio_Truck2.Text
                _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
            End If

        End If
    End Sub

    Private Sub Txt_Audio_Truck2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Truck2.TextChanged

        Dim isCorrect As Boolean

        If Me.Txt_Audio_Truck1.Text <> "" AndAlso Me.Txt_Audio_Truck2.Text <> "" Then
            isCorrect = True
        Else
            isCorrect = False
        End If

        If isCorrect Then
            Dim v, v2 As Integer
            If Not Int32.TryParse(ToDBC(Me.Txt_Audio_Truck1.Text), v) OrElse Not Int32.TryParse(ToDBC(Me.Txt_Audio_Truck2.Text), v2) Then
                Return
            End If

            If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
                Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
                vInfo.TruckNumber = Me.Txt_Audio_Truck1.Text & "/" & Me.Txt_Audio_Truck2.Text
                _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
            End If

        End If
    End Sub

    ''' <summary>
    ''' Year is stored as trimmed text. KeyPress limits typing to digits, but nothing here parses
    ''' the value.
    ''' </summary>
    Private Sub Txt_Audio_Year_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Year.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Year = Me.Txt_Audio_Year.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub


    Private Sub Txt_Audio_Disk2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Audio_Disk2.TextChanged
        Dim isCorrect As Boolean

        If Me.Txt_Audio_Disk1.Text <> "" AndAlso Me.Txt_Audio_Disk2.Text <> "" Then
            isCorrect = True
        Else
            isCorrect = False
        End If

        If isCorrect Then
            Dim v, v2 As Integer
            If Not Int32.TryParse(ToDBC(Me.Txt_Audio_Disk1.Text), v) OrElse Not Int32.TryParse(ToDBC(Me.Txt_Audio_Disk2.Text), v2) Then
                Return
            End If

            If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
                Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
                vInfo.DiskNumber = Me.Txt_Audio_Disk1.Text & "/" & Me.Txt_Audio_Disk2.Text
                _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the fields with isCan off, so the records are left alone, then closes. Closing a
    ''' modal form this way returns Cancel, so the rows keep their old tags.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cancel.Click
        Me.isCan = False
        Me.ClearControlDataByPanel(Me.Pan_Audio)
        Me.ClearControlDataByPanel(Me.Pan_Video)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reaches only direct children, and matches types by their exact full name, so a subclass of
    ''' either type is not cleared. Text boxes are emptied, and combo boxes select the first genre
    ''' by value.
    ''' </summary>
    Private Sub ClearControlDataByPanel(ByVal parentPanel As System.Windows.Forms.Control)
        For Each control As Windows.Forms.Control In parentPanel.Controls
            If control.GetType().ToString() = "WELVALIX.Controls.WELVALIXTextBox" Then
                control.Text = ""
            ElseIf control.GetType().ToString() = "System.Windows.Forms.ComboBox" Then
                Dim comboBox As Windows.Forms.ComboBox = TryCast(control, Windows.Forms.ComboBox)
                comboBox.SelectedValue = MediaInfoDLL.GenreType(0)
            End If
        Next
    End Sub


    ''' <summary>
    ''' On WM_SIZE with wParam zero (SIZE_RESTORED), the form is made transparent and timer1 fades
    ''' it back in, in two steps of 0.5 in StartTimer_Tick.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As Message)
        If m.Msg = WM_SIZE AndAlso m.WParam.ToInt32() = &H0 Then
            Me.Opacity = 0

            '开始显示窗体
            Me.timer1.Enabled = True
        End If
        MyBase.DefWndProc(m)
    End Sub
    Private Sub Btn_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Delete.Click

    End Sub

    ''' <summary>
    ''' Delete acts on mouse down: it clears the selected row's image path and puts the placeholder
    ''' back in both boxes. It does not check isCan.
    ''' </summary>
    Private Sub Btn_Delete_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Btn_Delete.MouseDown
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.ImagePath = ""
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo

            Me.Pic_Video.Image = Me.Pic_Temp.Image
            Me.Pic_Audio.Image = Me.Pic_Video.Image

        End If
    End Sub

    ''' <summary>
    ''' Copies a record into the fields. It runs with isCan True, so each assignment also passes
    ''' through its change handler and is stored back, trimmed, into the same record.
    ''' </summary>
    Private Sub GetDataByMetaData(ByVal data As MetaData)
        ' A missing title shows the row's output name, and the Title handler then stores that name
        ' in the record. An empty title that is not Nothing stays empty.
        Me.Txt_Audio_Title.Text = If(data.Title Is Nothing, _items(Me.ImgPList.SelectedIndex).VideoOutName, data.Title)
        Me.Txt_Audio_Comment.Text = data.Comment
        Me.Txt_Audio_Artist.Text = data.Arist
        ' A missing genre both shows and stores the first GenreType entry.
        Dim strGenreType As String = If(data.Genre Is Nothing, MediaInfoDLL.GenreType(0), data.Genre)

        ' Shows the genre as cue text in the combo's edit field. The combo box takes its own cue
        ' banner message, whose wParam is unused and must be zero.
        SendMessage(New HandleRef(Me.Cmb_Audio_Gener, Me.Cmb_Audio_Gener.Handle), CB_SETCUEBANNER, IntPtr.Zero, strGenreType)
        Me.Cmb_Audio_Gener.Text = strGenreType

        Me.Txt_Audio_Composer.Text = data.Composer
        Me.Txt_Audio_Album.Text = data.Album
        Me.Txt_Audio_Album_Arist.Text = data.Album_Artist

        ' Without an image path, both boxes share the placeholder image from Pic_Temp.
        If String.IsNullOrEmpty(data.ImagePath) Then
            Me.Pic_Video.Image = Me.Pic_Temp.Image
            Me.Pic_Audio.Image = Me.Pic_Video.Image
        Else
            Me.SetPictureBoxImage(data.ImagePath)
        End If

        ' A track of "5/12" splits into 5 and 12. A track of "5" gives 5 and an empty second box,
        ' so the Track handlers store nothing and the record keeps "5" as it was.
        If data.TruckNumber IsNot Nothing Then
            Dim aa As String() = data.TruckNumber.ToString.Split(New Char() {"/"c})
            If aa.Length > 0 Then
                Me.Txt_Audio_Truck1.Text = aa(0)
                Me.Txt_Audio_Truck2.Text = If(aa.Length > 1, aa(1), "")
            End If
        Else
            Me.Txt_Audio_Truck2.Text = ""
            Me.Txt_Audio_Truck1.Text = Me.Txt_Audio_Truck2.Text

        End If

        If data.DiskNumber IsNot Nothing Then
            Dim aa As String() = data.DiskNumber.Split(New Char() {"/"c})
            If aa.Length > 0 Then
                Me.Txt_Audio_Disk1.Text = aa(0)
                Me.Txt_Audio_Disk2.Text = If(aa.Length > 1, aa(1), "")
            End If
        Else
            Me.Txt_Audio_Disk2.Text = ""
            Me.Txt_Audio_Disk1.Text = Me.Txt_Audio_Disk2.Text

        End If

        Me.Txt_Audio_Group.Text = data.Grouping
        Me.Txt_Audio_Year.Text = data.Year

        ' The TV fields go to Pan_Video's boxes. The Description handler stores its text
        ' untrimmed.
        Me.Txt_Video_Show.Text = data.TV_Show_Name
        Me.Txt_Video_SeasonNumber.Text = data.TV_Season
        Me.Txt_Video_EpisodeID.Text = data.TV_Episode_ID
        Me.Txt_Video_EpisodeName.Text = data.TV_Episode
        Me.Txt_Video_Description.Text = data.Description


    End Sub

    ''' <summary>
    ''' Saves an image as BMP under the configured picture folder and returns its path. The folder
    ''' string is joined directly to fileName, so it must end with a separator. An existing file of
    ''' that name is kept rather than overwritten, and any failure returns an empty string.
    ''' </summary>
    Private Function GetNewPicture(ByVal newImage As Image, ByVal fileName As String) As String
        Dim returnValue As String = ""
        Try

            If Not System.IO.Directory.Exists(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture) Then

                System.IO.Directory.CreateDirectory(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture)
            End If

            If Not System.IO.File.Exists(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture & fileName) Then
                newImage.Save(AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture & fileName, System.Drawing.Imaging.ImageFormat.Bmp)
            End If

            returnValue = AppInfo.SysSetInfo.SysUserSetInfo.MetaDataNewPicture & fileName

        Catch ex As Exception
            Return ""
        End Try

        Return returnValue

    End Function


    ''' <summary>
    ''' Converts the bytes from UTF-8 into the system's default ANSI code page, then decodes the
    ''' result as UTF-8.
    ''' </summary>
    Private Function GetUTF8Char(ByVal ResourceByte As Byte()) As String
        Dim decodeBytes As Byte() = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.[Default], ResourceByte)

        Return System.Text.Encoding.UTF8.GetString(decodeBytes)
    End Function

    ''' <summary>
    ''' Encodes the string as UTF-8, converts those bytes to the default ANSI code page, then
    ''' decodes them as UTF-8 again.
    ''' </summary>
    Private Function GetUTF8Char(ByVal ResourceString As String) As String

        Dim utf8 As System.Text.Encoding = System.Text.Encoding.GetEncoding("UTF-8")
        Dim utf8Bytes As Byte() = utf8.GetBytes(ResourceString)
        Dim decodeBytes As Byte() = System.Text.Encoding.Convert(utf8, System.Text.Encoding.[Default], utf8Bytes)

        Return utf8.GetString(decodeBytes)

    End Function


    ''' <summary>
    ''' Loads a row in a fixed order: isCan off, clear both panels, isCan on, then fill from the
    ''' record. Clearing therefore cannot blank the record, while filling writes the shown values
    ''' back.
    ''' </summary>
    Private Sub ImgPreList_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)

        If Me.ImgPList.SelectedIndex >= 0 Then

            Try
                Me.isCan = False
                Me.ClearControlDataByPanel(Me.Pan_Audio)
                Me.ClearControlDataByPanel(Me.Pan_Video)
                Me.isCan = True

                Dim MediaInfo As MediaItem = _items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo
                If MediaInfo.FileName <> "" Then
                    ' Marks the row as loaded as soon as it is viewed, even if the dialog is later
                    ' cancelled. The next ShowDialog without reload then takes the row's stored
                    ' record instead of reading the file.
                    _items(Me.ImgPList.SelectedIndex).ItemConfigInfo.IsLoadMetaInfo = True
                    Dim data As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
                    Me.GetDataByMetaData(data)
                End If

            Catch ex As Exception
                ' A failure while loading is logged, and the fields stay as far as they had been
                ' filled.
                MessageManager.LogManager.WriteLineError("Failed to change Image List state, error:" & ex.Message & ".")
            End Try

        End If


    End Sub
    Private Sub MainImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainImage.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
        End If
    End Sub
    ''' <summary>
    ''' Shows the tag panel and hides the TV panel; the two tab buttons mark which panel is up.
    ''' </summary>
    Private Sub Btn_InfoSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_InfoSetting.Click
        Me.Pan_Audio.Visible = True
        Me.Pan_Video.Visible = False
        Me.Btn_InfoSetting.Selected = True
        Me.Btn_VideoSetting.Selected = False

    End Sub

    ''' <summary>
    ''' Adds one thumbnail per row in order, using the row's thumbnail file when it exists and a
    ''' stock video or audio image otherwise. It then selects a row and sets Up and Next by its
    ''' position.
    ''' </summary>
    Private Sub FrmMetadata_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim i As Integer
        For i = 0 To _items.Count - 1
            Dim imagePath As String = _items(i).ThumbnailImagePath
            If System.IO.File.Exists(imagePath) Then
                Me.ImgPList.AddImage(imagePath)
            Else
                Dim mediaInfo As MediaItem = _items(i).ItemConfigInfo.MediaItemInfo
                Dim previewImage As Image
                If VideoPlay.IsVideo(mediaInfo.FileName) Then
                    previewImage = TaskView.ListItemsThumbnailVideo
                Else
                    previewImage = TaskView.ListItemsThumbnailAudio
                End If

                Me.ImgPList.AddImage(previewImage)
            End If

            ' When several rows are marked Selected, the last one wins, because each match
            ' overwrites the selection.
            If _items(i).Selected Then
                Me.ImgPList.SelectedIndex = i
            End If

        Next

        ' With no marked row, the first row is selected; for example, three rows with none marked
        ' give index 0, Next on and Up off. A marked last row gives Up on and Next off.
        If Me.ImgPList.SelectedIndex = -1 AndAlso _items.Count > 0 Then
            Me.ImgPList.SelectedIndex = 0
            Me.Btn_Next.Enabled = True
            Me.Btn_Up.Enabled = False

        ElseIf Me.ImgPList.SelectedIndex = 0 Then
            Me.Btn_Next.Enabled = True
            Me.Btn_Up.Enabled = False
        ElseIf Me.ImgPList.SelectedIndex = Me._items.Count - 1 Then
            Me.Btn_Up.Enabled = True
            Me.Btn_Next.Enabled = False

        Else
            Me.Btn_Up.Enabled = True
            Me.Btn_Next.Enabled = True

        End If
        ' The dialog always opens on the tag panel.
        Me.Btn_InfoSetting_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Hands record i to row i for every row and marks the shown row Selected so it is chosen again
    ''' next time. It then clears the fields with isCan off and closes with OK.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Dim i As Integer

        For i = 0 To _itemOptions.Count - 1
            Dim options As MetaData = _itemOptions(i)
            _items(i).ItemConfigInfo.MetaDatInfo = options
        Next

        _items(Me.ImgPList.SelectedIndex).Selected = True
        Me.isCan = False

        Me.ClearControlDataByPanel(Me.Pan_Audio)
        Me.ClearControlDataByPanel(Me.Pan_Video)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets only numeric characters and Backspace into the year, track and disc boxes.
    ''' Char.IsNumber also passes full-width digits and other Unicode numerals, and pasted text does
    ''' not raise KeyPress; the track and disc handlers narrow and parse before storing in any case.
    ''' </summary>
    Private Sub Public_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Audio_Year.KeyPress, Txt_Audio_Truck2.KeyPress, Txt_Audio_Truck1.KeyPress, Txt_Audio_Disk2.KeyPress, Txt_Audio_Disk1.KeyPress

        If Char.IsNumber(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Rereads the selected row's tags from its file and replaces its record, but only while a row
    ''' is loaded. Fields for tags the file lacks stay cleared, and the pictures stay on the
    ''' placeholder unless an image path tag is found.
    ''' </summary>
    Private Sub Btn_Reset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Reset.Click
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Me.isCan = True
            Me.ClearControlDataByPanel(Me.Pan_Audio)
            Me.ClearControlDataByPanel(Me.Pan_Video)
            Me.Pic_Video.Image = Me.Pic_Temp.Image
            Me.Pic_Audio.Image = Me.Pic_Video.Image

            Dim newvInfo As MetaData

            Dim metaDataTypeInfo As New MetaDataInfos()
            Dim mediaInfo As MediaItem = _items(Me.ImgPList.SelectedIndex).ItemConfigInfo.MediaItemInfo
            ' Tags are applied only when the read succeeds and returns at least one. Otherwise
            ' newvInfo keeps its default values, and only the title fallback below fills it.
            If VideoPlay.GetMetaDataInfo(metaDataTypeInfo, mediaInfo.FileName) = 0 AndAlso metaDataTypeInfo.count > 0 Then
                Dim i As Integer
                For i = 0 To metaDataTypeInfo.count - 1
                    Dim singleInfo As MetaDataInfo = metaDataTypeInfo.metaDataInfoArr(i)
                    Me.SetData(metaDataTypeInfo, singleInfo, i, newvInfo)
                Next
            End If
            ' With no title in the file, both the show name and the title take the item's output
            ' name, in the fields and in the record.
            If Me.Txt_Audio_Title.Text = "" Then
                Me.Txt_Video_Show.Text = _items(Me.ImgPList.SelectedIndex).VideoOutName
                Me.Txt_Audio_Title.Text = Me.Txt_Video_Show.Text
                newvInfo.TV_Show_Name = Me.Txt_Video_Show.Text.Trim
                newvInfo.Title = Me.Txt_Audio_Title.Text.Trim
            End If
            ' Replaces the whole record with what was read from the file and the fallback above.
            ' Anything the TextChanged handlers wrote while the fields were filled is discarded.
            _itemOptions(Me.ImgPList.SelectedIndex) = newvInfo
            ' Marks the row as loaded, so a later ShowDialog without reload keeps this record.
            _items(Me.ImgPList.SelectedIndex).ItemConfigInfo.IsLoadMetaInfo = True
        End If

    End Sub

    ''' <summary>
    ''' Puts both pictures back to the placeholder and clears both panels. It does not touch isCan,
    ''' so whether the clearing reaches the record depends on isCan's value at the time of the call.
    ''' </summary>
    Private Sub SetControlDefault()
        Me.Pic_Video.Image = Me.Pic_Temp.Image
        Me.Pic_Audio.Image = Me.Pic_Video.Image
        Me.ClearControlDataByPanel(Me.Pan_Audio)
        Me.ClearControlDataByPanel(Me.Pan_Video)
    End Sub

    ''' <summary>
    ''' Reparents each control onto the background picture pic_main or onto one of the two panels. A
    ''' control with a transparent back color draws its parent's background, so this lets the skin
    ''' image show through.
    ''' </summary>
    Private Sub SetControlParent()

        Me.Btn_Exit.Parent = Me.pic_main
        Me.Lab_Title.Parent = Me.pic_main

        Me.Btn_OK.Parent = Me.pic_main
        Me.Btn_Cancel.Parent = Me.pic_main
        ' Before the panels, so Reset stays above Pan_Audio, which the font scaling under Mono
        ' stretches down over the buttons' row.
        Me.Btn_Reset.Parent = Me.pic_main
        Me.Pan_Video.Parent = Me.pic_main
        Me.Pan_Audio.Parent = Me.pic_main
        Me.ImgPList.Parent = Me.pic_main
        Me.Pic_Temp.Parent = Me.pic_main
        Me.Btn_Delete.Parent = Me.pic_main
        'Block Autio Info

        Me.Pic_Audio.Parent = Me.Pan_Audio

        Me.Lab_Audio_Title.Parent = Me.Pan_Audio
        Me.Txt_Audio_Title.Parent = Me.Pan_Audio
        Me.Lab_Audio_Artist.Parent = Me.Pan_Audio
        Me.Txt_Audio_Artist.Parent = Me.Pan_Audio
        Me.Lab_Audio_Group.Parent = Me.Pan_Audio
        Me.Txt_Audio_Group.Parent = Me.Pan_Audio


        Me.Lab_Audio_Album.Parent = Me.Pan_Audio
        Me.Txt_Audio_Album.Parent = Me.Pan_Audio

        Me.Lab_Audio_Composer.Parent = Me.Pan_Audio
        Me.Txt_Audio_Composer.Parent = Me.Pan_Audio
        Me.Lab_Audio_Comment.Parent = Me.Pan_Audio
        Me.Txt_Audio_Comment.Parent = Me.Pan_Audio
        Me.Cmb_Audio_Gener.Parent = Me.Pan_Audio
        Me.Lab_Audio_Gener.Parent = Me.Pan_Audio
        Me.Lab_Audio_Year.Parent = Me.Pan_Audio
        Me.Txt_Audio_Year.Parent = Me.Pan_Audio

        Me.Lab_Audio_Truck.Parent = Me.Pan_Audio
        Me.Txt_Audio_Truck1.Parent = Me.Pan_Audio
        Me.Txt_Audio_Truck2.Parent = Me.Pan_Audio

        Me.Lab_Audio_of1.Parent = Me.Pan_Audio
        Me.Lab_Audio_Disk.Parent = Me.Pan_Audio
        Me.Txt_Audio_Disk1.Parent = Me.Pan_Audio
        Me.Lab_Audio_of2.Parent = Me.Pan_Audio
        Me.Txt_Audio_Disk2.Parent = Me.Pan_Audio
        'Block Audio Info end


        'Block Video Info start

        Me.Pic_Video.Parent = Me.Pan_Video

        Me.Lab_Video_Show.Parent = Me.Pan_Video
        Me.Txt_Video_Show.Parent = Me.Pan_Video
        Me.Lab_Video_EpisodeID.Parent = Me.Pan_Video
        Me.Txt_Video_EpisodeID.Parent = Me.Pan_Video
        Me.Lab_Video_Season.Parent = Me.Pan_Video
        Me.Txt_Video_SeasonNumber.Parent = Me.Pan_Video
        Me.Lab_Video_EpisodeName.Parent = Me.Pan_Video
        Me.Txt_Video_EpisodeName.Parent = Me.Pan_Video
        Me.Lab_Video_Description.Parent = Me.Pan_Video
        Me.Txt_Video_Description.Parent = Me.Pan_Video


        'Block Video Info end

        'Block Navy bottom and top
        Me.Btn_Next.Parent = Me.pic_main
        Me.Btn_Up.Parent = Me.pic_main
        Me.Btn_InfoSetting.Parent = Me.pic_main

        Me.Btn_VideoSetting.Parent = Me.pic_main


        ' The tab buttons use their mouse-down image as their selected look.
        Me.Btn_InfoSetting.SelectedImage = Me.Btn_InfoSetting.MouMouseDown
        Me.Btn_VideoSetting.SelectedImage = Me.Btn_VideoSetting.MouMouseDown

    End Sub
    ''' <summary>
    ''' Applies one tag, picked by index from the read list, to both the record and its field; ByRef
    ''' means the caller's variable changes. Image path tags are decoded with the default code page.
    ''' Every other tag is converted from UTF-8 to the default code page, decoded, and stripped of
    ''' trailing NULs before the branch on its type.
    ''' </summary>
    Private Sub SetData(ByVal info As MetaDataInfos, ByVal metaDataTypeInfo As MetaDataInfo, ByVal index As Integer, ByRef metaInfo As MetaData)

        If metaDataTypeInfo.key = MediaInfoDLL.MetadataType.IMAGEPATH Then
            ' The value bytes may carry trailing NUL characters, which are trimmed before the path
            ' is checked.
            Dim tmpImagePath As String = System.Text.Encoding.Default.GetString(info.metaDataInfoArr(index).value).TrimEnd(New Char() {Chr(0)})
            If tmpImagePath <> "" AndAlso System.IO.File.Exists(tmpImagePath.Trim()) Then
                Dim imageItem As Image = Image.FromFile(tmpImagePath)
                If imageItem IsNot Nothing Then
                    metaInfo.ImagePath = tmpImagePath
                End If

                ' Both boxes show one thumbnail sized to Pic_Video, and the source image is
                ' disposed right after.
                Me.Pic_Audio.Image = VideoPlay.ThumbAsJPG(imageItem, Me.Pic_Video.Width, Me.Pic_Video.Height, False)
                imageItem.Dispose()
                Me.Pic_Video.Image = Me.Pic_Audio.Image
            End If
        Else

            Dim decodeBytes As Byte() = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.[Default], info.metaDataInfoArr(index).value)
            Dim txtResult As String = System.Text.Encoding.Default.GetString(decodeBytes).TrimEnd(New Char() {Chr(0)})


            If metaDataTypeInfo.key = MediaInfoDLL.MetadataType.TITLE Then
                metaInfo.Title = txtResult

                Me.Txt_Audio_Title.Text = metaInfo.Title
            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.COMMENT Then
                metaInfo.Comment = txtResult
                Me.Txt_Audio_Comment.Text = metaInfo.Comment

            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.ARIST Then
                metaInfo.Arist = txtResult
                Me.Txt_Audio_Artist.Text = metaInfo.Arist

            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.GENRE Then
                ' A genre of "none" is replaced by the first GenreType entry.
                metaInfo.Genre = If(txtResult = "none", MediaInfoDLL.GenreType(0), txtResult)

                Me.Cmb_Audio_Gener.Text = metaInfo.Genre

            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.COMPOSER Then
                metaInfo.Composer = txtResult

                Me.Txt_Audio_Composer.Text = metaInfo.Composer

            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.ALBUM Then
                metaInfo.Album = txtResult
                Me.Txt_Audio_Album.Text = metaInfo.Album

            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.ALBUM_ARTIST Then
                metaInfo.Album_Artist = txtResult
                Me.Txt_Audio_Album_Arist.Text = metaInfo.Album_Artist

            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.TRACKNUMBER Then
                ' Stored as read, for example "7/10", while the boxes get 7 and 10.
                metaInfo.TruckNumber = txtResult
                Dim aa As String() = txtResult.ToString.Split(New Char() {"/"c})
                If aa.Length > 0 Then
                    Me.Txt_Audio_Truck1.Text = aa(0)
                    Me.Txt_Audio_Truck2.Text = If(aa.Length > 1, aa(1), "")
                End If
            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.DISKNUMBER Then
                metaInfo.DiskNumber = txtResult
                Dim aa As String() = txtResult.ToString.Split(New Char() {"/"c})
                If aa.Length > 0 Then
                    Me.Txt_Audio_Disk1.Text = aa(0)
                    Me.Txt_Audio_Disk2.Text = If(aa.Length > 1, aa(1), "")
                End If


            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.GROUPING Then
                metaInfo.Grouping = txtResult

                Me.Txt_Audio_Group.Text = metaInfo.Grouping

            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.YEAR Then
                metaInfo.Year = txtResult

                Me.Txt_Audio_Year.Text = metaInfo.Year
            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.TV_SHOW_NAME Then
                metaInfo.TV_Show_Name = txtResult
                Me.Txt_Video_Show.Text = metaInfo.TV_Show_Name
            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.TV_SEASON Then
                metaInfo.TV_Season = txtResult

                Me.Txt_Video_SeasonNumber.Text = metaInfo.TV_Season
            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.TV_EPISODE_ID Then
                metaInfo.TV_Episode_ID = txtResult

                Me.Txt_Video_EpisodeID.Text = metaInfo.TV_Episode_ID
            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.TV_EPISODE Then
                metaInfo.TV_Episode = txtResult

                Me.Txt_Video_EpisodeName.Text = metaInfo.TV_Episode
            ElseIf metaDataTypeInfo.key = MediaInfoDLL.MetadataType.DESCRIPTION Then
                metaInfo.Description = txtResult
                Me.Txt_Video_Description.Text = metaInfo.Description

            End If

        End If

    End Sub

    ''' <summary>
    ''' Loads the file, makes a thumbnail the size of Pic_Audio and puts the same image object in
    ''' both boxes, then disposes the source. An empty path does nothing.
    ''' </summary>
    Private Sub SetPictureBoxImage(ByVal filePath As String)
        If filePath <> "" Then
            Dim imageItem As Image = Image.FromFile(filePath)
            Me.Pic_Audio.Image = Nothing
            Me.Pic_Video.Image = VideoPlay.ThumbAsJPG(imageItem, Me.Pic_Audio.Width, Me.Pic_Audio.Height, False)
            imageItem.Dispose()
            Me.Pic_Audio.Image = Me.Pic_Video.Image

        End If

    End Sub


    ''' <summary>
    ''' Each tick adds 0.5 to the opacity: starting from 0, it reaches 0.5 and then 1, after which
    ''' the timer disables itself.
    ''' </summary>
    Private Sub StartTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer1.Tick
        '增大透明度的值
        Me.Opacity += 0.5

        '当透明度大于1的时候关闭Timer控件
        If Me.Opacity >= 1 Then
            TryCast(sender, Timer).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Narrows full-width characters to their ASCII forms. The ideographic space U+3000 becomes a
    ''' space, and U+FF01 to U+FF5E move down by 65248 to 0x21 to 0x7E; for example, full-width one
    ''' (65297) becomes '1' (49). All other characters pass through unchanged.
    ''' </summary>
    Public Shared Function ToDBC(ByVal input As String) As String
        Dim c As Char() = input.ToCharArray()
        For i As Integer = 0 To c.Length - 1
            If c(i) = ChrW(12288) Then
                c(i) = ChrW(32)
                Continue For
            End If
            If c(i) > ChrW(65280) AndAlso c(i) < ChrW(65375) Then
                c(i) = ChrW(AscW(c(i)) - 65248)
            End If
        Next
        Return New String(c)
    End Function

#Region "Video Option"

    ''' <summary>
    ''' Unlike the other fields, Description is stored untrimmed, so leading and trailing spaces and
    ''' line breaks are kept.
    ''' </summary>
    Private Sub Txt_Video_Description_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Video_Description.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.Description = Me.Txt_Video_Description.Text
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    Private Sub Txt_Video_EpisodeID_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Video_EpisodeID.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.TV_Episode_ID = Me.Txt_Video_EpisodeID.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    Private Sub Txt_Video_EpisodeName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Video_EpisodeName.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.TV_Episode = Me.Txt_Video_EpisodeName.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    Private Sub Txt_Video_SeasonNumber_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Video_SeasonNumber.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.TV_Season = Me.Txt_Video_SeasonNumber.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub

    Private Sub Txt_Video_Show_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Video_Show.TextChanged
        If Me.ImgPList.SelectedIndex >= 0 AndAlso Me.ImgPList.SelectedIndex < _itemOptions.Count AndAlso Me.isCan Then
            Dim vInfo As MetaData = _itemOptions(Me.ImgPList.SelectedIndex)
            vInfo.TV_Show_Name = Me.Txt_Video_Show.Text.Trim
            _itemOptions(Me.ImgPList.SelectedIndex) = vInfo
        End If
    End Sub


    ''' <summary>
    ''' Shows the TV panel and hides the tag panel, the reverse of Btn_InfoSetting_Click.
    ''' </summary>
    Private Sub Btn_VideoSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_VideoSetting.Click
        Me.Pan_Video.Visible = True
        Me.Pan_Audio.Visible = False
        Me.Btn_VideoSetting.Selected = True
        Me.Btn_InfoSetting.Selected = False
    End Sub

#End Region

#End Region



    ''' <summary>
    ''' Closes without setting DialogResult and without clearing the fields. A modal form closed
    ''' this way returns Cancel, so no records reach the rows.
    ''' </summary>
    Private Sub Btn_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

End Class
