Public Class ProfileToolStrip
    Inherits ToolStripDropDown

#Region "Attributes..."
    Private _controlHost As ToolStripControlHost
#End Region

#Region "Constructor..."
    Public Sub New(ByVal con As Control)
        Me.Padding = Padding.Empty
        Me.Margin = Padding.Empty

        _controlHost = New ToolStripControlHost(con, "popupControlHost")
        ' Stops the host from resizing the hosted control.
        _controlHost.AutoSize = False
        _controlHost.Padding = Padding.Empty
        _controlHost.Margin = Padding.Empty
        ' Padding is zero, so a 200x100 control gives a 200x100 drop-down.
        Me.Size = New System.Drawing.Size(con.Size.Width + Padding.Horizontal, con.Size.Height + Padding.Vertical)
        ' The skin and the layout size the control after this. Under Mono the host keeps its size and
        ' centres the resized control in it, so the host takes each new size and holds the control at
        ' its top left (the drop-down takes the host's size).
        _controlHost.ControlAlign = ContentAlignment.TopLeft
        AddHandler con.Resize, Sub() _controlHost.Size = con.Size

        Items.Add(_controlHost)
        ' Disposed (with the host and the box) while the windows still are: else the host's
        ' finalizer disposes the box after the display has gone and Mono ends on an exception.
        AddHandler Application.ApplicationExit, Sub() Dispose()
    End Sub
#End Region


End Class
