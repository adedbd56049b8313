' Draws an antialiased rounded-rectangle outline onto a Graphics surface. The public method trims
' the rectangle, builds a path from four straight edges joined by four quarter-circle arcs, and
' strokes that path with a pen. Both the pen and the path are disposed once drawing finishes.
Imports System.Drawing.Drawing2D
Namespace CustContrls
Friend Class PaintFunc

    Public Shared Sub DrawRoundRectangle(ByVal g As Graphics, ByVal rectangle As Rectangle, ByVal borderColor As Color, ByVal borderWidth As Single, ByVal r As Integer)
        g.SmoothingMode = SmoothingMode.HighQuality
        ' Rectangle.Right and Bottom lie one pixel outside the area, so shrinking by one keeps the
        ' right and bottom strokes inside bounds the size of a control.
        rectangle = New Rectangle(rectangle.X, rectangle.Y, rectangle.Width - 1, rectangle.Height - 1)
        Using border As Pen = New Pen(borderColor, borderWidth)
            Using path As GraphicsPath = getRoundRectangle(rectangle, r)
                g.DrawPath(border, path)
            End Using
        End Using
    End Sub


    Private Shared Function getRoundRectangle(ByVal rectangle As Rectangle, ByVal r As Integer) As GraphicsPath
        Dim d As Integer = 2 * r
        Dim gp As New GraphicsPath
        gp.AddLine(New Point(rectangle.X + r, rectangle.Y), New Point(rectangle.Right - r, rectangle.Y))
        ' Each corner arc sits in a 2r square and continues clockwise from the preceding edge. For
        ' example, with r = 5 on (0,0,99,49), the top edge runs from (5,0) to (94,0) and the first
        ' arc square is (89,0,10,10). The last arc ends at (X+r, Y), so the outline looks closed
        ' without CloseFigure.
        gp.AddArc(New Rectangle(rectangle.Right - d, rectangle.Y, d, d), 270, 90)
        gp.AddLine(New Point(rectangle.Right, rectangle.Y + r), New Point(rectangle.Right, rectangle.Bottom - r))
        gp.AddArc(New Rectangle(rectangle.Right - d, rectangle.Bottom - d, d, d), 0, 90)
        gp.AddLine(New Point(rectangle.Right - r, rectangle.Bottom), New Point(rectangle.X + r, rectangle.Bottom))
        gp.AddArc(New Rectangle(rectangle.X, rectangle.Bottom - d, d, d), 90, 90)
        gp.AddLine(New Point(rectangle.X, rectangle.Bottom - r), New Point(rectangle.X, rectangle.Y + r))
        gp.AddArc(New Rectangle(rectangle.X, rectangle.Y, d, d), 180, 90)
        Return gp
    End Function
End Class
End Namespace
