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

        Items.Add(_controlHost)
    End Sub
#End Region


End Class
