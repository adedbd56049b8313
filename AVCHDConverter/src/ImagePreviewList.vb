' Shows images as a horizontal strip of equal-sized thumbnail PictureBoxes in Pan_ShowPic, which
' sits inside Pan_ImageBorder and scrolls sideways. Adding an image places it after the existing
' ones, and ChangeRollPic then resizes the strip and recomputes rollProportion. Scrolling goes
' through RollPicLocationX, which clamps the Pic_Roll thumb and moves the strip by that ratio. The
' thumb is moved by dragging it, by the timed Left/Right button glide, and when a new selection
' must be brought into view. Every selection change goes through the SelectedItem setter, which
' moves the border box, updates the index and raises SelectedChanged; its handler attaches the
' delete button.
Imports System.ComponentModel

Public Class ImagePreviewList
#Region "Private Fields"
    Private Pic_BorderBox As PictureBox
    ''' <summary>
    ''' Thumbnail size used for new boxes and for the strip height; it should be set before images
    ''' are added.
    ''' </summary>
    Private _elementImgSize As Size
    ''' <summary>
    ''' Pixel gap left of the first thumbnail and between neighbours.
    ''' </summary>
    Private _elementSpacing As Integer = 2
    Private _imageList As List(Of PictureBox) = New List(Of PictureBox)
    ''' <summary>
    ''' -1 means nothing is selected.
    ''' </summary>
    Private _selectedIndex As Integer = -1
    Private _selectedItem As PictureBox
    Private Const MaxSpeed As Integer = 20
    ''' <summary>
    ''' X inside Pic_Roll where the left button went down, so a drag keeps that grab point under the
    ''' cursor.
    ''' </summary>
    Private MouseOldX As Integer = 1
    Private moveSpeed_ As Integer
    Private RollPicIsMouseDown As Boolean
    ''' <summary>
    ''' Strip pixels per thumb pixel: (strip width - visible width) / (visible width - thumb width).
    ''' </summary>
    Private rollProportion As Double
#End Region
#Region "Events"
    Public Delegate Sub DeletedEventHandler(ByVal sender As Object, ByVal index As Integer)
    ''' <summary>
    ''' The index is the position the item had before it was removed.
    ''' </summary>
    Public Event DeletedFile As DeletedEventHandler
    Public Event SelectedChanged As EventHandler
