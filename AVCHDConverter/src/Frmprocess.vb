' Sizes the form to a skin picture and clips its window to a rounded outline. The constructor
' loads a GIF named after the form and gives the form the picture box's size. It then traces a
' polygon around that width and height and sets it as the window's Region. The picture must be
' loaded first, because the outline's coordinates come from the resulting size.
Imports System.Drawing.Drawing2D

Public Class FrmProcess

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The file is the form's Name plus .gif under skins\default beside the executable.
        ' Image.FromFile throws if that file is missing, so construction fails.
        picMain.Image = Image.FromFile(Application.StartupPath & "\skins\default\" & Me.Name & ".gif")
        picMain.Location = New Point(0, 0)
        Me.Width = picMain.Width
        Me.Height = picMain.Height

        ' Points run clockwise from the top-left. Each corner is cut by short steps a few pixels
        ' deep; for a 300x200 form the top edge runs from (8,0) to (292,0).
        Dim listpoint As New List(Of Drawing.Point)
        Dim ClientWidth As Integer = Me.Width
        Dim ClientHeight As Integer = Me.Height
        listpoint.Add(New Drawing.Point(0, 8))
        listpoint.Add(New Drawing.Point(1, 6))
        listpoint.Add(New Drawing.Point(2, 4))
        listpoint.Add(New Drawing.Point(3, 3))
        listpoint.Add(New Drawing.Point(4, 2))
        listpoint.Add(New Drawing.Point(6, 1))
        listpoint.Add(New Drawing.Point(8, 0))
        listpoint.Add(New Drawing.Point(ClientWidth - 8, 0))
        listpoint.Add(New Drawing.Point(ClientWidth - 7, 1))
        listpoint.Add(New Drawing.Point(ClientWidth - 4, 2))
        listpoint.Add(New Drawing.Point(ClientWidth - 3, 3))
        listpoint.Add(New Drawing.Point(ClientWidth - 2, 5))
        listpoint.Add(New Drawing.Point(ClientWidth - 1, 7))
        listpoint.Add(New Drawing.Point(ClientWidth, 8))
        ' The bottom corners are cut 10 pixels deep, deeper than the 8 used at the top.
        listpoint.Add(New Drawing.Point(ClientWidth, ClientHeight - 10))
        listpoint.Add(New Drawing.Point(ClientWidth - 1, ClientHeight - 8))
        listpoint.Add(New Drawing.Point(ClientWidth - 2, ClientHeight - 6))
        listpoint.Add(New Drawing.Point(ClientWidth - 4, ClientHeight - 4))
        listpoint.Add(New Drawing.Point(ClientWidth - 6, ClientHeight - 2))
        listpoint.Add(New Drawing.Point(ClientWidth - 8, ClientHeight - 1))
        listpoint.Add(New Drawing.Point(ClientWidth - 10, ClientHeight))
        listpoint.Add(New Drawing.Point(10, ClientHeight))
        listpoint.Add(New Drawing.Point(8, ClientHeight - 1))
        listpoint.Add(New Drawing.Point(6, ClientHeight - 2))
        listpoint.Add(New Drawing.Point(4, ClientHeight - 4))
        listpoint.Add(New Drawing.Point(2, ClientHeight - 6))
        listpoint.Add(New Drawing.Point(1, ClientHeight - 8))
        listpoint.Add(New Drawing.Point(0, ClientHeight - 10))

        Dim myPolygonPoints As Point() = listpoint.ToArray
        Dim gp As New GraphicsPath
        gp.AddPolygon(myPolygonPoints)
        ' Pixels outside the polygon are no longer part of the window. The Region is built from
        ' the path's data, so the path can be disposed straight after.
        Me.Region = New Region(gp)
        gp.Dispose()

    End Sub

    Private Sub picMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
        End If
    End Sub
End Class
