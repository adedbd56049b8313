' Prepares forms for display, with LoadSkinInfo as the entry point. It applies the shared Icon,
' then reads the form's size and a rounded-outline flag from the current skin's XML file, then
' translates captions from a language file, and finally calls ElementObject.StartSetSkin. Any
' exception or failed skin call is logged and reported as False. Translation walks the whole
' control tree and looks up keys of the form "FormName.ControlName.Property". The other shared
' helpers center a label over a control and make a picture's background colour transparent.
Imports CustControls
Imports MessageManager
Imports System.Xml
Imports CommonLibrary
Imports System.IO

Friend Class FormStyleFunc

    ''' <summary>
    ''' Shared by all forms: LoadSkinInfo assigns this to every form it styles, so it must be set
    ''' before the first call.
    ''' </summary>
    Public Shared Icon As Icon

    ''' <summary>
    ''' Clips the form to a 28-point polygon. The polygon is a rectangle whose corners are stepped
    ''' off by about 8 pixels at the top and 10 at the bottom. The outline is computed from the
    ''' current Width and Height, so call this after sizing; a later resize does not update the
    ''' region.
    ''' </summary>
    Public Shared Sub CarentRgn(ByVal sender As Form)
        Dim list As New List(Of Point)()
        Dim w As Integer = sender.Width
        Dim h As Integer = sender.Height
        list.Add(New Point(0, 8))
        list.Add(New Point(1, 6))
        list.Add(New Point(2, 4))
        list.Add(New Point(3, 3))
        list.Add(New Point(4, 2))
        list.Add(New Point(6, 1))
        list.Add(New Point(8, 0))
        list.Add(New Point(w - 8, 0))
        list.Add(New Point(w - 7, 1))
        list.Add(New Point(w - 4, 2))
        list.Add(New Point(w - 3, 3))
        list.Add(New Point(w - 2, 5))
        list.Add(New Point(w - 1, 7))
        list.Add(New Point(w, 8))
        list.Add(New Point(w, h - 10))
        list.Add(New Point(w - 1, h - 8))
        list.Add(New Point(w - 2, h - 6))
        list.Add(New Point(w - 4, h - 4))
        list.Add(New Point(w - 6, h - 2))
        list.Add(New Point(w - 8, h - 1))
        list.Add(New Point(w - 10, h))
        list.Add(New Point(10, h))
        list.Add(New Point(8, h - 1))
        list.Add(New Point(6, h - 2))
        list.Add(New Point(4, h - 4))
        list.Add(New Point(2, h - 6))
        list.Add(New Point(1, h - 8))
        list.Add(New Point(0, h - 10))
        Dim polyPoint As Point() = list.ToArray()
        Using gPath As New System.Drawing.Drawing2D.GraphicsPath()
            gPath.AddPolygon(polyPoint)
            sender.Region = New Region(gPath)
        End Using
    End Sub
    ''' <summary>
    ''' Panels are searched recursively; other controls are translated and then searched too, so the
    ''' children of user controls (the preview list's arrows) are reached.
    ''' </summary>
    Private Shared Sub ChangControl(ByVal SelFrm As Form, ByVal control As System.Windows.Forms.Control, ByVal langList As CommonLibrary.StringList)
        ' Recursion reaches grandchildren at any depth; panels themselves are never translated,
        ' only searched.
        For i As Integer = 0 To control.Controls.Count - 1
            If TypeOf control.Controls(i) Is Panel Then
                ChangControl(SelFrm, control.Controls(i), langList)
            Else
                FillLangInfo(SelFrm, control.Controls(i), langList)
                ChangControl(SelFrm, control.Controls(i), langList)

            End If
        Next
    End Sub

    Private Shared Sub ChangLang(ByVal SelFrm As Form, Optional ByVal LanguageNameStr As String = "")
        ' Every shown call passes an empty name, so en_us.lan is always the file loaded.
        If String.IsNullOrEmpty(LanguageNameStr) Then LanguageNameStr = "en_us"
        Dim list As New CommonLibrary.StringList()
        list.LoadFromFile(Application.StartupPath & "\lang\" & LanguageNameStr & ".lan")
        ' Applies the same panel and other-control split as ChangControl to the form's top-level
        ' controls.
        For i As Integer = 0 To SelFrm.Controls.Count - 1
            If TypeOf SelFrm.Controls(i) Is Panel Then
                ChangControl(SelFrm, SelFrm.Controls(i), list)
            Else
                FillLangInfo(SelFrm, SelFrm.Controls(i), list)
                ChangControl(SelFrm, SelFrm.Controls(i), list)
            End If
        Next

    End Sub

    Private Shared Sub FillLangInfo(ByVal SelFrm As Form, ByVal control As System.Windows.Forms.Control, ByVal langList As CommonLibrary.StringList)
        ' For form "Form1" and control "btnOk", lookups use "Form1.btnOk.Caption" and
        ' "Form1.btnOk.SetTip".
        Dim ItemKey As String = SelFrm.Name + "." + control.Name + "."
        Dim ItemKey2 As String
        Dim capStr As String
        ' Radio buttons are updated whenever the key exists, even with an empty value; the other
        ' branches skip empty values.
        If TypeOf control Is RadioButton Then
            ItemKey2 = ItemKey + "Caption"
            langList.IndexOf(ItemKey2)
            If langList.IndexOf(ItemKey2) >= 0 Then
                Dim a = DirectCast(control, RadioButton)
                a.Text = langList.GetValue(ItemKey2)
            End If
        End If
        ' Sits outside the RadioButton If, so it is tested independently; Caption and SetTip are
        ' applied separately, each only when non-empty.
        If TypeOf control Is WELVALIX.Controls.ImageButton Then
            Dim cap As String
            cap = langList.GetValue(ItemKey + "Caption")
            If Not String.IsNullOrEmpty(cap) Then
                Dim a = DirectCast(control, WELVALIX.Controls.ImageButton)
                a.Caption = cap
            End If

            cap = langList.GetValue(ItemKey + "SetTip")
            If Not String.IsNullOrEmpty(cap) Then
                Dim a = DirectCast(control, WELVALIX.Controls.ImageButton)
                a.SetTip = cap
            End If
        ElseIf TypeOf control Is Label OrElse TypeOf control Is CheckBox OrElse TypeOf control Is WELVALIX.Controls.ImageButtonS Then
            capStr = langList.GetValue(ItemKey + "Caption")
            If Not String.IsNullOrEmpty(capStr) Then
                control.Text = capStr
            End If

        End If
    End Sub

    ''' <summary>
    ''' Outputs are reset first, so a missing skin file leaves zero size and no outline. A missing
    ''' /Skin/Item node or an unparsable attribute throws, and LoadSkinInfo catches it.
    ''' </summary>
    Private Shared Sub GetFrmSize(ByRef FrmWidth As Integer, ByRef FrmHeight As Integer, ByRef isRang As Boolean, ByVal CurrFrmName As String)
        FrmWidth = 0
        FrmHeight = 0
        isRang = False
        Const Skin As String = "Skin"
        Const attName As String = "Item"
        Dim attFrmWidth As String = "FrmWidth"
        Dim attFrmHeight As String = "FrmHeight"
        Dim attRangFrm As String = "RangFrm"
        Dim XmlFileNameStr As String = String.Format("{0}\skins\{1}\{2}.xml", Application.StartupPath, AppInfo.SysSetInfo.SysUserSetInfo.Options.SkinStr, CurrFrmName)
        If File.Exists(XmlFileNameStr) Then
            Dim xdoc As New XmlDocument()
            xdoc.Load(XmlFileNameStr)
            Dim xnode As XmlElement = CType(xdoc.SelectSingleNode("/" & Skin & "/" & attName), XmlElement)
            FrmWidth = Convert.ToInt32(xnode.GetAttribute(attFrmWidth))
            FrmHeight = Convert.ToInt32(xnode.GetAttribute(attFrmHeight))
            isRang = Convert.ToBoolean(xnode.GetAttribute(attRangFrm))
        End If
    End Sub

    ''' <summary>
    ''' Order matters: sizing precedes the outline because CarentRgn reads the size, and captions
    ''' are set before the skin engine runs.
    ''' </summary>
    Public Shared Function LoadSkinInfo(ByVal frm As Form) As Boolean
        Try
            frm.Icon = Icon
            SetAppearanceFrm(frm)
            ChangLang(frm, "")
            If Not ElementObject.StartSetSkin(frm, Nothing, Nothing) Then
                LogManager.WriteLineError("Failed to set skin for form.")
                Return False
            End If
        Catch ex As Exception
            LogManager.WriteLineError("Failed to set skin for form, error:" & ControlChars.Lf & ex.Message)
            Return False
        End Try

        Return True
    End Function

    Private Shared Sub SetAppearanceFrm(ByVal frm As Form)
        Dim isRang As Boolean = False
        Dim FrmW As Int32 = 0
        Dim FrmH As Int32 = 0
        GetFrmSize(FrmW, FrmH, isRang, frm.Name)
        ' A zero value or one of 2000 or more keeps the designer size. For example, 800 by 600 is
        ' applied and the form is centered.
        If FrmW <> 0 AndAlso FrmH <> 0 AndAlso FrmW < 2000 AndAlso FrmH < 2000 Then
            frm.Size = New Size(FrmW, FrmH)
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
        End If
        ' The outline is applied even when the size was rejected, using whatever size the form
        ' currently has.
        If isRang = True Then
            CarentRgn(frm)
        End If
    End Sub

    Public Shared Sub SetLabelCenterInControl(ByVal lab As System.Windows.Forms.Control, ByVal control As System.Windows.Forms.Control)
        ' Only a live WELVALIXLabel is measured, as CreateGraphics needs a handle; otherwise its own
        ' width is used.
        If lab.IsHandleCreated AndAlso Not lab.Disposing AndAlso Not lab.IsDisposed AndAlso TypeOf lab Is WELVALIX.Controls.WELVALIXLabel Then
            Dim g As Graphics = lab.CreateGraphics()
            Dim gSize As SizeF = g.MeasureString(lab.Text, lab.Font)
            g.Dispose()
            ' Adding 0.5 before Fix rounds the width, and >> 1 halves the difference. For example,
            ' a 200-wide control with text measuring 51.4 gives 51, so Left = 149 >> 1 = 74.
            lab.Left = (control.Width - CInt(Fix(gSize.Width + 0.5))) >> 1
        Else
            lab.Left = (control.Width - lab.Width) >> 1
        End If
    End Sub

    Public Shared Sub SetRgn(ByVal picMain As PictureBox)
        ' Works on a copy, so the original Image is not altered. Every pixel matching the top-left
        ' pixel's colour becomes transparent, not just the border, and a Nothing Image fails here.
        Dim bMain As New Bitmap(picMain.Image)
        bMain.MakeTransparent(bMain.GetPixel(0, 0))
        picMain.Image = bMain
    End Sub
End Class
