' A picker control for profile entries. Group items are stacked in two left panels, pan_format
' above pan_device, and each group owns a list of sub items. The right panel, pan_sub, shows
' either the selected group's sub items or ranked search results. Selecting an item sends its
' SelectedChanged through pbi_SelectedChanged into SelectedGroup or SelectedSubItem. Those setters
' raise change events that the control handles itself to refill pan_sub and to keep the owning
' group selected. Typing into Txt_search restarts a 600 ms timer whose tick runs the keyword
' search, and emptying the box restores the group that was selected before the search.
Imports System.ComponentModel

''' <summary>
''' State shared by the methods: _sub_items maps each group item object to its sub items in AddItem
''' order, and sub items are placed in pan_sub only while displayed. _search_now holds the last
''' trimmed text searched. _old_selected_group_tmp holds the group deselected by a search until the
''' search box is emptied. _show_no_result tells pan_sub_Paint to draw _no_result_message.
''' </summary>
Public Class ProfileBox

    #Region "Var"
    ''' <summary>
    ''' 没有产生任何结果的提示信息
    ''' </summary>
    Private _no_result_message As String = "No items match your search."

    ''' <summary>
    ''' 搜索前选中的分组
    ''' </summary>
    Private _old_selected_group_tmp As ProfileBoxItem

    ''' <summary>
    ''' 画棱边线的笔
    ''' </summary>
    Private _pen_line As Pen = Pens.Black

    ''' <summary>
    ''' 当前搜索的文本
    ''' </summary>
    Private _search_now As String

    ''' <summary>
    ''' 选中的分组
    ''' </summary>
    Private _selectedGroup As ProfileBoxItem

    ''' <summary>
    ''' Backing field of SelectedSubItem; it is changed only through that property here, so the
    ''' previous item is always deselected and the change event raised.
    ''' </summary>
    Private _selectedSubItem As ProfileBoxItem

    ''' <summary>
    ''' 是否显示没有搜索的结果
    ''' </summary>
    Private _show_no_result As Boolean


    ''' <summary>
    ''' 子项集合
    ''' </summary>
    Private _sub_items As New Dictionary(Of ProfileBoxItem, List(Of ProfileBoxItem))

    ''' <summary>
    ''' 定时器，在改变文本的时候使用
    ''' </summary>
    Private _timer As New Timer
#End Region

#Region "Event"

    ''' <summary>
    ''' 点击子项
    ''' </summary>
    Public Event ClickSubItem As EventHandler

    ''' <summary>
    ''' 点击custom按钮事件
    ''' </summary>
    Public Event CustomButtonClick As EventHandler

    ''' <summary>
    ''' 选中的分组改变事件
    ''' </summary>
    Public Event SelectedGroupChanged As EventHandler

    ''' <summary>
    ''' 选中的子项目改变
    ''' </summary>
    Public Event SelectedSubItemChanged As EventHandler
#End Region


