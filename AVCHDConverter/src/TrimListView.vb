''' <summary>
''' The list of pieces in Trim: one row per kept piece with its name, start, end and length.
''' Deleted rows stay hidden in the list, so SelectedIndex counts every row and matches the index
''' of the piece in the item's timespans; Count counts only the rows shown.
''' </summary>
Public Class TrimListView
    Inherits UserControl

    Private _items As New List(Of TrimItem)
    Private _selectedItem As TrimItem
    Private _itemHeight As Integer = 18
    Private _selectedItemColor As Color = Color.Empty
    Private _mediaLength As Long

    Public Event SelectedChanged As EventHandler

    ''' <summary>
    ''' Left edges of the name, start, end and length columns; 0 or less places the column by a
    ''' share of the width.
    ''' </summary>
    Public Property ElementTITtileL As Integer
    Public Property ElementTIStartL As Integer
    Public Property ElementTIEndL As Integer
    Public Property ElementTILengthL As Integer

    Public Sub New()
        Me.DoubleBuffered = True
        Me.ResizeRedraw = True
    End Sub

    Public Property ItemHeight() As Integer
        Get
            Return _itemHeight
        End Get
        Set(ByVal value As Integer)
            _itemHeight = Math.Max(1, value)
            UpdateScroll()
        End Set
    End Property

    Public Property SelectedItemColor() As Color
        Get
            Return _selectedItemColor
        End Get
        Set(ByVal value As Color)
            _selectedItemColor = value
            Invalidate()
        End Set
    End Property

    Public Property MediaLength() As Long
        Get
            Return _mediaLength
        End Get
        Set(ByVal value As Long)
            _mediaLength = value
        End Set
    End Property

    ''' <summary>
    ''' Rows shown, that is, pieces kept.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _items.FindAll(Function(t As TrimItem) t.IsSave).Count
        End Get
    End Property

    Public ReadOnly Property SelectedIndex() As Integer
        Get
            Return _items.IndexOf(_selectedItem)
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedItem() As TrimItem
        Get
            Return _selectedItem
        End Get
        Set(ByVal value As TrimItem)
            If value IsNot Nothing AndAlso Not _items.Contains(value) Then value = Nothing
            If value IsNot _selectedItem Then
                _selectedItem = value
                Invalidate()
                RaiseEvent SelectedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Adds a row; a hidden one when isSave is False. The first row shown is selected.
    ''' </summary>
    Public Function AddItem(ByVal name As String, ByVal startTime As Long, ByVal endTime As Long, ByVal isSave As Boolean) As TrimItem
        Dim itm As New TrimItem With {.ItemName = name, .StartTime = startTime, .EndTime = endTime, .IsSave = isSave}
        _items.Add(itm)
        UpdateScroll()
        If isSave AndAlso _selectedItem Is Nothing Then
            SelectedItem = itm
        End If
        Invalidate()
        Return itm
    End Function

    Public Sub Clear()
        _items.Clear()
        _selectedItem = Nothing
        UpdateScroll()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Hides the selected row and selects the next row shown, or else the one before it.
    ''' </summary>
    Public Sub DeleteItem()
        Dim idx As Integer = SelectedIndex
        If idx < 0 Then Return
        _items(idx).IsSave = False
        Dim nextItem As TrimItem = _items.Find(Function(t As TrimItem) t.IsSave AndAlso _items.IndexOf(t) > idx)
        If nextItem Is Nothing Then nextItem = _items.FindLast(Function(t As TrimItem) t.IsSave)
        UpdateScroll()
        SelectedItem = nextItem
    End Sub

    Private Function ShownItems() As List(Of TrimItem)
        Return _items.FindAll(Function(t As TrimItem) t.IsSave)
    End Function

    Private Sub UpdateScroll()
        Me.AutoScrollMinSize = New Size(0, Count * _itemHeight)
    End Sub

    Private Function ColumnLeft(ByVal value As Integer, ByVal share As Double) As Integer
        Return If(value > 0, value, CInt(Me.ClientSize.Width * share))
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim row As Integer = (e.Y - Me.AutoScrollPosition.Y) \ _itemHeight
        Dim shown As List(Of TrimItem) = ShownItems()
        If row >= 0 AndAlso row < shown.Count Then
            SelectedItem = shown(row)
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim shown As List(Of TrimItem) = ShownItems()
        Dim selColor As Color = If(_selectedItemColor.IsEmpty, SystemColors.Highlight, _selectedItemColor)
        Dim cols As Integer() = {ColumnLeft(ElementTITtileL, 0.01), ColumnLeft(ElementTIStartL, 0.4), _
                                 ColumnLeft(ElementTIEndL, 0.6), ColumnLeft(ElementTILengthL, 0.8)}
        For row As Integer = 0 To shown.Count - 1
            Dim itm As TrimItem = shown(row)
            Dim y As Integer = row * _itemHeight + Me.AutoScrollPosition.Y
            If itm Is _selectedItem Then
                Using b As New SolidBrush(selColor)
                    e.Graphics.FillRectangle(b, 0, y, Me.ClientSize.Width, _itemHeight)
                End Using
            End If
            Dim texts As String() = {itm.ItemName, VideoPlay.FormatTime(itm.StartTime), _
                                     VideoPlay.FormatTime(itm.EndTime), VideoPlay.FormatTime(itm.EndTime - itm.StartTime)}
            For c As Integer = 0 To 3
                Dim w As Integer = If(c < 3, cols(c + 1) - cols(c), Me.ClientSize.Width - cols(c))
                TextRenderer.DrawText(e.Graphics, texts(c), Me.Font, New Rectangle(cols(c), y, Math.Max(w, 1), _itemHeight), _
                                      Me.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        Next
    End Sub
End Class
