''' <summary>
''' A Windows Forms control carrying a public, initially empty image list for callers to fill.
''' </summary>
Public Class WELVALIXImageList
    Inherits System.Windows.Forms.Control
    Public ImageList As New List(Of System.Drawing.Image)
    Public Sub New()
        MyBase.new()
    End Sub
End Class