#Region "Property"
    ''' <summary>
    ''' Pan Device 左侧部分颜色
    ''' </summary>
    Public Property DeviceLeftColor As Color

    ''' <summary>
    ''' Pan Format 左侧部分颜色
    ''' </summary>
    Public Property FormatLeftColor As Color

    ''' <summary>
    ''' 分组项的高度
    ''' </summary>
    Public Property Group_item_height As Integer
    ''' <summary>
    ''' 分组鼠标悬停的背景图
    ''' </summary>
    Public Property Group_mouseOnImage As Image
    ''' <summary>
    ''' 分组到 Pan 左边的距离
    ''' </summary>
    Public Property Group_pan_left As Integer
    Public Property Group_pan_minHeight As Integer

    ''' <summary>
    ''' Setting assigns pan_device first and then copies its width to pan_format, so after a set
    ''' both left panels share one width and the getter can read either.
    ''' </summary>
    Public Property Group_pan_width As Integer
        Get
            Return Me.pan_format.Width
        End Get
        Set(ByVal value As Integer)
            Me.pan_device.Width = value
            Me.pan_format.Width = Me.pan_device.Width
        End Set
    End Property

    ''' <summary>
    ''' 分组选中的背景图
    ''' </summary>
    Public Property Group_selectedImage As Image

    ''' <summary>
    ''' 棱边线颜色
    ''' </summary>
    Public Property LineColor As Color
        Get
            Return Me._pen_line.Color
        End Get
        Set(ByVal value As Color)
            ' Each set builds a new Pen; all four paint handlers use it, so the colour appears at
            ' their next repaint.
            Me._pen_line = New Pen(value)
        End Set
    End Property


    ''' <summary>
    ''' 当前控件的最大高度
    ''' </summary>
    Public Property MaxHeight As Integer

    ''' <summary>
    ''' 当前控件的最小高度
    ''' </summary>
    Public Property MinHeight As Integer

    ''' <summary>
    ''' 选中的分组
    ''' </summary>
    Public Property SelectedGroup As ProfileBoxItem
        Get
            Return Me._selectedGroup
        End Get
        Set(ByVal value As ProfileBoxItem)
            ' Reference comparison: assigning the group that is already selected raises no event,
            ' does not repaint and does not rebuild pan_sub.
            If Not Me._selectedGroup Is value Then
                If Me._selectedGroup IsNot Nothing Then
                    Me._selectedGroup.Selected = False
                End If

                ' The field is updated before the new item's Selected is set, so any
                ' SelectedChanged coming back through pbi_SelectedChanged assigns the same item
                ' and stops at the reference check above.
                Me._selectedGroup = value

                If Me._selectedGroup IsNot Nothing Then
                    Me._selectedGroup.Selected = True
                End If

                ' ProfileBox_SelectedGroupChanged, attached in the constructor, handles this and
                ' refills pan_sub with the new group's sub items, or empties it when the group is
                ' Nothing.
                OnSelectedGroupChanged(EventArgs.Empty)
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 选中的子项
    ''' </summary>
    Public Property SelectedSubItem As ProfileBoxItem
        Get
            Return Me._selectedSubItem
        End Get
        Set(ByVal value As ProfileBoxItem)
            ' Same pattern as SelectedGroup, but without Invalidate; the change handler instead
            ' makes sure the item's owning group is selected.
            If Me._selectedSubItem IsNot value Then
                If Me._selectedSubItem IsNot Nothing Then
                    Me._selectedSubItem.Selected = False
                End If
                Me._selectedSubItem = value
                If Me._selectedSubItem IsNot Nothing Then
                    Me._selectedSubItem.Selected = True
                End If
                OnSelectedSubItemChanged(EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 子项的高度
    ''' </summary>
    Public Property Sub_item_height As Integer
    ''' <summary>
    ''' 子项鼠标悬停的背景图
    ''' </summary>
    Public Property Sub_mouseOnImage As Image
    Public Property Sub_pan_width As Integer
        Get
            Return Me.pan_sub.Width
        End Get
        Set(ByVal value As Integer)
            ' ChangeSubItems sizes every row from this width, so it should be set before items are
            ' shown.
            Me.pan_sub.Width = value
        End Set
    End Property

    ''' <summary>
    ''' 子项选中的背景图
    ''' </summary>
    Public Property Sub_selectedImage As Image

#End Region