#End Region
#Region "Constructors"
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        AddHandler SelectedChanged, AddressOf ImagePreviewList_SelectedChanged
        Me.DoubleBuffered = True
        Dim rsxVideoList As New ComponentResourceManager(GetType(ImagePreviewList))
        ' Pic_BorderBox is later made a child of the selected thumbnail and sized to it,
        ' overlaying it as a frame.
        Pic_BorderBox = New PictureBox
        Pic_BorderBox.Location = New Point(0, 0)
        Pic_BorderBox.SizeMode = PictureBoxSizeMode.StretchImage
        Pic_BorderBox.BackColor = Color.Transparent
        Pan_ShowPic.Height = Pan_ImageBorder.Height
        Pan_ShowPic.Location = New Point(0, 0)
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Builds a thumbnail box exactly as AddImage(Image) does.
    ''' </summary>
    Public Sub AddImage2(ByVal img As Image)
        Dim pbTemp As PictureBox
        pbTemp = New PictureBox

        pbTemp.Size = ElementImgSize

        Dim nLocation As Integer = 0
        For Each tempItem In _imageList
            nLocation += 1
        Next


        ' Set the value of Left property
        Dim nXValue As Integer = nLocation * (pbTemp.Width + ElementSpacing) + ElementSpacing

        pbTemp.Location = New Point(nXValue, 0)
        ' Its events 
        AddHandler pbTemp.Click, AddressOf pbTemp_Click

        pbTemp.BackColor = Color.Black
        pbTemp.Image = img
        pbTemp.SizeMode = PictureBoxSizeMode.StretchImage
        pbTemp.BorderStyle = BorderStyle.None
        Pan_ShowPic.Controls.Add(pbTemp)
        _imageList.Add(pbTemp)
        ChangeRollPic()
    End Sub
    Public Sub AddImage(ByVal img As Image)
        Dim pbTemp As PictureBox
        pbTemp = New PictureBox

        pbTemp.Size = ElementImgSize

        ' The loop leaves nLocation equal to the number of thumbnails already present.
        Dim nLocation As Integer = 0
        For Each tempItem In _imageList
            nLocation += 1
        Next


        ' Set the value of Left property
        Dim nXValue As Integer = nLocation * (pbTemp.Width + ElementSpacing) + ElementSpacing

        pbTemp.Location = New Point(nXValue, 0)
        ' Its events 
        AddHandler pbTemp.Click, AddressOf pbTemp_Click

        pbTemp.BackColor = Color.Black
        pbTemp.Image = img
        pbTemp.SizeMode = PictureBoxSizeMode.StretchImage
        pbTemp.BorderStyle = BorderStyle.None
        Pan_ShowPic.Controls.Add(pbTemp)
        _imageList.Add(pbTemp)
        ChangeRollPic()
    End Sub
    Public Sub AddImage(ByVal fileName As String)
        Dim oldImage As Bitmap = New Bitmap(fileName)
        ' The callback never cancels; the full bitmap is disposed right after, so only the small
        ' copy is kept.
        Dim newImage As Image = oldImage.GetThumbnailImage(ElementImgSize.Width, ElementImgSize.Height, Function() False, IntPtr.Zero)

        oldImage.Dispose()
        AddImage(newImage)

    End Sub
#End Region

#Region "RollPic控制"
    ''' <summary>
    ''' Must run after any add or delete so the strip width, thumb visibility and ratio match the
    ''' list.
    ''' </summary>
    Private Sub ChangeRollPic()
        If _imageList.Count <= 0 Then
            Pan_ShowPic.Width = 0
        Else
            ' Assumes every thumbnail has the first one's width; three 80-pixel items with spacing
            ' 2 give 82 * 3 + 2 = 248.
            Pan_ShowPic.Width = (_imageList.Item(0).Width + ElementSpacing) * _imageList.Count + ElementSpacing
        End If
        ' When everything fits, the thumb is hidden and parked, and the strip is reset to the left
        ' edge.
        If Pan_ShowPic.Width <= Pan_ImageBorder.Width Then
            Pic_Roll.Visible = False
            Pic_Roll.Left = Pan_ImageBorder.Left
            Pan_ShowPic.Left = 0
        Else
            rollProportion = (Pan_ShowPic.Width - Pan_ImageBorder.Width) / (Pan_ImageBorder.Width - Pic_Roll.Width)
            Pic_Roll.Visible = True
            ' Keeps the strip aligned with the current thumb; e.g. ratio 0.8 and thumb 100 pixels
            ' in gives strip left -80.
            Pan_ShowPic.Left = -Convert.ToInt32((Pic_Roll.Left - Pan_ImageBorder.Left) * rollProportion)
        End If
    End Sub
#End Region
#Region " Clear Preview Area "
    Public Sub Clear()
        ' Clearing the selection first detaches Pic_BorderBox, and unparenting Btn_Delete keeps it
        ' out of the thumbnail disposal.
        SelectedItem = Nothing
        Btn_Delete.Parent = Nothing
        ' Removing controls does not dispose them, so the loop disposes each box and its image.
        Pan_ShowPic.Controls.Clear()
        While Not _imageList.Count = 0
            DisposeItem(_imageList.Item(0))
            _imageList.RemoveAt(0)
        End While
    End Sub

    Private Sub DisposeItem(ByVal pb As PictureBox)
        ' Keeps the two shared TaskView thumbnails alive; every other image is disposed with its
        ' box.
        If Not pb.Image Is TaskView.ListItemsThumbnailVideo AndAlso
           Not pb.Image Is TaskView.ListItemsThumbnailAudio Then

            pb.Image.Dispose()
        End If
        pb.Dispose()
    End Sub
#End Region
#Region "删除事件"
    Private Sub Btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Delete.Click
        If Me.CanDelete = True Then
            Dim pb As PictureBox
            pb = TryCast(Btn_Delete.Parent, PictureBox)
            If pb IsNot Nothing Then
                ' The index is taken before removal, because it is both the shift start and the
                ' value passed to DeletedFile.
                Dim listindex As Integer = _imageList.IndexOf(pb)
                Btn_Delete.Parent = Nothing
                ' The button and the border box are detached first so they are not disposed along
                ' with the deleted thumbnail.
                If Pic_BorderBox.Parent Is pb Then Pic_BorderBox.Parent = Nothing
                Pan_ShowPic.Controls.Remove(pb)
                _imageList.Remove(pb)
                DisposeItem(pb)
                For n As Integer = listindex To _imageList.Count - 1
                    ' Each later box moves left by one slot (first item's width plus spacing),
                    ' closing the gap.
                    _imageList(n).Location = New Point(_imageList(n).Location.X - _imageList(0).Width - ElementSpacing, _imageList(n).Location.Y)
                Next
                ChangeRollPic()
                RaiseEvent DeletedFile(Me, listindex)
                ' After a delete the first remaining item becomes selected.
                If _imageList.Count > 0 Then
                    SelectedItem = _imageList(0)
                Else
                    SelectedItem = Nothing
                    SelectedIndex = -1
                End If
            End If
        End If
    End Sub
#End Region

#Region "RollPic控制"
    Public Function GetItemByIndex(ByVal index As Integer) As PictureBox
        Return _imageList(index)
    End Function
    Private Sub Timer_ImageMove_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_ImageMove.Tick
        ' Each tick brings the speed 2 closer to zero before moving; a start speed of 20 moves 18,
        ' 16, … 2, about 90 pixels total, and reaching zero stops the timer.
        If MoveSpeed > 0 Then
            MoveSpeed -= 2
            If MoveSpeed < 0 Then MoveSpeed = 0
        Else
            MoveSpeed += 2
            If MoveSpeed > 0 Then MoveSpeed = 0
        End If
        RollPicLocationX += MoveSpeed
    End Sub
    Private Sub ImagePreviewList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The strip is never narrower than its visible parent, even when ChangeRollPic sets its
        ' width to 0.
        Pan_ShowPic.MinimumSize = New System.Drawing.Size(Pan_ShowPic.Parent.Width, 0)
    End Sub
    Private Sub ImagePreviewList_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If CanDelete AndAlso SelectedItem IsNot Nothing Then
            ' The delete button sits in the top-right corner of the selected thumbnail.
            Btn_Delete.Location = New Point(SelectedItem.Width - Btn_Delete.Width, 0)
            Btn_Delete.Visible = True
            Btn_Delete.Parent = SelectedItem
        End If
        If SelectedItem IsNot Nothing Then
            Dim nowLeft As Integer = SelectedItem.Left
            Dim showPicLeft As Integer = Pan_ShowPic.Left
            Dim nowWidth As Integer = Pan_ImageBorder.Width
            Dim numP As Integer = 0
            ' A box left of the visible area moves the thumb back, and one past the right edge
            ' moves it forward, by the hidden overlap divided by the ratio.
            If nowLeft < -showPicLeft Then
                numP = Fix((showPicLeft + nowLeft) / rollProportion + 0.5)
            ElseIf nowLeft > nowWidth - showPicLeft - SelectedItem.Width Then
                ' E.g. visible width 300, strip left -80, width 80 and left 330: overlap 30, 30 /
                ' 0.8 = 37.5, and Fix(38.0) moves the thumb 38 pixels.
                numP = Fix((nowLeft - (nowWidth - showPicLeft - SelectedItem.Width)) / rollProportion + 0.5)
            End If
            RollPicLocationX += numP
            Me.Refresh()
        End If
    End Sub
    Private Sub Btn_Left_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn_Left.MouseDown
        ' Each press adds 20 more leftward speed; the MoveSpeed setter caps it at 20 and starts
        ' the timer.
        MoveSpeed -= MaxSpeed
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim sPanel As PictureBox

        sPanel = SelectedItem
        MyBase.OnPaint(e)
    End Sub

    Private Sub pbTemp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim pic As PictureBox
        pic = TryCast(sender, PictureBox)
        If pic IsNot Nothing Then
            SelectedItem = pic
        End If
    End Sub

    Private Sub pbTemp_MouseDown(ByVal send As System.Object, ByVal e As System.EventArgs)
        Dim tempStr As Integer
        Dim pic As PictureBox
        pic = send
        tempStr = _imageList.IndexOf(pic)

        ' Starts a move drag whose data is the box's list index.
        pic.DoDragDrop(tempStr, DragDropEffects.Move)

    End Sub
    Private Sub Btn_Right_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn_Right.MouseDown
        MoveSpeed += MaxSpeed
    End Sub
    Private Sub RollPic_BackgroundImageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Pic_Roll_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic_Roll.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            RollPicIsMouseDown = True
            MouseOldX = e.X
        End If
    End Sub
    Private Sub Pic_Roll_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic_Roll.MouseMove
        If RollPicIsMouseDown Then
            ' Because the thumb follows the cursor, e.X minus the grab point is the movement since
            ' the last event.
            Dim nowLeft As Integer = e.X - MouseOldX
            RollPicLocationX += nowLeft
        End If
    End Sub

    Private Sub Pic_Roll_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic_Roll.MouseUp
        RollPicIsMouseDown = False
    End Sub
#End Region

#Region "Properties"
    Public Property BtPicBorderBox() As PictureBox
        Get
            Return Pic_BorderBox
        End Get
        Set(ByVal value As PictureBox)
            Pic_BorderBox = value
        End Set
    End Property
    Public Property CanDelete() As Boolean
    Public Property ElementImgSize() As Size
        Get
            Return (_elementImgSize)
        End Get

        Set(ByVal value As Size)
            _elementImgSize = value
            Pan_ShowPic.Height = _elementImgSize.Height
            ' Centres the strip vertically; shifting right by one halves the gap, so parent height
            ' 100 and height 60 give top 20.
            Pan_ShowPic.Top = (Pan_ShowPic.Parent.Height - Pan_ShowPic.Height) >> 1
        End Set
    End Property
    Public Property ElementSpacing() As Integer
        Get
            Return (_elementSpacing)
        End Get

        Set(ByVal value As Integer)
            _elementSpacing = value
        End Set
    End Property
    Private Property MoveSpeed() As Integer
        Get
            Return (moveSpeed_)
        End Get
        Set(value As Integer)
            ' Speed stays within ±MaxSpeed and is forced to 0 while the thumb is hidden.
            If value > MaxSpeed Then value = MaxSpeed
            If value < -MaxSpeed Then value = -MaxSpeed
            If Not Pic_Roll.Visible Then value = 0
            moveSpeed_ = value
            ' The timer runs only while there is speed left to spend.
            Timer_ImageMove.Enabled = moveSpeed_ <> 0
        End Set
    End Property
    Public Property PictureBoxBorderColorStr() As String
    Private Property RollPicLocationX() As Integer
        Get
            Return (Pic_Roll.Location.X)
        End Get
        Set(value As Integer)
            ' The thumb stays between the frame's left edge and its right edge minus the thumb
            ' width.
            If value <= Pan_ImageBorder.Left Then
                value = Pan_ImageBorder.Left
            ElseIf value >= Pan_ImageBorder.Left + Pan_ImageBorder.Width - Pic_Roll.Width Then
                value = Pan_ImageBorder.Left + Pan_ImageBorder.Width - Pic_Roll.Width
            End If
            ' The strip is moved only when the thumb really moves, so repeated equal values cost
            ' nothing.
            If Not Pic_Roll.Left = value Then
                Dim showPicRoll As Integer = Convert.ToInt32((value - Pan_ImageBorder.Left) * rollProportion)
                Pan_ShowPic.Left = -showPicRoll
                Pic_Roll.Left = value
            End If
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(-1)> _
    Public Property SelectedIndex() As Integer
        Get
            Return _selectedIndex
        End Get
        Set(value As Integer)
            ' An out-of-range or unchanged index is ignored; valid ones go through SelectedItem so
            ' the event fires.
            If _selectedIndex <> value AndAlso value < _imageList.Count AndAlso value >= 0 Then
                SelectedItem = _imageList(value)
            End If
        End Set
    End Property
    Private Property SelectedItem() As PictureBox
        Get
            Return _selectedItem
        End Get
        Set(value As PictureBox)
            ' Nothing happens, and no event is raised, when the same box is assigned again.
            If _selectedItem IsNot value Then
                _selectedItem = value
                Pic_BorderBox.Parent = _selectedItem
                If _selectedItem IsNot Nothing AndAlso Pic_BorderBox.Size <> _selectedItem.Size Then Pic_BorderBox.Size = _selectedItem.Size
                ' IndexOf returns -1 for Nothing, so clearing the selection also resets the index.
                _selectedIndex = _imageList.IndexOf(_selectedItem)
                RaiseEvent SelectedChanged(Me, New EventArgs())
            End If
        End Set
    End Property
#End Region

    Private Sub Panel_ShowPic_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pan_ShowPic.Paint

    End Sub

    Private Sub Pan_ImageBorder_Paint(sender As Object, e As PaintEventArgs) Handles Pan_ImageBorder.Paint

    End Sub
End Class
