' Builds and drives a drop-down profile picker in three steps. First, InitControl creates the
' ProfileBox, wraps it in a ProfileToolStrip and applies the skin images, colors and layout. Next,
' InitImage slices icon sheets into two image dictionaries, and InitGroup and InitInfo read the
' group and profile XML. Entries are kept only if their icon was sliced, so InitImage must run
' before both. SetProfileBoxItems then fills the box from the display lists, and Show selects a
' profile and opens the strip. Closing the strip raises SelectedItemChanged with the chosen
' ProfileInfo and clears the selection.
Imports System.IO
Imports System.Drawing
Imports System.Xml
Imports System.Windows.Forms

Partial Public Class ProfileManager
    ''' <summary>
    ''' ID of the group whose children SetRecentItems replaces; SetRecentItems looks it up with
    ''' ItemType.None, the same way Show finds a profile's own group.
    ''' </summary>
    Public Const RecentId As Integer = 1000
    ''' <summary>
    ''' Group icons keyed by slice Id, filled by InitImage from the sheet whose Item Name is
    ''' ProfileMenuIcons; InitGroup drops any group whose icon key is absent here.
    ''' </summary>
    Private _groupImages As New Dictionary(Of String, ImageInfo)
    ''' <summary>
    ''' Profile icons keyed by slice Id, filled from the ProfileIcons sheet; InitInfo drops any
    ''' profile whose IconName is absent, and AddSubItems and SetRecentItems index it directly.
    ''' </summary>
    Private _itemImages As New Dictionary(Of String, ImageInfo)
    ''' <summary>
    ''' Created by InitControl; every other member dereferences it, so InitControl must run first.
    ''' </summary>
    Private _profileBox As ProfileBox
    ''' <summary>
    ''' Master group list, sorted by sort value in InitGroup and returned live by AllGroups.
    ''' </summary>
    Private _profileGroup As New List(Of ProfileGroup)
    ''' <summary>
    ''' Groups actually placed in the box by SetProfileBoxItems; InitGroup copies the master list
    ''' into it, and the setter lets a caller swap in another list.
    ''' </summary>
    Private _profileGroup_Display As New List(Of ProfileGroup)
    ''' <summary>
    ''' Master list of loaded profiles, searched by GetProfileInfo, GetProfileInfos, SetRecentItems
    ''' and Show.
    ''' </summary>
    Private _profileInfos As New List(Of ProfileInfo)
    ''' <summary>
    ''' Profiles placed in the box by SetProfileBoxItems; InitInfo appends the master list to it,
    ''' and the setter can replace it.
    ''' </summary>
    Private _profileInfos_Display As New List(Of ProfileInfo)
    ''' <summary>
    ''' Hosts _profileBox; its Closed event is where the selection is reported.
    ''' </summary>
    Private _profileTool As ProfileToolStrip

    ''' <summary>
    ''' Occurs when  customize button click event.
    ''' </summary>
    Public Event CustomizeButtonClick As EventHandler

    ''' <summary>
    ''' Occurs when  select item change event.
    ''' </summary>
    Public Event SelectedItemChanged As ProfileEventHandler

    ''' <summary>
    ''' Clicking a sub item closes the strip, and _profileTool_Closed then reports the clicked item.
    ''' </summary>
    Private Sub _profileBox_ClickSubItem(sender As Object, e As EventArgs)
        Me._profileTool.Close()
    End Sub

    ''' <summary>
    ''' Forwards the box's custom button click with the box's own sender and arguments.
    ''' </summary>
    Private Sub _profileBox_CustomButtonClick(sender As Object, e As EventArgs)
        RaiseEvent CustomizeButtonClick(sender, e)
    End Sub

    ''' <summary>
    ''' Only a visible strip is closed, so a selection change made while the strip is hidden does
    ''' not run _profileTool_Closed.
    ''' </summary>
    Private Sub _profileBox_SelectedSubItemChanged(sender As Object, e As EventArgs)
        If Me._profileTool.Visible Then
            Me._profileTool.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, whatever the cause, so it reports a selection even when nothing was
    ''' chosen.
    ''' </summary>
    Private Sub _profileTool_Closed(sender As Object, e As EventArgs)
        ' SelectedItemChangedEvent is the event's backing delegate; checking it skips building the
        ' arguments when nobody listens.
        If SelectedItemChangedEvent IsNot Nothing Then
            Dim args As New ProfileEventArgs
            ' With no selected sub item, args.Info stays Nothing. Tag holds the ProfileInfo set in
            ' AddSubItems or SetRecentItems, and TryCast yields Nothing for any other tag.
            If (Not Me._profileBox.SelectedSubItem Is Nothing) Then
                args.Info = TryCast(Me._profileBox.SelectedSubItem.Tag, ProfileInfo)
            End If
            RaiseEvent SelectedItemChanged(Me._profileBox, args)
        End If

        ' Clearing both selections after raising the event makes the next Show start from the
        ' profile it is given rather than from the last pick.
        Me._profileBox.SelectedGroup = Nothing
        Me._profileBox.SelectedSubItem = Nothing
    End Sub

    ''' <summary>
    ''' Adds the group items.
    ''' </summary>
    ''' <param name="groups">The groups.</param>
    Private Sub AddGroupItems(groups As ProfileGroup())
        ' Each group becomes a top-level entry: type 2 maps to DeviceGroup and any other value to
        ' FormatGroup. The icon lookup assumes the group came through InitGroup, which keeps only
        ' groups with a known icon.
        For Each group As ProfileGroup In groups
            Dim item As New ProfileBoxItem With {
                .Type = If(group.type = 2, ItemType.DeviceGroup, ItemType.FormatGroup),
                .ID = group.id,
                .ThumbnailsImage = _groupImages(group.icon).Image,
                .Title = group.title, .ShowDescription = False
            }

            ' The typed Nothing selects the AddItem overload that takes a parent ProfileBoxItem; a
            ' bare Nothing could also match the overload that takes an integer group ID.
            Me._profileBox.AddItem(item, CType(Nothing, ProfileBoxItem))
        Next
    End Sub

    ''' <summary>
    ''' Adds the sub items.
    ''' </summary>
    ''' <param name="infos">The infos.</param>
    Private Sub AddSubItems(infos As ProfileInfo())
        ' Each profile becomes a sub item attached by its GroupID, so the groups must already be
        ' in the box. The title joins display name and extension: "Sample" with "abc" gives
        ' "Sample(*.abc)". Tag keeps the ProfileInfo for _profileTool_Closed.
        For Each info As ProfileInfo In infos
            Dim subItem As New ProfileBoxItem With {
                .Type = ItemType.SubItem,
                .ID = info.Id,
                .ThumbnailsImage = _itemImages(info.IconName).Image,
                .Title = String.Format("{0}(*.{1})", info.DisplayName, info.ExtName),
                .Description = info.Description,
                .ShowDescription = True,
                .Tag = info,
                .GroupID = info.GroupID
            }

            ' Attaches by group ID number rather than by a parent item, unlike SetRecentItems.
            Me._profileBox.AddItem(subItem, info.GroupID)
        Next
    End Sub

    ''' <summary>
    ''' Gets the item list value.
    ''' </summary>
    ''' <param name="listitem">The listitem.</param>
    ''' <param name="itemvalue">The itemvalue.</param>
    ''' <returns>List&lt;ListItem&gt;.</returns>
    Private Function GetItemListValue(listitem As String, itemvalue As String) As List(Of ListItem)
        ' Pairs comma-separated names and values by position. "a, b" with "1, 2" gives names "a"
        ' and " b" and values "1" and "2": only the values are trimmed.
        Dim list As New List(Of ListItem)()
        Dim strNames As String() = listitem.Split(","c)

        Dim strValues As String() = itemvalue.Split(","c)

        ' Iterates over the names, so the values string must have at least as many entries; extra
        ' values are ignored.
        For j As Integer = 0 To (strNames.Length) - 1
            Dim li As New ListItem With {
                .StrName = strNames(j),
                .StrValue = strValues(j).Trim()
            }
            list.Add(li)
        Next

        Return list
    End Function

    ''' <summary>
    ''' Reads the profile configuration item.
    ''' </summary>
    ''' <param name="xmlNodes">The XML nodes.</param>
    ''' <returns>List&lt;DataGrid.TagConfigItem&gt;.</returns>
    Private Function GetProfileConfigItems(xmlNodes As XmlNodeList) As List(Of TagConfigItem)
        ' Turns each ConfigItem node into a TagConfigItem. Nodes lacking any of the five required
        ' attributes are skipped without a log entry.
        Dim configItems As New List(Of TagConfigItem)
        For Each node As XmlNode In xmlNodes
            Dim configItem As New TagConfigItem
            Dim nameAttr As XmlAttribute = node.Attributes("name")
            Dim groupAttr As XmlAttribute = node.Attributes("group")
            Dim readyOnlyAttr As XmlAttribute = node.Attributes("readyOnly")
            Dim displayTypeAttr As XmlAttribute = node.Attributes("displayType")
            Dim valueTypeAttr As XmlAttribute = node.Attributes("valueType")
            If nameAttr IsNot Nothing AndAlso groupAttr IsNot Nothing AndAlso readyOnlyAttr IsNot Nothing AndAlso displayTypeAttr IsNot Nothing AndAlso valueTypeAttr IsNot Nothing Then
                configItem.name = nameAttr.Value
                configItem.group = groupAttr.Value
                ' readyOnly must be an integer string; a parse failure leaves this method, and
                ' InitInfo then logs it and skips the whole profile file.
                configItem.readyOnly = Convert.ToInt32(readyOnlyAttr.Value)
                configItem.displayType = displayTypeAttr.Value
                configItem.valueType = valueTypeAttr.Value
                Dim liCollection As String = String.Empty
                Dim lvCollection As String = String.Empty

                ' Every child is cast to XmlElement, so a non-element child such as a comment
                ' makes the cast throw. Repeated children of the same kind overwrite earlier ones,
                ' so the last one wins.
                For Each element As XmlNode In node.ChildNodes
                    Dim ele As XmlElement = CType(element, XmlElement)
                    ' Only the en_us label and description are kept; other languages are ignored.
                    If ele.LocalName = "Label" AndAlso ele.GetAttribute("lang") = "en_us" Then
                        configItem.labels = ele.InnerText
                    End If
                    If ele.LocalName = "Description" AndAlso ele.GetAttribute("lang") = "en_us" Then
                        configItem.desc = ele.InnerText
                    End If

                    If ele.LocalName = "DefaultValue" Then
                        configItem.defaultValue = ele.InnerText
                    End If

                    If ele.LocalName = "ListItem" Then
                        liCollection = ele.InnerText
                    End If
                    If ele.LocalName = "ListValue" Then
                        lvCollection = ele.InnerText
                    End If
                Next
                ' The ListItem and ListValue texts are gathered across all children first, then
                ' paired in one call.
                configItem.ListItems = GetItemListValue(liCollection, lvCollection)
                configItems.Add(configItem)
            End If
        Next
        Return configItems
    End Function

    ''' <summary>
    ''' Gets the profile information.
    ''' </summary>
    ''' <param name="id">The id.</param>
    ''' <returns>ProfileInfo.</returns>
    Public Function GetProfileInfo(id As Integer) As ProfileInfo
        ' Linear search returning the first profile with the ID, or Nothing.
        For Each info As ProfileInfo In Me._profileInfos
            If info.Id = id Then
                Return info
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the profile infos.
    ''' </summary>
    ''' <param name="groupId">The group id.</param>
    ''' <returns>List&lt;ProfileInfo&gt;.</returns>
    Public Function GetProfileInfos(groupId As Integer) As List(Of ProfileInfo)
        ' Returns a new list, empty when no profile has the group ID.
        Return Me._profileInfos.FindAll(Function(info) info.GroupID = groupId)
    End Function

    ''' <summary>
    ''' Gets the thumbnails.
    ''' </summary>
    ''' <param name="iconName">Name of the icon.</param>
    ''' <returns>Image.</returns>
    Public Function GetThumbnails(iconName As String) As Image
        ' Item icons are checked before group icons, so a name found in both returns the item
        ' icon; an unknown name returns Nothing.
        If _itemImages.ContainsKey(iconName) Then
            Return _itemImages(iconName).Image
        ElseIf _groupImages.ContainsKey(iconName) Then
            Return _groupImages(iconName).Image
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Initializes the control.
    ''' </summary>
    ''' <returns>System.Boolean.</returns>
    Public Function InitControl() As Boolean
        ' Handlers are wired before the strip is built so all box events reach this class.
        Me._profileBox = New ProfileBox()

        AddHandler Me._profileBox.SelectedSubItemChanged, AddressOf _profileBox_SelectedSubItemChanged
        AddHandler Me._profileBox.ClickSubItem, AddressOf _profileBox_ClickSubItem
        AddHandler Me._profileBox.CustomButtonClick, AddressOf _profileBox_CustomButtonClick
        ' The strip is built around the finished box and shows it as its content.
        Me._profileTool = New ProfileToolStrip(Me._profileBox)

        ' Closed is the single point where selections are reported.
        AddHandler Me._profileTool.Closed, AddressOf _profileTool_Closed
        ' Skins always come from the "default" folder under the application's start-up path.
        Me.LoadSkinsForProfile(String.Format("{0}\skins\{1}\profile resource", Application.StartupPath, "default"))
        Return True
    End Function

    ''' <summary>
    ''' Initializes the group.
    ''' </summary>
    ''' <param name="fileName">Name of the file.</param>
    ''' <returns>System.Boolean.</returns>
    Public Function InitGroup(fileName As String) As Boolean
        ' A missing file returns False before anything is parsed; a file without Group/Item nodes
        ' also returns False.
        If Not File.Exists(fileName) Then
            Return False
        End If


        Try
            Dim doc As New XmlDocument()
            doc.Load(fileName)

            ' The path is relative to the document, so the root element must be Group.
            Dim nodeCollection As XmlNodeList = doc.SelectNodes("Group/Item")
            If nodeCollection Is Nothing OrElse nodeCollection.Count < 1 Then
                Return False
            End If

            For Each node As XmlNode In nodeCollection
                Try
                    Dim idAttr As XmlAttribute = node.Attributes("id")
                    Dim TitleAttr As XmlAttribute = node.Attributes("title")
                    Dim TypeAttr As XmlAttribute = node.Attributes("type")
                    Dim SortAttr As XmlAttribute = node.Attributes("sort")
                    Dim IconAttr As XmlAttribute = node.Attributes("icon")
                    ' A group missing any attribute is logged, with -1 shown for each missing
                    ' value, and skipped; the remaining groups still load.
                    If idAttr Is Nothing OrElse TitleAttr Is Nothing OrElse TypeAttr Is Nothing OrElse SortAttr Is Nothing OrElse IconAttr Is Nothing Then
                        MessageManager.LogManager.WriteLineWarning(String.Format("Failed to init one group info, id={0},title={1},type={2},sort={3},icon={4}.", If(idAttr Is Nothing, "-1", idAttr.Value), If(TitleAttr Is Nothing, "-1", TitleAttr.Value), If(TypeAttr Is Nothing, "-1", TypeAttr.Value), If(SortAttr Is Nothing, "-1", SortAttr.Value), If(IconAttr Is Nothing, "-1", IconAttr.Value)))
                        Continue For
                    End If

                    ' A non-numeric id, type or sort throws here; the inner Catch logs it and
                    ' moves on to the next group.
                    Dim info As New ProfileGroup With {
                        .id = Convert.ToInt32(idAttr.Value),
                        .title = TitleAttr.Value,
                        .type = Convert.ToInt32(TypeAttr.Value),
                        .sort = Convert.ToInt32(SortAttr.Value),
                        .icon = IconAttr.Value
                    }

                    ' Groups whose icon was not sliced by InitImage are silently dropped, so
                    ' InitImage must run first.
                    If Me._groupImages.ContainsKey(info.icon) Then
                        Me._profileGroup.Add(info)
                    End If
                Catch ex As Exception
                    MessageManager.LogManager.WriteLineError("Failed to init one group info, error :" + ex.Message)
                End Try
            Next

            ' Ascending by sort value: sorts 3, 1 and 2 end up in the order 1, 2, 3. Equal values
            ' have no guaranteed relative order.
            Me._profileGroup.Sort(Function(item1, item2) item1.sort - item2.sort)

            ' Appends rather than replaces, so calling InitGroup again adds the groups to the
            ' master and display lists a second time.
            For Each item As ProfileGroup In Me._profileGroup
                Me.ProfileGroup_Display.Add(item)
            Next
        Catch ex As Exception
            MessageManager.LogManager.WriteLineError("Failed to init group info, error :" + ex.Message)
            ' Only failures outside the per-group block land here, such as unreadable XML.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Initializes the image.
    ''' </summary>
    ''' <param name="fileName">Name of the file.</param>
    ''' <returns>System.Boolean.</returns>
    Public Function InitImage(fileName As String) As Boolean
        ' Each Graphic node names a sheet image beside the XML file and holds one Item with a
        ' slice size and a Name that picks the target dictionary.
        If Not File.Exists(fileName) Then
            Return False
        End If
        ' Sheet names are resolved relative to the XML file's folder.
        Dim dirPath As String = Path.GetDirectoryName(fileName)
        Try
            Dim doc As New XmlDocument()
            doc.Load(fileName)

            Dim sheets As XmlNodeList = doc.SelectNodes("Skin/Graphic")
            ' At least two sheets are required, one per dictionary, though the check counts nodes,
            ' not their names.
            If sheets Is Nothing OrElse sheets.Count < 2 Then
                Return False
            End If

            For Each sheet As XmlNode In sheets
                ' A missing Name attribute throws here, and the outer Catch logs it and returns
                ' False.
                Dim strPicFile As String = dirPath + "\" + sheet.Attributes("Name").Value
                If String.IsNullOrEmpty(strPicFile) OrElse Not File.Exists(strPicFile) Then
                    Return False
                End If
                ' Opened before the Try so that Finally can always dispose it; the early Return
                ' False exits inside Try still run Finally.
                Dim sheetImage As Image = Image.FromFile(strPicFile)
                Try

                Dim staticProperty As XmlNode = sheet.SelectSingleNode("Item")
                If staticProperty Is Nothing Then
                    Return False
                End If
                Dim WidthAttr As XmlAttribute = staticProperty.Attributes("Width")
                Dim HeightAttr As XmlAttribute = staticProperty.Attributes("Height")
                Dim TitleAttr As XmlAttribute = staticProperty.Attributes("Name")

                ' Any Return False from here on leaves the images of earlier sheets in their
                ' dictionaries.
                If WidthAttr Is Nothing OrElse HeightAttr Is Nothing OrElse TitleAttr Is Nothing Then
                    Return False
                End If


                ' One size serves every slice of the sheet: Width 32 and Height 32 with Left 64
                ' and Top 0 cut the 32 by 32 block starting at x 64.
                Dim itemSize As New Size(Convert.ToInt32(WidthAttr.Value), Convert.ToInt32(HeightAttr.Value))
                Dim group As Dictionary(Of String, ImageInfo) = Nothing
                ' The Item Name picks the dictionary; any other name stops the whole load with
                ' False.
                If TitleAttr.Value = "ProfileMenuIcons" Then
                    group = Me._groupImages
                ElseIf TitleAttr.Value = "ProfileIcons" Then
                    group = Me._itemImages
                Else
                    Return False
                End If

                ' Slices are read from the first Item's path, and at least one is required.
                Dim slices As XmlNodeList = sheet.SelectNodes("Item/Slice")
                If slices Is Nothing OrElse slices.Count < 1 Then
                    Return False
                End If


                ' Slices lacking Id, Left or Top are skipped; a bad number or cut failure is
                ' logged and the loop continues.
                For Each slice As XmlNode In slices
                    Dim imageId As XmlAttribute = Nothing
                    Dim imageLeft As XmlAttribute = Nothing
                    Dim imageTop As XmlAttribute = Nothing
                    Dim info As ImageInfo = Nothing
                    Try
                        imageId = slice.Attributes("Id")
                        imageLeft = slice.Attributes("Left")
                        imageTop = slice.Attributes("Top")

                        If imageId IsNot Nothing AndAlso imageLeft IsNot Nothing AndAlso imageTop IsNot Nothing Then
                            info = New ImageInfo() With {
                                .ID = imageId.Value
                            }
                            Dim point As New Point(Convert.ToInt32(imageLeft.Value), Convert.ToInt32(imageTop.Value))
                            info.Image = ImageProcess.CutImage(sheetImage, point.X, point.Y, itemSize.Width, itemSize.Height)
                            ' For a duplicate Id the first slice wins, across sheets as well.
                            If Not group.ContainsKey(info.ID) Then
                                group.Add(info.ID, info)
                            End If
                        End If
                    Catch ex As Exception
                        MessageManager.LogManager.WriteLineError("Failed to add one image info, error:" + ex.Message + imageId.ToString())
                    End Try

                Next

                Finally
                    ' Each sheet bitmap is released after its slices are cut, so the file is not
                    ' held open.
                    sheetImage.Dispose()
                End Try
            Next

        Catch ex As Exception
            MessageManager.LogManager.WriteLineError("Failed to add image info, error:" + ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Initializes the information.
    ''' </summary>
    ''' <param name="path">The path.</param>
    ''' <returns>System.Boolean.</returns>
    Public Function InitInfo(path As String) As Boolean
        ' Loads every top-level *.xml file in the folder as one profile; returns False only if the
        ' folder is missing or a file lacks Profile/Main.
        If Not Directory.Exists(path) Then
            Return False
        End If

        Dim files As String() = Directory.GetFiles(path, "*.xml", SearchOption.TopDirectoryOnly)

        ' One document is reused; each Load replaces its contents.
        Dim doc As New XmlDocument()
        For Each file As String In files
            Try
                doc.Load(file)
                Dim info As New ProfileInfo()
                Dim nodeMain As XmlNode = doc.SelectSingleNode("Profile/Main")
                ' This Return leaves the whole method, skipping the remaining files and the copy
                ' into the display list.
                If nodeMain Is Nothing Then
                    Return False
                End If
                ' Fills info from the children of Profile/Main, which sets fields such as
                ' IconName, Id and GroupID used below.
                GetProfileInfo(nodeMain.ChildNodes, info)

                Dim configItemNodes As XmlNodeList = doc.SelectNodes("Profile/Config/ConfigItem")
                info.CusConfigList = GetProfileConfigItems(configItemNodes)

                ' Profiles whose icon was not sliced are logged and left out, so InitImage must
                ' run first.
                If Me._itemImages.ContainsKey(info.IconName) Then
                    Me._profileInfos.Add(info)
                Else
                    MessageManager.LogManager.WriteLineWarning("The icon is not exist, name:" + info.IconName + ".")
                End If
            Catch ex As Exception
                MessageManager.LogManager.WriteLineError("Failed to init profile info, the file name :" + file + ", " & vbLf & "error :" + ex.Message)
            End Try
        Next

        ' Appends rather than replaces, so a second call duplicates entries in both lists.
        For Each item As ProfileInfo In Me._profileInfos

            Me.ProfileInfos_Display.Add(item)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Defaults go in first, and the files then override only what they name. PNG files are matched
    ''' by exact, case-sensitive name, while color.txt and layout.txt are matched
    ''' case-insensitively. A missing folder keeps the defaults.
    ''' </summary>
    Private Sub LoadSkinsForProfile(skinPath As String)
        Me.setDefaultPar()

        ' Files are taken in the order GetFiles returns them, with no sort.
        If Directory.Exists(skinPath) Then
            Dim strPicFiles As String() = Directory.GetFiles(skinPath)

            For Each pic As String In strPicFiles
                ' Only the extension is lower-cased; the name comparisons below are
                ' case-sensitive.
                If ".png".Equals(Path.GetExtension(pic).ToLower()) Then
                    Dim imageName As String = Path.GetFileNameWithoutExtension(pic)

                    If imageName = "Btn_Cust.MouNormal" Then
                        Me._profileBox.btn_custom.MouNormal = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Cust.MouMouseOn" Then
                        Me._profileBox.btn_custom.MouMouseOn = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Cust.MouMouseDown" Then
                        Me._profileBox.btn_custom.MouMouseDown = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Cust.MouDisabled" Then
                        Me._profileBox.btn_custom.MouDisabled = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Down.MouNormal" Then
                        Me._profileBox.btn_down.MouNormal = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Down.MouMouseOn" Then
                        Me._profileBox.btn_down.MouMouseOn = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Down.MouMouseDown" Then
                        Me._profileBox.btn_down.MouMouseDown = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Down.MouDisabled" Then
                        Me._profileBox.btn_down.MouDisabled = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Up.MouNormal" Then
                        Me._profileBox.btn_up.MouNormal = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Up.MouMouseOn" Then
                        Me._profileBox.btn_up.MouMouseOn = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Up.MouMouseDown" Then
                        Me._profileBox.btn_up.MouMouseDown = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Up.MouDisabled" Then
                        Me._profileBox.btn_up.MouDisabled = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Search.MouNormal" Then
                        Me._profileBox.btn_search.MouNormal = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Search.MouMouseOn" Then
                        Me._profileBox.btn_search.MouMouseOn = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Search.MouMouseDown" Then
                        Me._profileBox.btn_search.MouMouseDown = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "Btn_Search.Picture" Then
                        ' The Picture file fills the search button's MouDisabled slot.
                        Me._profileBox.btn_search.MouDisabled = DirectCast(Image.FromFile(pic), Bitmap)
                    ElseIf imageName = "MouOn" Then
                        ' One mouse-on image serves both sub items and groups.
                        Me._profileBox.Sub_mouseOnImage = Image.FromFile(pic)
                        Me._profileBox.Group_mouseOnImage = Me._profileBox.Sub_mouseOnImage
                    ElseIf imageName = "PitchOn" Then
                        Me._profileBox.Sub_selectedImage = Image.FromFile(pic)
                    ElseIf imageName = "ItemMenu.MouseOnImage" Then
                        Me._profileBox.Group_selectedImage = Image.FromFile(pic)
                    End If
                ElseIf ".txt".Equals(Path.GetExtension(pic).ToLower()) Then

                    ' color.txt and layout.txt hold one "key = value" line each; other text files
                    ' are ignored.
                    Dim configName As String = Path.GetFileNameWithoutExtension(pic).ToLower()

                    If configName = "color" Then

                        ' Color lines have no per-line Catch, so a value ColorTranslator.FromHtml
                        ' rejects leaves this method and InitControl.
                        Using sr As New StreamReader(pic)
                            While sr.Peek() > -1
                                Dim strMessage As String = sr.ReadLine()
                                ' Splits on the first "=", so a value may itself contain "=";
                                ' lines without one are skipped.
                                Dim location As Integer = strMessage.IndexOf("="c)
                                If location <> -1 Then
                                    ' Keys are trimmed and lower-cased: "FormatPanBackColor =
                                    ' #FFFFFF" sets pan_format's color to white.
                                    Dim [property] As String = strMessage.Substring(0, location).Trim().ToLower()
                                    Dim value As String = strMessage.Substring(location + 1).Trim()

                                    If [property] = "formatpanbackcolor" Then
                                        Me._profileBox.pan_format.BackColor = ColorTranslator.FromHtml(value)
                                    ElseIf [property] = "devicepanbackcolor" Then
                                        Me._profileBox.pan_device.BackColor = ColorTranslator.FromHtml(value)
                                    ElseIf [property] = "subpanbackcolor" Then
                                        Me._profileBox.pan_sub.BackColor = ColorTranslator.FromHtml(value)
                                    ElseIf [property] = "formatleftcolor" Then
                                        Me._profileBox.FormatLeftColor = ColorTranslator.FromHtml(value)
                                    ElseIf [property] = "deviceleftcolor" Then
                                        Me._profileBox.DeviceLeftColor = ColorTranslator.FromHtml(value)
                                    ElseIf [property] = "linecolor" Then
                                        Me._profileBox.LineColor = ColorTranslator.FromHtml(value)
                                    ElseIf [property] = "backcolor" Then
                                        Me._profileBox.BackColor = ColorTranslator.FromHtml(value)
                                    Else
                                        MessageManager.LogManager.WriteLineWarning("Unknown information, code:" + [property] + ".")
                                    End If
                                End If
                            End While
                        End Using
                    ElseIf configName = "layout" Then

                        ' Unlike colors, each layout line has its own Catch, so one bad number is
                        ' logged and the next line still loads.
                        Using sr As New StreamReader(pic)
                            While sr.Peek() > -1

                                Try
                                    Dim strMessage As String = sr.ReadLine()
                                    Dim location As Integer = strMessage.IndexOf("="c)
                                    If location <> -1 Then
                                        Dim [property] As String = strMessage.Substring(0, location).Trim().ToLower()
                                        Dim value As String = strMessage.Substring(location + 1).Trim()

                                        MessageManager.LogManager.WriteLine("Load layout info, the property=" + [property] + ", the value=" + value + "." + vbLf, MessageManager.InfoType.Info)

                                        Select Case [property]
                                            Case "width"
                                                Me._profileBox.Width = Convert.ToInt32(value)
                                                Exit Select
                                            Case "minheight"
                                                Me._profileBox.MinHeight = Convert.ToInt32(value)
                                                Exit Select
                                            Case "maxheight"
                                                Me._profileBox.MaxHeight = Convert.ToInt32(value)
                                                Exit Select
                                            Case "textwidth"
                                                Me._profileBox.Txt_search.Width = Convert.ToInt32(value)
                                                Exit Select
                                            Case "textheight"
                                                Me._profileBox.Txt_search.Height = Convert.ToInt32(value)
                                                Exit Select
                                            Case "textmargintop"
                                                ' The top margin is copied to the left margin too,
                                                ' so "textmargintop=5" puts the box at 5, 5. A later
                                                ' textmarginleft line can override the left value.
                                                Me._profileBox.Txt_search.Top = Convert.ToInt32(value)
                                                Me._profileBox.Txt_search.Left = Me._profileBox.Txt_search.Top
                                                Exit Select
                                            Case "textmarginleft"
                                                Me._profileBox.Txt_search.Left = Convert.ToInt32(value)
                                                Exit Select
                                            Case "groupwidth"
                                                Me._profileBox.Group_pan_width = Convert.ToInt32(value)
                                                Exit Select
                                            Case "subwidth"
                                                Me._profileBox.Sub_pan_width = Convert.ToInt32(value)
                                                Exit Select
                                            Case "groupheight"
                                                Me._profileBox.Group_pan_minHeight = Convert.ToInt32(value)
                                                Exit Select
                                            Case "groupitemheight"
                                                Me._profileBox.Group_item_height = Convert.ToInt32(value)
                                                Exit Select
                                            Case "subitemheight"
                                                Me._profileBox.Sub_item_height = Convert.ToInt32(value)
                                                Exit Select
                                            Case "grouppanleft"
                                                Me._profileBox.Group_pan_left = Convert.ToInt32(value)
                                                Exit Select
                                            Case Else
                                                MessageManager.LogManager.WriteLineWarning("Unknown information, code:" + [property] + ".")
                                        End Select
                                    End If
                                Catch ex As Exception
                                    MessageManager.LogManager.WriteLineError("Failed load layout info, error:" + ex.Message + ".")
                                End Try
                            End While
                        End Using
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the default par.
    ''' </summary>
    Private Sub setDefaultPar()
        ' Fallback layout used when layout.txt is absent or silent on a key. The group panel width
        ' of 165 plus the sub panel width of 285 matches the total width of 450.
        Me._profileBox.Width = 450
        Me._profileBox.MinHeight = 300
        Me._profileBox.MaxHeight = 500
        Me._profileBox.Txt_search.Width = 130
        Me._profileBox.Txt_search.Height = 24
        Me._profileBox.Txt_search.Top = 3
        Me._profileBox.Txt_search.Left = 6
        Me._profileBox.Group_pan_width = 165
        Me._profileBox.Sub_pan_width = 285
        Me._profileBox.Group_pan_minHeight = 100
        Me._profileBox.Group_item_height = 26
        Me._profileBox.Sub_item_height = 60
        Me._profileBox.Group_pan_left = 25
    End Sub

    ''' <summary>
    ''' Sets the profile box items.
    ''' </summary>
    Public Sub SetProfileBoxItems()
        ' Rebuilds the box from the display lists; call it after the Init methods or after
        ' replacing a display list.
        MessageManager.LogManager.WriteLine("Start add all items, the group count = " + Me.ProfileGroup_Display.Count.ToString() + ", the sub count = " + Me.ProfileInfos_Display.Count.ToString() + ".", MessageManager.InfoType.Info)
        ' Layout is suspended so the many AddItem calls are laid out once at ResumeLayout.
        Me._profileBox.SuspendLayout()
        ' Clearing first lets repeated calls rebuild rather than duplicate.
        Me._profileBox.ClearItem()
        ' Groups go in before sub items because AddSubItems attaches each one to an existing group
        ' ID.
        Me.AddGroupItems(Me.ProfileGroup_Display.ToArray())
        Me.AddSubItems(Me.ProfileInfos_Display.ToArray())
        MessageManager.LogManager.WriteLine(String.Format("The format panel visable = {0}, x={1}, y={2}, w={3}, h={4}.", Me._profileBox.pan_format.Visible, Me._profileBox.pan_format.Location.X, Me._profileBox.pan_format.Location.Y, Me._profileBox.pan_format.Width, Me._profileBox.pan_format.Height), MessageManager.InfoType.Info)

        MessageManager.LogManager.WriteLine(String.Format("The device panel visable = {0}, x={1}, y={2}, w={3}, h={4}.", Me._profileBox.pan_device.Visible, Me._profileBox.pan_device.Location.X, Me._profileBox.pan_device.Location.Y, Me._profileBox.pan_device.Width, Me._profileBox.pan_device.Height), MessageManager.InfoType.Info)
        Me._profileBox.ResumeLayout()

        ' Runs after ResumeLayout so panel sizes reflect the items just added.
        Me._profileBox.ChangeLayouts()
    End Sub

    ''' <summary>
    ''' Sets the recent items.
    ''' </summary>
    ''' <param name="id">The id.</param>
    Public Sub SetRecentItems(id As Integer())
        ' Looks up the recent group by RecentId and clears the list GetGroupItems returns before
        ' refilling it, in the order of the given IDs.
        Dim recentItem As ProfileBoxItem = Me._profileBox.GetItem(ItemType.None, RecentId, Nothing)
        Dim items As List(Of ProfileBoxItem) = Me._profileBox.GetGroupItems(recentItem)

        If Not items Is Nothing Then
            ' When the list is Nothing, nothing is cleared and new items are still added to
            ' recentItem.
            items.Clear()
        End If

        Dim predicateFunc As Predicate(Of ProfileInfo) = Nothing
        Dim profileID As Integer

        ' The predicate is built once but reads profileID each time Find runs, so every pass
        ' matches the current ID. IDs with no loaded profile are skipped.
        For Each profileID In id

            If predicateFunc Is Nothing Then
                predicateFunc = Function(item) item.Id = profileID
            End If

            Dim info As ProfileInfo = Me._profileInfos.Find(predicateFunc)
            If Not info Is Nothing Then
                Dim subItem As New ProfileBoxItem With {
                .Type = ItemType.SubItem,
                    .ID = info.Id,
                    .ThumbnailsImage = _itemImages(info.IconName).Image,
                    .Title = String.Format("{0}(*.{1})", info.DisplayName, info.ExtName),
                    .Description = info.Description,
                    .ShowDescription = True,
                    .Tag = info,
                    .GroupID = info.GroupID
                }
                ' Builds the same sub item as AddSubItems, but attaches it to the recent group
                ' item rather than by GroupID.
                Me._profileBox.AddItem(subItem, recentItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the specified location.
    ''' </summary>
    ''' <param name="location">The location.</param>
    ''' <param name="profileId">The profile id.</param>
    Public Sub Show(location As Point, profileId As Integer)
        ' profileId must match a loaded profile; otherwise info is Nothing and reading GroupID
        ' throws.
        Dim info As ProfileInfo = Me._profileInfos.Find(Function(info1) info1.Id = profileId)
        Dim groupItem As ProfileBoxItem = Me._profileBox.GetItem(ItemType.None, info.GroupID, Nothing)
        Dim subItem As ProfileBoxItem = Me._profileBox.GetItem(ItemType.SubItem, profileId, groupItem)

        ' The selection is set before the strip appears so ShowSelectedItem can bring it into
        ' view.
        Me._profileBox.SelectedSubItem = subItem
        ' Focus is taken off the search box so the box itself receives focus at the end.
        If TypeOf Me._profileBox.ActiveControl Is TextBox Then
            Me._profileBox.ActiveControl = Nothing
        End If

        Me._profileBox.ShowSelectedItem()
        Me._profileTool.Show(location)
        Me._profileBox.Focus()
    End Sub

    ''' <summary>
    ''' Gets all groups.
    ''' </summary>
    ''' <value>The all groups.</value>
    Public ReadOnly Property AllGroups() As List(Of ProfileGroup)
        Get
            ' Returns the master list itself, so changes by the caller affect later lookups.
            Return Me._profileGroup
        End Get
    End Property

    Public ReadOnly Property ProfileBoxSize() As Size
        Get
            Return Me._profileBox.Size
        End Get
    End Property

    Public Property ProfileGroup_Display() As List(Of ProfileGroup)
        Get
            ' Setting a new list does not refresh the box; SetProfileBoxItems must be called
            ' afterwards.
            Return Me._profileGroup_Display
        End Get
        Set(value As List(Of ProfileGroup))
            Me._profileGroup_Display = value
        End Set
    End Property

    Public Property ProfileInfos_Display() As List(Of ProfileInfo)
        Get
            ' As with groups, a replaced list takes effect only at the next SetProfileBoxItems.
            Return Me._profileInfos_Display
        End Get
        Set(value As List(Of ProfileInfo))
            Me._profileInfos_Display = value
        End Set
    End Property
End Class
