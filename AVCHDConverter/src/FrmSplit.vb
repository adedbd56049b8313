' Lets the user choose, for each conversion row, whether its output is cut into parts of a set
' duration or into a set number of parts. ShowDialog takes the visible rows and copies their
' settings into a parallel list. Load fills the thumbnail strip and picks a row, and selecting a
' thumbnail loads that row's entry into the radio buttons and text boxes. Edits in the boxes are
' checked against the row's total time and stored in the entry at the selected index. Only the OK
' button copies the entries back onto the rows. The two lists share indexes with the thumbnail
' strip, so this ShowDialog overload must run before Load.
Imports CustControls

Public Class FrmSplit

    ''' <summary>
    ''' Visible rows, in the same order as _splitOption and the thumbnails.
    ''' </summary>
    Private _items As List(Of TaskViewItem)

    ''' <summary>
    ''' Working copies of each row's settings; edits touch only these until OK.
    ''' </summary>
    Private _splitOption As List(Of SplitOption)

    ''' <summary>
    ''' Total time of the selected row, the upper limit for both inputs.
    ''' </summary>
    Private _timeLength As Long

    ''' <summary>
    ''' A value type held in a List, so the indexer returns a copy. Handlers therefore replace a
    ''' whole element with New instead of setting a field. A valid edit stores one value and zeroes
    ''' the other.
    ''' </summary>
    Private Structure SplitOption
        Public SplitByTime As Integer
        Public SplitByNumber As Integer
        Public Sub New(ByVal splitByTime As Integer, ByVal splitByNumber As Integer)
            Me.SplitByTime = splitByTime
            Me.SplitByNumber = splitByNumber
        End Sub
    End Structure

    Private Const WM_SIZE As Integer = &H5

    ''' <summary>
    ''' Opens the dialog on the rows that are converted (the visible ones), each with its split
    ''' setting. On OK the settings are on the rows, and the conversion cuts each row into parts.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal items As List(Of TaskViewItem)) As DialogResult
        _items = items.FindAll(Function(itm As TaskViewItem) itm.Visible)
        _splitOption = New List(Of SplitOption)
        For Each itm As TaskViewItem In _items
            _splitOption.Add(New SplitOption(itm.SplitByTime, itm.SplitByNumber))
        Next
        ' Clears thumbnails left from an earlier call, since Load adds one per row again.
        Me.ImgPList.Clear()
        Return MyBase.ShowDialog()
    End Function

    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)

        ' A wParam of 0 is SIZE_RESTORED. After BtnMin minimizes the form, restoring it starts at
        ' zero opacity, and at 0.5 per timer tick it is fully shown after two ticks.
        If m.Msg = WM_SIZE AndAlso m.WParam.ToInt32 = 0 Then  '正常还原时
            Me.Opacity = 0
            Me.Timer_Start.Enabled = True
        End If
        MyBase.DefWndProc(m)
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

    Private Sub ImgPList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgPList.Load

    End Sub

    Private Sub ImgPList_SelectedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgPList.SelectedChanged
        If Me.ImgPList.SelectedIndex < _items.Count AndAlso Me.ImgPList.SelectedIndex >= 0 Then
            _timeLength = _items(Me.ImgPList.SelectedIndex).GetTotalTime()
            Me.Lab_FileLengthValue.Text = VideoPlay.FormatTime(_timeLength)

            ' Keeps the text before ": " and swaps in the new name, so repeated selections replace
            ' the name rather than append to it. Without ": ", the whole title becomes the prefix.
            Dim msg As String = Me.LabTitle.Text
            Dim index As Integer = msg.IndexOf(": ")
            If index = -1 Then
                index = msg.Length
            End If

            Dim str As String = (msg.Substring(0, index) & ": ") + _items(Me.ImgPList.SelectedIndex).VideoOutName

            Dim g As Graphics = Me.CreateGraphics()
            Dim i As Integer = 0
            ' Drops one trailing character per pass until the text fits in 130 pixels. If three
            ' characters must go, i ends at 3 and ".." is added after measuring.
            While g.MeasureString(str.Substring(0, (str.Length - i)), Me.LabTitle.Font).Width > 130.0F
                i += 1
            End While
            g.Dispose()

            Me.LabTitle.Text = str.Substring(0, (str.Length - i)) & (If(i > 0, "..", ""))
            ' A time of zero means split-by-number mode. Each text assignment below fires that
            ' box's TextChanged handler, which rewrites the current entry.
            If _splitOption(Me.ImgPList.SelectedIndex).SplitByTime = 0 Then
                Me.Rdo_splitByTime.Checked = False
                Me.Rdo_splitByNum.Checked = True
                Me.Txt_splitByTime.Text = ""
                Me.Txt_splitByNum.Text = _splitOption(Me.ImgPList.SelectedIndex).SplitByNumber
                If _splitOption(Me.ImgPList.SelectedIndex).SplitByNumber <= 0 Then
                    Me.Txt_splitByNum.Text = ""
                End If
            Else
                Me.Rdo_splitByTime.Checked = True
                Me.Rdo_splitByNum.Checked = False
                Me.Txt_splitByNum.Text = ""
                ' CLng keeps the product out of Integer range limits: a value of 36 gives
                ' 2,160,000,000. A value of 5 gives 300,000,000, which is compared with
                ' _timeLength.
                If CLng(_splitOption(Me.ImgPList.SelectedIndex).SplitByTime) * 60 * 1000000 > _timeLength Then
                    ShowMessage.MsgBox.Show("Information", "The durations should not be more " & vbCrLf & "than the original length of video.", ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Error, False)
                    Me.Txt_splitByTime.Text = ""

                    If _splitOption(Me.ImgPList.SelectedIndex).SplitByNumber > 0 Then
                        Me.Txt_splitByNum.Text = _splitOption(Me.ImgPList.SelectedIndex).SplitByNumber
                    End If
                Else
                    Me.Txt_splitByTime.Text = _splitOption(Me.ImgPList.SelectedIndex).SplitByTime
                End If

                If _splitOption(Me.ImgPList.SelectedIndex).SplitByTime <= 0 Then
                    Me.Txt_splitByTime.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts only the characters 0 to 9, so signs and spaces fail. An empty string returns True,
    ''' which is why callers test for empty first.
    ''' </summary>
    Private Function IsNum(ByVal str As String) As Boolean
        For Each c As Char In str
            If c < "0"c OrElse c > "9"c Then
                Return False
            End If
        Next

        Return True
    End Function

    Private Sub BtnMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        For i As Integer = 0 To _items.Count - 1
            _items(i).SplitByNumber = _splitOption(i).SplitByNumber
            _items(i).SplitByTime = _splitOption(i).SplitByTime
        Next
        ' Flags the row on screen so the next Load opens on it.
        _items(Me.ImgPList.SelectedIndex).Selected = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Txt_splitByNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_splitByNum.TextChanged
        ' Clearing the box zeroes the count but keeps the stored time.
        If String.IsNullOrEmpty(Me.Txt_splitByNum.Text) Then
            _splitOption(Me.ImgPList.SelectedIndex) = New SplitOption(_splitOption(Me.ImgPList.SelectedIndex).SplitByTime, 0)
        Else
            If IsNum(Me.Txt_splitByNum.Text) Then
                Dim num As Integer = 0
                ' TryParse still matters after IsNum: "99999999999" is all digits but too large
                ' for Integer, so num becomes 0 and is rejected.
                If Not Integer.TryParse(Me.Txt_splitByNum.Text, num) Then num = 0
                ' The count may not exceed _timeLength / 1,000,000. For example, a total of
                ' 120,000,000 allows 1 to 120 parts.
                If num > 0 AndAlso num <= _timeLength / 1000000 Then
                    _splitOption(Me.ImgPList.SelectedIndex) = New SplitOption(0, num)
                    Return
                End If
            End If
            ' Rejected input is replaced by the stored value. That assignment re-enters this
            ' handler and stops there, because the restored text is valid or empty. SelectAll lets
            ' the next keystroke overwrite it.
            Me.Txt_splitByNum.Text = _splitOption(Me.ImgPList.SelectedIndex).SplitByNumber
            If _splitOption(Me.ImgPList.SelectedIndex).SplitByNumber <= 0 Then
                Me.Txt_splitByNum.Text = ""
            End If
            Me.Txt_splitByNum.SelectAll()
        End If
    End Sub

    Private Sub Rdo_splitByTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rdo_splitByTime.CheckedChanged
        ' Switching mode clears the other box, and that box's handler then zeroes its value in the
        ' entry.
        If Me.Rdo_splitByTime.Checked Then
            Me.Txt_splitByTime.Enabled = True
            Me.Txt_splitByNum.Enabled = False
            Me.Txt_splitByNum.Text = ""
        Else
            Me.Txt_splitByNum.Enabled = True
            Me.Txt_splitByTime.Enabled = False
            Me.Txt_splitByTime.Text = ""
        End If
    End Sub

    Private Sub Txt_splitByTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_splitByTime.TextChanged
        If String.IsNullOrEmpty(Me.Txt_splitByTime.Text) Then
            _splitOption(Me.ImgPList.SelectedIndex) = New SplitOption(0, _splitOption(Me.ImgPList.SelectedIndex).SplitByNumber)
        Else
            If IsNum(Me.Txt_splitByTime.Text) Then
                Dim time As Integer = 0
                If Not Integer.TryParse(Me.Txt_splitByTime.Text, time) Then time = 0
                If time > 0 Then
                    ' With a total of 180,000,000, a value of 3 (180,000,000) is accepted, while 4
                    ' (240,000,000) shows the message and is reverted.
                    If CLng(time) * 60 * 1000000 <= _timeLength Then
                        _splitOption(Me.ImgPList.SelectedIndex) = New SplitOption(time, 0)
                        Return
                    Else
                        ShowMessage.MsgBox.Show("Information", "The durations should not be more " & vbCrLf & "than the original length of video.", ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Error, False)
                    End If
                End If
            End If
            Me.Txt_splitByTime.Text = _splitOption(Me.ImgPList.SelectedIndex).SplitByTime
            If _splitOption(Me.ImgPList.SelectedIndex).SplitByTime <= 0 Then
                Me.Txt_splitByTime.Text = ""
            End If
            Me.Txt_splitByTime.SelectAll()
        End If
    End Sub

    Private Sub FrmSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppInfo.ReleaseInfo.CompanyName & " " & AppInfo.ReleaseInfo.ProductName

        For i As Integer = 0 To _items.Count - 1
            Dim originalPicFile As String = _items(i).ThumbnailImagePath
            ' Without a thumbnail file, a stock video or audio image keeps the strip aligned with
            ' _items.
            If System.IO.File.Exists(originalPicFile) Then
                Me.ImgPList.AddImage(originalPicFile)
            Else
                If VideoPlay.IsVideo(_items(i).ItemConfigInfo.MediaItemInfo.FileName) Then
                    Me.ImgPList.AddImage(TaskView.ListItemsThumbnailVideo)
                Else
                    Me.ImgPList.AddImage(TaskView.ListItemsThumbnailAudio)
                End If
            End If
            ' If several rows are flagged, the last one wins.
            If _items(i).Selected Then
                Me.ImgPList.SelectedIndex = i
            End If
        Next
        ' Falls back to the first row when none is flagged.
        If Me.ImgPList.SelectedIndex = -1 AndAlso _items.Count > 0 Then
            Me.ImgPList.SelectedIndex = 0
        End If
    End Sub

    Private Sub Timer_Start_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Start.Tick
        Me.Opacity += 0.5
        If Me.Opacity >= 1 Then
            DirectCast(sender, Timer).Enabled = False
        End If
    End Sub
End Class
