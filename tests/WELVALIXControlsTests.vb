Imports System.IO
Imports System.Reflection
Imports CommonLibrary
Imports WELVALIX.Controls
Imports Xunit

''' <summary>
''' Shows a control on a form (under Xvfb), draws it into a bitmap and finds where a colour landed;
''' calls a control's protected mouse handlers as Windows Forms would.
''' </summary>
Friend Module Painted
    ''' <summary>
    ''' The control is added to a form so it gets a parent and is shown, and DoEvents lets pending
    ''' paint and layout messages run before the capture. Disposing the form at End Using also
    ''' disposes its child controls, so c should not be reused after Draw; the caller owns the
    ''' returned bitmap.
    ''' </summary>
    Public Function Draw(ByVal c As Control) As Bitmap
        Using f As New Form()
            f.Controls.Add(c)
            f.Show()
            Application.DoEvents()
            Dim bmp As New Bitmap(c.Width, c.Height)
            c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
            Return bmp
        End Using
    End Function

    ''' <summary>
    ''' Bounding box of the pixels that match, or Rectangle.Empty.
    ''' </summary>
    Public Function Ink(ByVal bmp As Bitmap, ByVal match As Func(Of Color, Boolean)) As Rectangle
        ' The starting values make any first match replace them, and r staying -1 means nothing
        ' matched. For example, matches at (3,4) and (5,9) give FromLTRB(3,4,6,10), a box 3 wide
        ' and 6 high, because right and bottom are exclusive.
        Dim l As Integer = Integer.MaxValue, t As Integer = Integer.MaxValue, r As Integer = -1, b As Integer = -1
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                If match(bmp.GetPixel(x, y)) Then
                    l = Math.Min(l, x) : t = Math.Min(t, y) : r = Math.Max(r, x) : b = Math.Max(b, y)
                End If
            Next
        Next
        Return If(r < 0, Rectangle.Empty, Rectangle.FromLTRB(l, t, r + 1, b + 1))
    End Function

    ''' <summary>
    ''' All three channels must be below 128, so black text counts and a white background does not;
    ''' lighter antialiased edge pixels fall outside the box.
    ''' </summary>
    Public Function Dark(ByVal c As Color) As Boolean
        Return c.R < 128 AndAlso c.G < 128 AndAlso c.B < 128
    End Function

    ''' <summary>
    ''' The 12 by 12 size is what the radio button test expects its drawn picture to measure.
    ''' </summary>
    Public Function Solid(ByVal c As Color) As Bitmap
        Dim bmp As New Bitmap(12, 12)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(c)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' The method is looked up on Control itself, so only handlers declared there can be named, and
    ''' Invoke still reaches an override through virtual dispatch. A misspelt name makes GetMethod
    ''' return Nothing, and the call then throws.
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal handler As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>
    ''' Left button, one click, at (x, 5), with no wheel movement; only x varies between callers.
    ''' </summary>
    Public Function Mouse(ByVal x As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0)
    End Function
End Module

