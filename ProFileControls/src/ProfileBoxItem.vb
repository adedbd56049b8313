''' <summary>
''' One row of the profile picker, a group or a profile, that paints itself: SelectedImage behind
''' it while Selected, MouseOnImage while the mouse is over it, then the thumbnail, the title and,
''' with ShowDescription, the description under the title. A left mouse press selects it.
''' </summary>
Public Class ProfileBoxItem
    Inherits Control

    Private _selected As Boolean
    Private _mouseOn As Boolean

    ''' <summary>
    ''' Raised when Selected changes, before the row repaints.
    ''' </summary>
    Public Event SelectedChanged As EventHandler

    Public Sub New()
        ' UserPaint with AllPaintingInWmPaint leaves all drawing to OnPaint, which clears to
        ' BackColor itself; ResizeRedraw repaints the whole row on resize, so the centred
        ' thumbnail and text move with the size.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property Type As ItemType
    Public Property ID As Integer
    Public Property GroupID As Integer
    Public Property Title As String
    Public Property Description As String
    Public Property ShowDescription As Boolean
    Public Property ThumbnailsImage As Image
    Public Property SelectedImage As Image
    Public Property MouseOnImage As Image

    Public Property Selected As Boolean
        Get
            Return Me._selected
        End Get
        Set(ByVal value As Boolean)
            ' Setting the current value does nothing: no event, no repaint.
            If Me._selected <> value Then
                Me._selected = value
                RaiseEvent SelectedChanged(Me, EventArgs.Empty)
                Me.Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' A press only ever sets Selected; clearing it is up to the caller.
        If e.Button = MouseButtons.Left Then
            Me.Selected = True
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        Me._mouseOn = True
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        Me._mouseOn = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.Clear(Me.BackColor)
        ' Selected outranks hover, so a selected row never shows MouseOnImage; if SelectedImage is
        ' Nothing, a selected row gets no background image even under the mouse.
        Dim back As Image = If(Me._selected, Me.SelectedImage, If(Me._mouseOn, Me.MouseOnImage, Nothing))
        If back IsNot Nothing Then
            g.DrawImage(back, Me.ClientRectangle)
        End If

        ' x is where the text starts: a 4 px margin, then the thumbnail plus another 4 px.
        ' Example: a 32 px wide thumbnail gives x = 4 + 32 + 4 = 40.
        Dim x As Integer = 4
        If Me.ThumbnailsImage IsNot Nothing Then
            ' The thumbnail is drawn at its own size, centred by integer division. Example: row
            ' height 48, thumbnail height 32 gives y = 8.
            g.DrawImage(Me.ThumbnailsImage, x, (Me.Height - Me.ThumbnailsImage.Height) \ 2, Me.ThumbnailsImage.Width, Me.ThumbnailsImage.Height)
            x += Me.ThumbnailsImage.Width + 4
        End If

        ' EndEllipsis cuts over-long text with "...", and NoPrefix draws "&" as written.
        Dim flags As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
        If Me.ShowDescription Then
            ' The title is bottom-aligned in the top half and the description sits in the rest, so
            ' the two meet in the middle. Example: height 41 gives 20 px for the title and 21 px
            ' for the description.
            Dim half As Integer = Me.Height \ 2
            Using bold As New Font(Me.Font, FontStyle.Bold)
                TextRenderer.DrawText(g, Me.Title, bold, New Rectangle(x, 0, Me.Width - x, half), Me.ForeColor, flags Or TextFormatFlags.Bottom)
            End Using
            TextRenderer.DrawText(g, Me.Description, Me.Font, New Rectangle(x, half, Me.Width - x, Me.Height - half), Color.Gray, flags)
        Else
            TextRenderer.DrawText(g, Me.Title, Me.Font, New Rectangle(x, 0, Me.Width - x, Me.Height), Me.ForeColor, flags Or TextFormatFlags.VerticalCenter)
        End If
    End Sub
End Class
