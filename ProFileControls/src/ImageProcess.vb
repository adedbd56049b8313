Public Class ImageProcess
    ''' <summary>
    ''' Returns a new w x h bitmap copied from img at (x, y); parts outside img stay transparent.
    ''' </summary>
    Public Shared Function CutImage(ByVal img As Image, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Image
        Dim bmp As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.DrawImage(img, New Rectangle(0, 0, w, h), New Rectangle(x, y, w, h), GraphicsUnit.Pixel)
        End Using
        Return bmp
    End Function
End Class
