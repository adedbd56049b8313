Imports CustControls
Imports Xunit

''' <summary>
''' Sharing the "WinForms" collection with the other window tests makes xUnit run them one after
''' another, never in parallel, since they share forms and static state.
''' </summary>
<Collection("WinForms")>
Public Class CustControlsTests

    <Fact>
    Public Sub SeekBarKnobSitsOnTheEndOfTheFilledPart()
        ' White back and fore colours leave the red knob as the only strongly red pixels in the
        ' drawing.
        Dim bar As New ImageProcessBar With {.AlwayShowProgressBtn = True, .ValueBtnColor = Color.Red, .BackColor = Color.White, .ForeColor = Color.White}
        ' Load lays out the track: Width 100, Height 14 give a track from 7, 86 wide, so 50% ends
        ' at 7 + 43 = 50.
        bar.CreateControl()
        bar.Value = 50
        Dim knob = Ink(Draw(bar), Function(c) c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80)
        ' The knob's centre should lie within one pixel of 50, the end of the filled part at 50%.
        Assert.InRange(knob.Left + knob.Width \ 2, 49, 51)
        Assert.InRange(knob.Width, 12, 14)
    End Sub

    <Fact>
    Public Sub ImageButtonPicksDisabledOverSelectedOverDefault()
        ' UseSelected makes a click switch the background to Selected; Disabled must then win over
        ' Selected.
        Dim b As New CustControls.ImageButton With {.UseSelected = True}
        b.ButtonBackground.Default = Solid(Color.Green)
        b.ButtonBackground.Selected = Solid(Color.Red)
        b.ButtonBackground.Disabled = Solid(Color.Gray)
        Assert.Same(b.ButtonBackground.Default, b.BackgroundImage)
        Raise(b, "OnMouseClick", Mouse(1))
        Assert.Same(b.ButtonBackground.Selected, b.BackgroundImage)
        b.Enabled = False
        Assert.Same(b.ButtonBackground.Disabled, b.BackgroundImage)
    End Sub

End Class
