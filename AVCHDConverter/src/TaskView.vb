''' <summary>
''' The main window's queue: a scrolling panel whose TaskViewItem rows lie one under another, in
''' the order of Controls. Hidden rows (a trimmed parent, an unmerged span) keep their place in
''' that order but take no room. The skin fills the images below; each row reads them when it is
''' added.
''' </summary>
Public Class TaskView
    Inherits UserControl

    ''' <summary>
    ''' The four state images of one row button.
    ''' </summary>
    Public Class BtnBmp
        Public Normal As Image
        Public MouseOn As Image
        Public MouseDown As Image
        Public Disabled As Image
    End Class

    Public Event SelectedItemChanged As EventHandler
    ''' <summary>
    ''' Raised with the row as sender when a row's MediaItemInfo is replaced.
    ''' </summary>
    Public Event MediaInfoChanged As EventHandler
    ''' <summary>
    ''' Raised with the row as sender when its metadata button is clicked.
    ''' </summary>
    Public Event _MetaInfoClicks As EventHandler

    Private _selectedItem As TaskViewItem

    ''' <summary>
    ''' Default thumbnails of rows that have no frame image; shared by every view.
    ''' </summary>
    Public Shared Property ListItemsThumbnailVideo As Image
    Public Shared Property ListItemsThumbnailAudio As Image

    Public Property ElementLineSpacing As Integer
    Public Property ElementColumnSpancing As Integer
    Public Property isShowMetaBtn As Boolean

    Public Property ListItemsAudioInfoImage As Image
    Public Property ListItemsAudioStreamImage As Image
    Public Property ListItemsBackImage As Image
    Public Property ListItemsConvertStateFailedImage As Image
    Public Property ListItemsConvertStateSuccessImage As Image
    Public Property ListItemsConvertTypeMouseDownImage As Image
    Public Property ListItemsConvertTypeMouseOnImage As Image
    Public Property ListItemsFileTimeImage As Image
    Public Property ListItemsOperationPanelBackImage As Image
    Public Property ListItemsOutNameImage As Image
    Public Property ListItemsProgressBackImage As Image
    Public Property ListItemsProgressForeImage As Image
    Public Property ListItemsSubTitleImage As Image
    Public Property ListItemsViewSizeImage As Image

    Public Property ListItemsAudioStreamBtnImage As BtnBmp
    Public Property ListItemsDeleteBtnImage As BtnBmp
    Public Property ListItemsMediaDataBtnImage As BtnBmp
    Public Property ListItemsMoveDownBtnImage As BtnBmp
    Public Property ListItemsMoveUpBtnImage As BtnBmp
    Public Property ListItemsStopBtnImage As BtnBmp
    Public Property ListItemsStopBtnImageB As BtnBmp

    ''' <summary>
    ''' The rows in order, hidden ones included. A new list on every call, so clearing Controls
    ''' leaves a list taken earlier intact.
    ''' </summary>
    Public ReadOnly Property ItemsList As List(Of TaskViewItem)
        Get
            Return Me.Controls.OfType(Of TaskViewItem)().ToList()
        End Get
    End Property

    ''' <summary>
    ''' Selecting a row deselects the previous one; any change raises SelectedItemChanged.
    ''' </summary>
    Public Property SelectedItem As TaskViewItem
        Get
            Return _selectedItem
        End Get
        Set(ByVal value As TaskViewItem)
            If value Is _selectedItem Then
                Return
            End If
            Dim oldItem As TaskViewItem = _selectedItem
            _selectedItem = value
            If oldItem IsNot Nothing Then
                oldItem.Selected = False
            End If
            If value IsNot Nothing Then
                value.Selected = True
            End If
            RaiseEvent SelectedItemChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Puts the row at index in the row order and wires its click, delete, move and metadata
    ''' events.
    ''' </summary>
    Public Sub AddItem(ByVal item As TaskViewItem, ByVal index As Integer)
        AddHandler item.MouseDown, AddressOf listItem_Click
        AddHandler item.DeleteItem, AddressOf Item_DeleteItem
        AddHandler item.MoveUpItem, AddressOf Item_MoveUpItem
        AddHandler item.MoveDownItem, AddressOf Item_MoveDownItem
        AddHandler item.MateButtonClick, AddressOf Item_MateButtonClick
        AddHandler item.ItemConfigInfo.MediaItemInfoChanged, Sub(sender As Object, e As EventArgs) RaiseEvent MediaInfoChanged(item, e)
        Me.Controls.Add(item)
        Me.Controls.SetChildIndex(item, index)
        SortItems(Nothing)
    End Sub

    Public Sub ClearItems()
        SelectedItem = Nothing
        For Each item As TaskViewItem In ItemsList
            Me.Controls.Remove(item)
            item.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Removes the rows of item's sub-items from the view; item.GroupSubItems is left as it is.
    ''' A selected sub-item hands the selection to item.
    ''' </summary>
    Public Sub ClearSubItemsByItem(ByVal item As TaskViewItem)
        For Each subItem As TaskViewItem In item.GroupSubItems
            If subItem Is _selectedItem Then
                SelectedItem = item
            End If
            Me.Controls.Remove(subItem)
        Next
        SortItems(Nothing)
    End Sub

    ''' <summary>
    ''' Removes the row (with its sub-items) and takes it out of its parent's GroupSubItems. When
    ''' it was selected, the next shown row is selected, or else the one before it.
    ''' </summary>
    Public Sub DeleteItem(ByVal item As TaskViewItem)
        Dim index As Integer = ItemsList.IndexOf(item)
        If index < 0 Then
            Return
        End If
        ClearSubItemsByItem(item)
        If item.GroupParentItem IsNot Nothing Then
            item.GroupParentItem.GroupSubItems.Remove(item)
        End If
        Me.Controls.Remove(item)
        If item Is _selectedItem Then
            Dim rest As List(Of TaskViewItem) = ItemsList
            Dim nextItem As TaskViewItem = rest.Skip(index).FirstOrDefault(Function(t) t.Visible)
            If nextItem Is Nothing Then
                nextItem = rest.Take(index).LastOrDefault(Function(t) t.Visible)
            End If
            SelectedItem = nextItem
        End If
        SortItems(Nothing)
    End Sub

    Public Sub listItem_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim item As TaskViewItem = TryCast(sender, TaskViewItem)
        If item IsNot Nothing Then
            SelectedItem = item
        End If
    End Sub

    Public Sub ShowSelectedItem(ByVal item As TaskViewItem)
        If item IsNot Nothing AndAlso Me.Controls.Contains(item) AndAlso item.Visible Then
            Me.ScrollControlIntoView(item)
        End If
    End Sub

    ''' <summary>
    ''' Lays the shown rows out top to bottom in row order: ElementLineSpacing above each row,
    ''' ElementColumnSpancing at both sides, narrower by the scroll bar when they overflow.
    ''' </summary>
    Public Sub SortItems(ByVal sender As Object)
        Dim items As List(Of TaskViewItem) = ItemsList.FindAll(Function(t) t.Visible)
        Dim totalHeight As Integer = ElementLineSpacing
        For Each item As TaskViewItem In items
            totalHeight += item.Height + ElementLineSpacing
        Next
        Dim itemWidth As Integer = Me.Width - ElementColumnSpancing * 2
        If totalHeight > Me.Height Then
            itemWidth -= SystemInformation.VerticalScrollBarWidth
        End If
        Dim y As Integer = Me.AutoScrollPosition.Y + ElementLineSpacing
        For Each item As TaskViewItem In items
            item.Location = New Point(ElementColumnSpancing, y)
            item.Width = itemWidth
            y += item.Height + ElementLineSpacing
        Next
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        SortItems(Nothing)
    End Sub

    ''' <summary>
    ''' Moves the row past the next shown row in the given direction (-1 up, 1 down).
    ''' </summary>
    Private Sub MoveItem(ByVal item As TaskViewItem, ByVal direction As Integer)
        Dim items As List(Of TaskViewItem) = ItemsList
        Dim i As Integer = items.IndexOf(item) + direction
        While i >= 0 AndAlso i < items.Count AndAlso Not items(i).Visible
            i += direction
        End While
        If i >= 0 AndAlso i < items.Count Then
            Me.Controls.SetChildIndex(item, Me.Controls.GetChildIndex(items(i)))
            SortItems(Nothing)
            item.DisplayStatusChange(item.IsMouseEntered > 0)
        End If
    End Sub

    Private Sub Item_DeleteItem(ByVal sender As Object, ByVal e As EventArgs)
        DeleteItem(TryCast(sender, TaskViewItem))
    End Sub

    Private Sub Item_MoveUpItem(ByVal sender As Object, ByVal e As EventArgs)
        MoveItem(TryCast(sender, TaskViewItem), -1)
    End Sub

    Private Sub Item_MoveDownItem(ByVal sender As Object, ByVal e As EventArgs)
        MoveItem(TryCast(sender, TaskViewItem), 1)
    End Sub

    Private Sub Item_MateButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent _MetaInfoClicks(sender, e)
    End Sub
End Class