#Region "Method"
    Public Sub New()

        ' 此调用是设计器所必需的。
        Me.InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.Font = New Font("Microsoft Sans Serif", 8.5F, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))

        ' Quiet period in milliseconds: a search runs only after typing has paused this long.
        Me._timer.Interval = 600
        AddHandler Me._timer.Tick, AddressOf Me._timer_Tick

        ' These handlers are attached here, ahead of any handler a caller adds later, so pan_sub
        ' is already refilled when outside subscribers see the change.
        AddHandler Me.SelectedGroupChanged, AddressOf Me.ProfileBox_SelectedGroupChanged
        AddHandler Me.SelectedSubItemChanged, AddressOf ProfileBox_SelectedSubItemChanged
        AddHandler Me.MouseWheel, AddressOf ProfileBox_MouseWheel

        Me.btn_search.Enabled = False
        Me.btn_up.Enabled = False
        Me.btn_down.Enabled = Me.btn_up.Enabled
    End Sub

    ''' <summary>
    ''' Tick from the search timer.
    ''' </summary>
    Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' Stopping first makes the timer fire once per pause instead of repeating.
        Me._timer.Stop()

        Dim str As String = Me.Txt_search.Text.Trim

        ' Trimmed text equal to the last search is skipped; typing "usb" and then "usb " does not
        ' search twice.
        If str <> Me._search_now Then
            Me._search_now = str

            Dim results As List(Of ProfileBoxItem) = Me.Search(Me._search_now)

            ' Deselecting raises SelectedGroupChanged, which empties pan_sub before the results
            ' replace it. Because the group is already Nothing on later ticks, the stash keeps the
            ' group from before the whole search session.
            If Me.SelectedGroup IsNot Nothing Then
                Me._old_selected_group_tmp = Me.SelectedGroup
                Me.SelectedGroup = Nothing
            End If

            Me.ChangeSubItems(results)
            ' The flag is set after ChangeSubItems because that call resets it to False.
            If results Is Nothing OrElse results.Count = 0 Then
                Me._show_no_result = True
                Me.pan_sub.Invalidate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stacks a group under the groups already in parent, to the right of the strip of width
    ''' Group_pan_left that the panel paint handler fills. Example: with Group_item_height 30,
    ''' Group_pan_left 30 and two groups present, the new item goes to (31, 61), with width
    ''' parent.Width - 31.
    ''' </summary>
    Private Function AddGroupItem(ByVal item As ProfileBoxItem, ByVal parent As Control) As Boolean
        If parent Is Nothing Then
            MessageManager.LogManager.WriteLineError("Failed to add group item, parent is null.")
            Return False
        End If

        Dim count As Integer = 0

        ' Only ProfileBoxItem children count, so other controls in the panel do not push the rows
        ' down.
        For Each c In parent.Controls
            If TypeOf c Is ProfileBoxItem Then
                count += 1
            End If
        Next

        ' Colour and images are copied at add time; changing Group_selectedImage or
        ' Group_mouseOnImage later leaves already-added groups unchanged.
        item.BackColor = parent.BackColor
        item.SelectedImage = Me.Group_selectedImage
        item.MouseOnImage = Me.Group_mouseOnImage

        item.Location = New Point(Me.Group_pan_left + 1, _
                                  count * Me.Group_item_height + 1)
        item.Size = New Size(parent.Width - Me.Group_pan_left - 1, Me.Group_item_height)
        parent.Controls.Add(item)
        MessageManager.LogManager.WriteLine(String.Format("Group added successfully, x={0}, y={1}, " & _
                                                          "w={2}, h={3}, group_h={4}.", _
                                                          item.Location.X, item.Location.Y, _
                                                          item.Width, item.Height, Me.Group_item_height), _
                                            MessageManager.InfoType.INFO)

        Return True
    End Function

    ''' <summary>
    ''' Sends the item by Type: groups go into their panel at once, while sub items are only stored
    ''' in _sub_items under the groupItem object. Sub items appear on screen when that group is
    ''' selected or a search matches them.
    ''' </summary>
    Public Function AddItem(ByVal pbi As ProfileBoxItem, Optional ByVal groupItem As ProfileBoxItem = Nothing) As Boolean
        AddHandler pbi.SelectedChanged, AddressOf pbi_SelectedChanged
        AddHandler pbi.Click, AddressOf pbi_Click

        pbi.Font = Me.Font
        If pbi.Type = ItemType.FormatGroup Then
            Return AddGroupItem(pbi, Me.pan_format)
        ElseIf pbi.Type = ItemType.DeviceGroup Then
            Return AddGroupItem(pbi, Me.pan_device)
        ElseIf pbi.Type = ItemType.SubItem Then
            If groupItem Is Nothing Then
                MessageManager.LogManager.WriteLineError("Failed to add profile item, Group item is null.")
                Return False
            End If
            ' The first sub item for a group creates that group's list.
            If Not Me._sub_items.ContainsKey(groupItem) Then
                Dim items As New List(Of ProfileBoxItem)

                Me._sub_items.Add(groupItem, items)
            End If

            ' Sub items take pan_sub's colour and the Sub_ images, because that is the panel where
            ' they will be shown.
            pbi.BackColor = Me.pan_sub.BackColor
            pbi.SelectedImage = Me.Sub_selectedImage
            pbi.MouseOnImage = Me.Sub_mouseOnImage

            Me._sub_items(groupItem).Add(pbi)
            Return True
        Else
            MessageManager.LogManager.WriteLineError("Failed to add profile item, Type non valable, type value is " & _
                                                     CInt(pbi.Type) & ".")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Finds the group by ID in both group panels, so the group must already have been added. If it
    ''' is not found, groupItem is Nothing and the other overload logs and returns False, and that
    ''' result is discarded here.
    ''' </summary>
    Public Sub AddItem(ByVal pbi As ProfileBoxItem, ByVal groupId As Integer)
        Dim groupItem As ProfileBoxItem = Me.GetItem(ItemType.None, groupId)
        Me.AddItem(pbi, groupItem)
    End Sub

    Private Sub btn_custom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_custom.Click
        RaiseEvent CustomButtonClick(Me, e)
    End Sub

    ''' <summary>
    ''' Searches at once without the timer. It does not update _search_now, deselect the group or
    ''' set the no-result flag.
    ''' </summary>
    Private Sub btn_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_search.Click
        Dim str As String = Me.Txt_search.Text.Trim

        If Not String.IsNullOrEmpty(str) Then
            Dim results As List(Of ProfileBoxItem) = Me.Search(str)

            Me.ChangeSubItems(results)
        End If
    End Sub

    ''' <summary>
    ''' Lays out top to bottom: search box, pan_format, pan_device, then the button row, with
    ''' pan_sub full height to the right. Panel heights are child count times Group_item_height; for
    ''' example, 3 format groups and 2 device groups at 30 give heights of 90 and 60. Call it after
    ''' adding groups.
    ''' </summary>
    Public Sub ChangeLayouts()
        Me.SuspendLayout()

        Me.btn_search.Top = Me.Txt_search.Top
        Me.btn_search.Left = Me.Txt_search.Left + Me.Txt_search.Width



        ' Each button is sized to its MouDisabled image.
        Me.btn_search.Size = Me.btn_search.MouDisabled.Size

        ' The gap under the search box equals its top margin: with Top 5 and Height 20, pan_format
        ' starts at 30.
        Me.pan_format.Top = Me.Txt_search.Top + Me.Txt_search.Height + Me.Txt_search.Top
        Me.pan_format.Height = Me.pan_format.Controls.Count * Me.Group_item_height

        Me.pan_device.Top = Me.pan_format.Top + Me.pan_format.Height
        Me.pan_device.Height = Me.pan_device.Controls.Count * Me.Group_item_height

        Me.btn_custom.Size = Me.btn_custom.MouDisabled.Size
        Me.btn_up.Size = Me.btn_up.MouDisabled.Size
        Me.btn_down.Size = Me.btn_down.MouDisabled.Size
        Me.btn_custom.Size = Me.btn_custom.MouDisabled.Size


        ' The row sits 1 px below pan_device, which leaves room for the separator ProfileBox_Paint
        ' draws at btn_custom.Top - 1.
        Me.btn_down.Top = Me.pan_device.Top + Me.pan_device.Height + 1
        Me.btn_up.Top = Me.btn_down.Top
        Me.btn_custom.Top = Me.btn_up.Top

        Me.btn_custom.Left = Me.Group_pan_left
        ' Down sits flush with the right edge of the left column and up sits just left of it.
        Me.btn_down.Left = Me.pan_device.Width - Me.btn_down.Width
        Me.btn_up.Left = Me.btn_down.Left - Me.btn_up.Width

        Me.Height = Me.btn_custom.Top + Me.btn_custom.Height + 2
        ' When the stacked height is under MinHeight, the button row drops to the bottom and the
        ' gap is given to pan_device, or to pan_format when no device groups exist. Example:
        ' MinHeight 300 and buttons 20 high put the row at Top 278.
        If Me.Height < Me.MinHeight Then
            Me.Height = Me.MinHeight

            Me.btn_down.Top = Me.Height - Me.btn_custom.Height - 2
            Me.btn_up.Top = Me.btn_down.Top
            Me.btn_custom.Top = Me.btn_up.Top

            If Me.pan_device.Controls.Count <> 0 Then
                Me.pan_device.Height = Me.btn_custom.Top - Me.pan_device.Top - 1
            Else
                Me.pan_format.Height = Me.btn_custom.Top - Me.pan_format.Top - 1
            End If
        End If

        Me.pan_sub.Top = 0
        Me.pan_sub.Height = Me.Height

        Me.pan_device.Left = 0
        Me.pan_format.Left = Me.pan_device.Left
        ' pan_sub starts right where the shared left-panel width ends.
        Me.pan_sub.Left = Me.pan_device.Left + Me.pan_device.Width


        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Replaces pan_sub's contents with items, one row each at y = i * Sub_item_height and x = 1,
    ''' just past the border line pan_sub_Paint draws at x = 0. Nothing or an empty list leaves the
    ''' panel empty. The controls stay in _sub_items, so they can be shown again later.
    ''' </summary>
    Public Sub ChangeSubItems(ByVal items As List(Of ProfileBoxItem))
        Me.SuspendLayout()

        Me._show_no_result = False

        Me.pan_sub.Controls.Clear()

        Dim width As Integer = Me.pan_sub.Width - 1

        If items IsNot Nothing AndAlso items.Count > 0 Then
            ' If the rows overflow, the width loses 17 px to leave room for the vertical scroll
            ' bar. Example: 8 rows at 25 px need 201 px, which is more than a 200 px panel.
            If items.Count * Me.Sub_item_height + 1 > Me.pan_sub.Height Then
                width -= 17
            End If

            Dim i As Integer = 0

            For Each pbi As ProfileBoxItem In items
                pbi.Location = New Point(1, i * Me.Sub_item_height)
                pbi.Size = New Size(width, Sub_item_height)

                Me.pan_sub.Controls.Add(pbi)
                i += 1
            Next
        End If

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Panels are cleared before the selections are reset, so the SelectedGroupChanged raised here
    ''' refills pan_sub with nothing.
    ''' </summary>
    Public Sub ClearItem()
        Me.pan_sub.Controls.Clear()
        Me.pan_format.Controls.Clear()
        Me.pan_device.Controls.Clear()

        Me.SelectedGroup = Nothing
        Me.SelectedSubItem = Nothing

        ' Each list is emptied and then the map itself, so no stale group can be found by
        ' GetGroupItems or GetItem afterwards.
        For Each lst In Me._sub_items.Keys
            Me._sub_items(lst).Clear()
        Next

        Me._sub_items.Clear()
    End Sub

    ''' <summary>
    ''' Draws p rotated by 270 degrees, so the text runs upward, into a new bitmap that the caller
    ''' must dispose. FWeight and FHeight return the text's unrotated measured width and height; the
    ''' callers use them to centre the upright label.
    ''' </summary>
    Private Function GetFBmp(ByVal p As String, ByRef FWeight As Integer, ByRef FHeight As Integer) As Image
        Dim g As Graphics = Me.CreateGraphics
        Dim font As New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
        Dim brush As Brush = New SolidBrush(Color.White)
        Dim sz As SizeF = g.MeasureString(p, font)
        g.Dispose()
        ' The bitmap is square with side equal to the text width, so the rotated text, which is
        ' now that tall, fits inside it.
        Dim bmp As New Bitmap(CType((sz.Width), Integer), CType((sz.Width), Integer))

        FWeight = CType(sz.Width, Integer)
        FHeight = CType(sz.Height, Integer)

        Dim g1 As Graphics = Graphics.FromImage(bmp)

        g1.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        ' Translating, rotating and translating back turns the drawing about the bitmap's centre
        ' rather than its corner.
        g1.TranslateTransform(CType((sz.Width), Integer) \ 2, CType((sz.Width), Integer) \ 2)
        g1.RotateTransform(270)
        g1.TranslateTransform(-CType((sz.Width), Integer) \ 2, -CType((sz.Width), Integer) \ 2)

        brush.Dispose()
        brush = New SolidBrush(Color.Black)

        g1.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        g1.DrawString(p, font, brush, New PointF(0, 0))
        g1.ResetTransform()
        g1.Dispose()
        brush.Dispose()
        font.Dispose()

        Return bmp
    End Function

    ''' <summary>
    ''' Matches keys by ID, not by reference, and returns the stored list itself, so changes to it
    ''' change what the control shows. The result is Nothing when no sub item was ever added for
    ''' that group.
    ''' </summary>
    Public Function GetGroupItems(ByVal group As ProfileBoxItem) As List(Of ProfileBoxItem)
        For Each pbi As ProfileBoxItem In Me._sub_items.Keys
            If pbi.ID = group.ID Then
                Return Me._sub_items(pbi)
            End If
        Next

        Return Nothing
    End Function


    Public Function GetGroupItems(ByVal groupId As Integer) As List(Of ProfileBoxItem)
        For Each pbi As ProfileBoxItem In Me._sub_items.Keys
            If pbi.ID = groupId Then
                Return Me._sub_items(pbi)
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Search order is pan_format, then pan_device, then sub items, and the first ID match wins.
    ''' ItemType.None searches both group panels but never sub items; SubItem searches only
    ''' _sub_items, limited to groupItem when one is given.
    ''' </summary>
    Public Function GetItem(ByVal itemType As ItemType, ByVal id As Integer, Optional ByVal groupItem As ProfileBoxItem = Nothing) As ProfileBoxItem
        Dim result As ProfileBoxItem = Nothing
        If itemType = ItemType.FormatGroup OrElse itemType = itemType.None Then
            For Each c As Control In Me.pan_format.Controls
                If TypeOf c Is ProfileBoxItem AndAlso CType(c, ProfileBoxItem).ID = id Then
                    result = c
                    Exit For
                End If
            Next
        End If

        If result Is Nothing AndAlso _
            (itemType = ItemType.DeviceGroup OrElse itemType = itemType.None) Then
            For Each c As Control In Me.pan_device.Controls
                If TypeOf c Is ProfileBoxItem AndAlso CType(c, ProfileBoxItem).ID = id Then
                    result = c
                    Exit For
                End If
            Next
        End If

        If itemType = itemType.SubItem Then
            For Each pbi As ProfileBoxItem In Me._sub_items.Keys
                ' The group is compared by reference; with groupItem Nothing, all groups are
                ' scanned in map order.
                If groupItem Is Nothing OrElse groupItem Is pbi Then
                    For Each pbi2 In Me._sub_items(pbi)
                        If pbi2.ID = id Then
                            result = pbi2
                            Exit For
                        End If
                    Next

                    If result IsNot Nothing Then
                        Return result
                    End If
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Scores every sub item of the groups in `groups` against lower-case keywords. MatchValue
    ''' counts matching keywords, MatchType is 1 for any title hit and 0 for description-only hits,
    ''' and FirstIndex is the first keyword that matched. Example: keys {"usb", "fast"}, title "USB
    ''' Drive" and description "fast copy" give 2, 1 and 0.
    ''' </summary>
    Private Sub GetSearchResult(ByVal keys_search As String(), ByVal groups As Control.ControlCollection, ByRef items_all As List(Of SearchItem))
        For Each c In groups
            Dim pbi As ProfileBoxItem = TryCast(c, ProfileBoxItem)

            ' The OrElse order matters: the null check guards ContainsKey, and ContainsKey guards
            ' Item(0). Groups that fail are skipped and logged with code -1, -2 or -3.
            If pbi Is Nothing OrElse Not Me._sub_items.ContainsKey(pbi) OrElse pbi.ID <> Me._sub_items(pbi).Item(0).GroupID Then
                MessageManager.LogManager.WriteLineWarning(String.Format("Can't search, error code = {0}.", _
                                                                         If(pbi Is Nothing, -1, If(Not Me._sub_items.ContainsKey(pbi), -2, If(pbi.ID <> Me._sub_items(pbi)(0).GroupID, -3, 0)))))
                Continue For
            End If

            For Each lpi As ProfileBoxItem In Me._sub_items(pbi)
                Dim match_index As Integer = 0
                Dim item_index As Integer = -1
                Dim match_type As Integer = -1

                For i As Integer = 0 To keys_search.Length - 1
                    Dim is_match As Boolean = False

                    ' Keywords arrive lower-cased from Search and the texts are lowered here, so
                    ' matching ignores case. A keyword found in both fields counts once, as a
                    ' title hit.
                    If lpi.Title.ToLower.Contains(keys_search(i)) Then
                        If match_type < 1 Then
                            match_type = 1
                        End If

                        is_match = True
                    ElseIf lpi.Description.ToLower.Contains(keys_search(i)) Then
                        If match_type < 0 Then
                            match_type = 0
                        End If

                        is_match = True
                    End If

                    If is_match Then
                        match_index += 1

                        If item_index = -1 Then
                            item_index = i
                        End If
                    End If
                Next

                ' Items matching no keyword are left out of the results.
                If match_index > 0 Then
                    Dim item As New SearchItem

                    item.Item = lpi
                    item.FirstIndex = item_index
                    item.MatchValue = match_index
                    item.MatchType = match_type

                    items_all.Add(item)
                End If
            Next
        Next

    End Sub

    Protected Overridable Sub OnClickSubItem(ByVal e As EventArgs)
        RaiseEvent ClickSubItem(Me, e)
    End Sub

    ''' <summary>
    ''' An override that skips the base call also stops the control's own handler, so pan_sub would
    ''' no longer follow the selected group.
    ''' </summary>
    Protected Overridable Sub OnSelectedGroupChanged(ByVal e As EventArgs)
        RaiseEvent SelectedGroupChanged(Me, e)

    End Sub

    Protected Overridable Sub OnSelectedSubItemChanged(ByVal e As EventArgs)
        RaiseEvent SelectedSubItemChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Fills the left strip with DeviceLeftColor, draws the vertical "Device" label, then draws the
    ''' top border and the divider at Group_pan_left.
    ''' </summary>
    Private Sub pan_device_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pan_device.Paint
        Using br As New SolidBrush(Me.DeviceLeftColor)
            e.Graphics.FillRectangle(br, New Rectangle(0, 0, _
                 Me.Group_pan_left, Me.pan_device.Height))
        End Using

        Dim pHeight As Integer = 0
        Dim pWeith As Integer = 0
        Dim strImgName As String = "Device"

        Dim fBmp As Image = Me.GetFBmp(strImgName, pWeith, pHeight)
        If pWeith <= Me.pan_device.Height Then
            ' The label is centred with halving shifts; text height is used across and text width
            ' down, because the label is rotated. Example: strip 30, height 16 gives x = 7; panel
            ' 90, width 60 gives y = 15. It is skipped when the text is longer than the panel is
            ' tall.
            e.Graphics.DrawImage(fBmp, New System.Drawing.Point((Me.Group_pan_left - pHeight) >> 1, (Me.pan_device.Height - pWeith) >> 1))
        End If
        fBmp.Dispose()

        e.Graphics.DrawLine(Me._pen_line, New Point(0, 0), New Point(Me.pan_device.Width, 0))
        e.Graphics.DrawLine(Me._pen_line, New Point(Me.Group_pan_left, 0), New Point(Me.Group_pan_left, Me.pan_device.Height))
    End Sub

    ''' <summary>
    ''' Same drawing as pan_device_Paint, using FormatLeftColor and the "Format" label.
    ''' </summary>
    Private Sub pan_format_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pan_format.Paint
        Using br As New SolidBrush(Me.FormatLeftColor)
            e.Graphics.FillRectangle(br, New Rectangle(0, 0, _
                Me.Group_pan_left, Me.pan_format.Height))
        End Using
        Dim pHeight As Integer = 0
        Dim pWeith As Integer = 0
        Dim strImgName As String = "Format"
        Dim fBmp As Image = Me.GetFBmp(strImgName, pWeith, pHeight)
        If pWeith <= Me.pan_format.Height Then
            e.Graphics.DrawImage(fBmp, New System.Drawing.Point((Me.Group_pan_left - pHeight) >> 1, (Me.pan_format.Height - pWeith) >> 1))
        End If
        fBmp.Dispose()
        e.Graphics.DrawLine(Me._pen_line, New Point(0, 0), New Point(Me.pan_format.Width, 0))
        e.Graphics.DrawLine(Me._pen_line, New Point(Me.Group_pan_left, 0), New Point(Me.Group_pan_left, Me.pan_format.Height))
    End Sub

    Private Sub pan_sub_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pan_sub.Paint
        e.Graphics.DrawLine(Me._pen_line, New Point(0, 0), New Point(0, Me.pan_sub.Height))

        If Me._show_no_result Then
            ' The message is drawn at a fixed offset and appears only after an empty timed search.
            e.Graphics.DrawString(Me._no_result_message, Me.Font, Brushes.Gray, _
                                  New Point(65, 36))
        End If
    End Sub

    Private Sub pbi_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim pbi As ProfileBoxItem = TryCast(sender, ProfileBoxItem)

        ' ClickSubItem fires only for sub items that are already Selected when clicked; group
        ' clicks never raise it.
        If pbi IsNot Nothing AndAlso pbi.Selected AndAlso pbi.Type = ItemType.SubItem Then
            Me.OnClickSubItem(e)
        End If

    End Sub

    Private Sub pbi_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim pbi As ProfileBoxItem = TryCast(sender, ProfileBoxItem)

        ' Deselections are ignored. Any non-SubItem type that becomes selected is treated as a
        ' group.
        If pbi IsNot Nothing AndAlso pbi.Selected Then
            If pbi.Type = ItemType.SubItem Then
                Me.SelectedSubItem = pbi
            Else
                Me.SelectedGroup = pbi
            End If
        End If
    End Sub

    Private Sub ProfileBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowSelectedItem()
    End Sub

    ''' <summary>
    ''' The wheel scrolls pan_sub by Delta pixels in the opposite direction, clamped to the scroll
    ''' bar's range, and only while its scroll bar is visible.
    ''' </summary>
    Private Sub ProfileBox_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Me.pan_sub.VerticalScroll.Visible Then
            Dim v = Me.pan_sub.VerticalScroll.Value - e.Delta

            If v < Me.pan_sub.VerticalScroll.Minimum Then
                v = Me.pan_sub.VerticalScroll.Minimum
            ElseIf v > Me.pan_sub.VerticalScroll.Maximum Then
                v = Me.pan_sub.VerticalScroll.Maximum
            End If

            If v <> Me.pan_sub.VerticalScroll.Value Then
                ' AutoScrollPosition is set with a positive offset, while reading it gives
                ' negative values; that is why VerticalScroll.Value is used for the arithmetic.
                Me.pan_sub.AutoScrollPosition = New Point(0, v)
            End If
        End If
    End Sub

    Private Sub ProfileBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.DrawLine(Me._pen_line, New Point(0, Me.btn_custom.Top - 1), New Point(Me.pan_device.Width, Me.btn_custom.Top - 1))
    End Sub

    Private Sub ProfileBox_SelectedGroupChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.SelectedGroup IsNot Nothing AndAlso Me._sub_items.ContainsKey(Me.SelectedGroup) Then
            ' A group with no sub items is not a key in the map, so it shows an empty pan_sub.
            Me.ChangeSubItems(Me._sub_items(Me.SelectedGroup))
        Else
            Me.ChangeSubItems(Nothing)
        End If
    End Sub

    Private Sub ProfileBox_SelectedSubItemChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.SelectedSubItem IsNot Nothing Then
            ' The owning group is looked up by GroupID in both group panels. Selecting it routes
            ' through pbi_SelectedChanged to SelectedGroup, which rebuilds pan_sub.
            Dim pbi As ProfileBoxItem = Me.GetItem(ItemType.None, Me.SelectedSubItem.GroupID)
            If Not pbi.Selected Then
                pbi.Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower-cases the text and splits it on spaces, dropping empty entries, so "  USB  fast"
    ''' becomes {"usb", "fast"}. Format groups are scored before device groups. An exception is
    ''' logged, and whatever was collected before it is still ranked and returned.
    ''' </summary>
    Private Function Search(ByVal text As String) As List(Of ProfileBoxItem)
        Dim results As New List(Of SearchItem)

        Dim my_search As String = text.ToLower

        Dim keys_search As String() = my_search.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        Try
            Me.GetSearchResult(keys_search, Me.pan_format.Controls, results)
            Me.GetSearchResult(keys_search, Me.pan_device.Controls, results)

        Catch ex As Exception
            MessageManager.LogManager.WriteLineError("Failed to search items, error " & ex.Message)
        End Try

        MessageManager.LogManager.WriteLine("Search profile, count = " & results.Count & ".", MessageManager.InfoType.INFO)

        ' Ranking uses more matched keywords first, then title hits before description-only hits,
        ' then the earlier first matching keyword. List.Sort is not stable, so full ties may come
        ' out in any order.
        results.Sort(Function(item1, item2)
                         If item1.MatchValue <> item2.MatchValue Then
                             Return item2.MatchValue - item1.MatchValue
                         End If

                         If item1.MatchType <> item2.MatchType Then
                             Return item2.MatchType - item1.MatchType
                         End If

                         Return item1.FirstIndex - item2.FirstIndex
                     End Function)

        Dim list_result As New List(Of ProfileBoxItem)

        For Each v In results
            list_result.Add(v.Item)
        Next

        Return list_result
    End Function

    ''' <summary>
    ''' Scrolls pan_sub only when the selected sub item is outside view. Its Top is relative to the
    ''' visible area, so an item at Top -50 with scroll Value 200 scrolls to 150. Items below are
    ''' measured against the control's Height, and the target is clamped to the scroll range.
    ''' </summary>
    Public Sub ShowSelectedItem()
        If Me.SelectedSubItem IsNot Nothing Then
            Dim v As Integer = -1

            If Me.SelectedSubItem.Top < 0 Then
                v = Me.pan_sub.VerticalScroll.Value + Me.SelectedSubItem.Top

            ElseIf Me.SelectedSubItem.Top + Me.SelectedSubItem.Height > Me.Height Then
                v = Me.SelectedSubItem.Top + _
                    Me.SelectedSubItem.Height - Me.pan_sub.DisplayRectangle.Top - Me.Height

            Else
                Return
            End If

            If v > Me.pan_sub.VerticalScroll.Maximum Then
                v = Me.pan_sub.VerticalScroll.Maximum
            ElseIf v < Me.pan_sub.VerticalScroll.Minimum Then
                v = Me.pan_sub.VerticalScroll.Minimum
            End If

            Me.pan_sub.AutoScrollPosition = New Point(0, v)
        End If
    End Sub

    Private Sub Txt_search_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_search.Leave
        ' Clearing the text raises TextChanged with empty text, which cancels any pending search
        ' and restores the stashed group.
        Me.Txt_search.Text = ""
    End Sub

    Private Sub txt_input_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_search.TextChanged
        Me._timer.Stop()

        ' Each change restarts the 600 ms wait, so only the final text is searched.
        If Not String.IsNullOrEmpty(Me.Txt_search.Text.Trim) Then
            Me._timer.Start()
        Else
            Me._search_now = ""
            If Me._old_selected_group_tmp IsNot Nothing Then
                Me.SelectedGroup = Me._old_selected_group_tmp
                ' The restored group has refilled pan_sub, so scrolling now brings its selected
                ' sub item back into view.
                Me.ShowSelectedItem()
                Me._old_selected_group_tmp = Nothing
            End If
        End If
    End Sub

#End Region

End Class
