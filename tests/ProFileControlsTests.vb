Imports System.IO
Imports System.Reflection
Imports ProFileControls
Imports Xunit

Public Class ProFileControlsTests
    Implements IDisposable

    ''' <summary>
    ''' The last manager built by LoadCatalogue, kept so that Dispose can reach the picker and the
    ''' window it was shown in.
    ''' </summary>
    Private _loaded As ProfileManager

    ''' <summary>
    ''' The popup is closed on this thread, not left to the finalizer (Mono's X11 driver can't).
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _loaded IsNot Nothing Then
            Dim box As ProfileBox = PickerOf(_loaded)
            ' Once Show has put the picker in a top-level window, disposing that window disposes
            ' the picker with it; before that, only the picker is disposed.
            If box.TopLevelControl IsNot Nothing Then box.TopLevelControl.Dispose() Else box.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Loads the catalogue from beside the program as MainForm's InitFileFolder does.
    ''' </summary>
    Private Function LoadCatalogue() As ProfileManager
        Dim pm As New ProfileManager()
        _loaded = pm
        ' InitControl runs first and SetProfileBoxItems runs last, after the icon sheets, groups
        ' and profiles are loaded; each Init call returns a Boolean that must be True.
        pm.InitControl()
        Assert.True(pm.InitImage(Application.StartupPath & "\skins\ProfileIcons.xml"))
        Assert.True(pm.InitGroup(Application.StartupPath & "\Group.xml"))
        Assert.True(pm.InitInfo(Application.StartupPath & "\profile"))
        pm.SetProfileBoxItems()
        Return pm
    End Function

    ''' <summary>
    ''' The picker the user sees (ProfileManager keeps it private).
    ''' </summary>
    Private Shared Function PickerOf(pm As ProfileManager) As ProfileBox
        ' The private field is read through reflection; if _profileBox is renamed, GetField
        ' returns Nothing and the GetValue call throws.
        Return CType(GetType(ProfileManager).GetField("_profileBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pm), ProfileBox)
    End Function

    Private Shared Function ShownItems(box As ProfileBox) As List(Of ProfileBoxItem)
        ' Only ProfileBoxItem controls in the panel named pan_sub count as listed rows; other
        ' controls in that panel are skipped.
        Return box.Controls("pan_sub").Controls.OfType(Of ProfileBoxItem)().ToList()
    End Function

    <Fact>
    Public Sub CatalogueLoadsGroupsAndProfilesWithTheirConfigItems()
        Dim pm = LoadCatalogue()
        ' Groups come back in catalogue order with 1000 first. Group 1 holds profiles 101 to 103,
        ' and their ids are sorted first because only membership is checked, not order.
        Assert.Equal({1000, 1, 2, 3, 4}, pm.AllGroups.Select(Function(g) g.id).ToArray())
        Assert.Equal({101, 102, 103}, pm.GetProfileInfos(1).Select(Function(p) p.Id).OrderBy(Function(i) i).ToArray())

        Dim info As ProfileInfo = pm.GetProfileInfo(201)
        Assert.Equal("mkv", info.ExtName)
        Assert.Equal("matroska", info.Format)
        Assert.Equal(New Size(1920, 1080), info.MaxResolution)
        Dim bitrate As TagConfigItem = info.CusConfigList.Find(Function(c) c.name = "b")
        Assert.Equal("Video Bitrate", bitrate.labels)
        ' defaultValue is an index into ListItems, not the bitrate itself; the entry at that index
        ' holds "6000000".
        Assert.Equal("6000000", bitrate.ListItems(CInt(bitrate.defaultValue)).StrValue)
        Assert.Equal(New Size(48, 48), pm.GetThumbnails(info.IconName).Size)
        ' An unknown id returns Nothing rather than throwing.
        Assert.Null(pm.GetProfileInfo(999))
    End Sub

    <Fact>
    Public Sub AProfileWhoseIconIsNotInTheSheetsIsLeftOut()
        ' Two profiles are written in group 1, one with a known icon and one whose icon name is in
        ' no sheet. InitInfo still succeeds but keeps only the first.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pf_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each p In {"1|mp4", "2|nosuch"}
            Dim f = p.Split("|"c)
            File.WriteAllText(Path.Combine(dir, f(0) & ".xml"), String.Format(
                "<Profile><Main><Id>{0}</Id><GroupID>1</GroupID><IconName>{1}</IconName></Main><Config/></Profile>", f(0), f(1)))
        Next
        Dim pm As New ProfileManager()
        ' The icon sheets are loaded before InitInfo, so profiles can be checked against the icons
        ' they name.
        pm.InitImage(Application.StartupPath & "\skins\ProfileIcons.xml")
        Assert.True(pm.InitInfo(dir))
        Assert.NotNull(pm.GetProfileInfo(1))
        Assert.Null(pm.GetProfileInfo(2))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub SearchNarrowsTheListToTheMatchingProfiles()
        Dim pm = LoadCatalogue()
        Dim box As ProfileBox = PickerOf(pm)
        ' Show opens the popup on profile 101 in group 1, so the list starts with rows other than
        ' 201, and the loop below has something to wait for.
        pm.Show(New Point(10, 10), 101)
        ' The double space makes no empty keyword, which every title would hold.
        box.Controls("Txt_search").Text = "mkv  hd"
        ' The search runs once the text has rested for the box's timer (600 ms).
        Dim deadline As Date = Date.Now.AddSeconds(5)
        ' Messages are pumped so the search timer can fire. The loop stops when only 201 is listed
        ' or after 5 s, and a timeout then shows up as a failed final assert.
        While ShownItems(box).Any(Function(i) i.ID <> 201) AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.Equal({201}, ShownItems(box).Select(Function(i) i.ID).ToArray())
    End Sub

    <Fact>
    Public Sub ThePopupShowsTheWholeBoxAsTheSkinSizesIt()
        Dim pm = LoadCatalogue()
        pm.Show(New Point(10, 10), 101)
        Dim box As ProfileBox = PickerOf(pm)
        ' The skin gives the box a width of 450, and the box fills its popup's client area
        ' exactly.
        Assert.Equal(450, box.Width)
        Assert.Equal(New Rectangle(Point.Empty, box.Parent.ClientSize), box.Bounds)
    End Sub

    <Fact>
    Public Sub ChoosingAProfileInThePopupRaisesTheEventWithItsInfo()
        Dim pm = LoadCatalogue()
        Dim chosen As ProfileInfo = Nothing
        Dim raised As Integer = 0
        ' Raises are counted, so a selection that raised the event twice would fail the test.
        AddHandler pm.SelectedItemChanged, Sub(s, e)
                                               raised += 1
                                               chosen = e.Info
                                           End Sub
        pm.Show(New Point(10, 10), 101)
        Dim box As ProfileBox = PickerOf(pm)
        ' Show opens the profile's group, so its other profiles are listed; a mouse press selects one.
        ShownItems(box).Single(Function(i) i.ID = 102).Selected = True
        ' DoEvents lets any posted handlers run before the count is checked.
        Application.DoEvents()
        Assert.Equal(1, raised)
        ' Same, not Equal: the event must carry the catalogue's own ProfileInfo object, not a
        ' copy.
        Assert.Same(pm.GetProfileInfo(102), chosen)
    End Sub

End Class