''' <summary>
''' xUnit runs the tests of one collection one after another, never in parallel with each other.
''' </summary>
<Collection("WinForms")>
Public Class WELVALIXControlsTests

    <Fact>
    Public Sub LabelPlacesTextByTextAlign()
        Dim topLeft = Ink(Draw(New WELVALIXLabel With {.Size = New Size(160, 60), .Text = "WWW", .ForeColor = Color.Black, .BackColor = Color.White}), AddressOf Dark)
        Dim bottomRight = Ink(Draw(New WELVALIXLabel With {.Size = New Size(160, 60), .Text = "WWW", .ForeColor = Color.Black, .BackColor = Color.White, .TextAlign = ContentAlignment.BottomRight}), AddressOf Dark)
        Assert.False(topLeft.IsEmpty)
        ' The ranges allow for font differences between machines rather than exact pixel
        ' positions.
        Assert.InRange(topLeft.Left, 0, 6)
        Assert.InRange(topLeft.Top, 0, 8)
        Assert.InRange(bottomRight.Right, 150, 160)
        Assert.InRange(bottomRight.Bottom, 50, 60)
    End Sub

    <Fact>
    Public Sub ButtonCentresTextRightOfThumbnailAndCutsWhatDoesNotFit()
        Dim b As New WELVALIX.Controls.Button With {.Size = New Size(200, 37), .ShowText = True, .ForeColor = Color.Black, .BackColor = Color.White}
        ' A white thumbnail adds no dark pixels, so the ink box holds only the text and its centre
        ' can be measured.
        b.Thumbnails = Solid(Color.White)
        b.ShowThumbnails = True
        b.Text = "Hi"
        ' The thumbnail is 35 wide at x 7, so the room starts at 42 and its middle is at 121.
        Dim box = Ink(Draw(b), AddressOf Dark)
        ' Left plus half the width is the horizontal centre of the drawn text.
        Assert.InRange(box.Left + box.Width \ 2, 116, 126)

        Dim c As New WELVALIX.Controls.Button With {.Size = New Size(60, 37), .ShowText = True, .ForeColor = Color.Black, .BackColor = Color.White}
        c.Text = "A caption far too long for sixty pixels"
        ' Cut to "A captio..." and centred, so it stays clear of both edges.
        box = Ink(Draw(c), AddressOf Dark)
        Assert.InRange(box.Left, 1, 8)
        Assert.InRange(box.Right, 40, 58)
    End Sub

    <Fact>
    Public Sub SeekBarPressAndReleaseSetsValueClampedToMax()
        Dim bar As New PlayProgressBar With {.MaxValue = 100, .Size = New Size(114, 14)}
        ' Load lays out the track: Height 14 gives an offset of 7 and a track 100 wide.
        bar.CreateControl()
        ' -1 tells apart an event that was never raised.
        Dim seen As Long = -1, valueDuringEvent As Long = -1
        AddHandler bar.DragValueChanged, Sub(s, e)
                                             seen = e.NewValue
                                             valueDuringEvent = bar.Value
                                         End Sub
        ' A press jumps to X on the track: 100 * (37 - 7) / 100.
        Raise(bar, "OnMouseDown", Mouse(37))
        Raise(bar, "OnMouseUp", Mouse(37))
        Assert.Equal(30L, seen)
        ' Value is still 0 while the event runs, so the event fires before Value is updated.
        Assert.Equal(0L, valueDuringEvent)
        Assert.Equal(30L, bar.Value)

        ' X 150 lies past the track end at 107, which would give 143, so the value is clamped to
        ' 100.
        Raise(bar, "OnMouseDown", Mouse(150))
        Raise(bar, "OnMouseUp", Mouse(150))
        Assert.Equal(100L, bar.Value)
    End Sub

    <Fact>
    Public Sub ImageButtonShowsDownImageWhilePressedOrSelected()
        Dim normal = Solid(Color.Green), down = Solid(Color.Red)
        Dim b As New WELVALIXImageButton With {.NormalImage = normal, .DownImage = down, .UpImage = normal, .HoverImage = normal}
        ' Before any mouse event, the image is the normal one.
        Assert.Same(normal, b.Image)
        Raise(b, "OnMouseDown", Mouse(1))
        Assert.Same(down, b.Image)
        Raise(b, "OnMouseLeave", EventArgs.Empty)
        Assert.Same(normal, b.Image)

        b.Selected = True
        ' While Selected is set, leaving keeps the down image.
        Raise(b, "OnMouseLeave", EventArgs.Empty)
        Assert.Same(down, b.Image)
        b.Selected = False
        ' Clearing Selected restores the normal image without any mouse event.
        Assert.Same(normal, b.Image)
    End Sub

    <Fact>
    Public Sub RadioButtonPaintsThePictureOfItsCheckedAndEnabledState()
        Dim r As New WELVALIXRadioButton With {.Size = New Size(80, 22), .BackColor = Color.White}
        r.NoBtnNormal = Solid(Color.Blue)
        r.YesBtnNormal = Solid(Color.Red)
        r.YesBtnDisabled = Solid(Color.Lime)
        ' Only the unchecked, enabled picture is pure blue, and its box matches the 12 by 12
        ' source, so it is drawn unscaled.
        Dim blue = Ink(Draw(r), Function(c) c.B > 200 AndAlso c.R < 60 AndAlso c.G < 60)
        Assert.Equal(New Size(12, 12), blue.Size)

        r = New WELVALIXRadioButton With {.Size = New Size(80, 22), .BackColor = Color.White, .Checked = True, .Enabled = False}
        r.NoBtnNormal = Solid(Color.Blue)
        r.YesBtnNormal = Solid(Color.Red)
        r.YesBtnDisabled = Solid(Color.Lime)
        Dim bmp = Draw(r)
        Assert.Equal(New Size(12, 12), Ink(bmp, Function(c) c.G > 200 AndAlso c.R < 60 AndAlso c.B < 60).Size)
        ' The checked, enabled picture (red) must not appear when the control is disabled.
        Assert.True(Ink(bmp, Function(c) c.R > 200 AndAlso c.G < 60 AndAlso c.B < 60).IsEmpty)
    End Sub

    <Fact>
    Public Sub StringListFindsKeysAndValuesAfterTheFirstEquals()
        Dim file As String = Path.GetTempFileName()
        ' The section header takes index 0, so the first key is at index 1. The SetTip key has a
        ' space before its first equals sign, yet it is found without that space, while its value
        ' keeps its leading space.
        System.IO.File.WriteAllLines(file, {"[en_us]", "FrmSplit.Lab_Title.Caption=Split", "FrmSplit.Btn_Ok.SetTip = a=b", "FrmSplit.Empty.Caption="})
        Dim list As New StringList()
        list.LoadFromFile(file)
        ' A lowercase lookup finds the mixed-case key, so key matching ignores case.
        Assert.Equal(1, list.IndexOf("frmsplit.lab_title.caption"))
        Assert.Equal("Split", list.GetValue("FrmSplit.Lab_Title.Caption"))
        Assert.Equal(" a=b", list.GetValue("FrmSplit.Btn_Ok.SetTip"))
        ' A key with an empty value still counts as an entry.
        Assert.Equal(3, list.IndexOf("FrmSplit.Empty.Caption"))
        Assert.Equal(-1, list.IndexOf("FrmSplit.Missing.Caption"))
        ' A missing key yields an empty string, not Nothing.
        Assert.Equal("", list.GetValue("FrmSplit.Missing.Caption"))
        System.IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub SafeInvokeRunsTheDelegateOnItsOwnTarget()
        Dim got As Integer
        Using c As New Control()
            ' The control is never shown, yet got must be 7 once the Using block ends.
            c.SafeInvoke(New Action(Of Integer)(Sub(v) got = v), 7)
        End Using
        Assert.Equal(7, got)
    End Sub

End Class
