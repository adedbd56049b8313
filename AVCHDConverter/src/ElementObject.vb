' Applies a skin to a Windows Forms form. It reads an XML file named after the form, loads up to
' three sheet bitmaps and cuts sub-images from them for each control. StartSetSkin builds an
' instance, and ChangeFrm calls LoadXmlPro and then walks the control tree. For every control
' whose Name matches a FileS child node, GetElementInfo fills the shared Element fields and
' SetConSkinPro applies bounds, font, colours and type-specific images. Because those fields are
' reused from control to control, GetElementInfo must run just before each SetConSkinPro. The
' sheets are disposed by ClearBmp only after the whole form is done; cut images are separate
' bitmaps made by KiCut.
Imports WELVALIX.Controls
Imports WELVALIX.SkinsManager
Imports System.Xml
Imports System.IO
Imports CommonLibrary
Imports MessageManager
Imports AVCHDConverter.CustControls
Imports FontStyle = System.Drawing.FontStyle

Public Class ElementObject
    ''' <summary>
    ''' Pixel rectangle used in two ways: as a control's bounds on the form, and as a source region
    ''' inside one of the sheet bitmaps.
    ''' </summary>
    Private Structure RElement
        Dim left As Integer
        Dim Top As Integer
        Dim Width As Integer
        Dim Height As Integer
    End Structure
    ''' <summary>
    ''' Style values parsed per element. Of these, only StyleId is read when applying, where it
    ''' picks which ImageButton image sets are filled.
    ''' </summary>
    Private Structure RElementStyle
        Dim BackGroundColor As Color
        Dim SelectColor As Color
        Dim GridLineColor As Color
        Dim StyleId As Integer
    End Structure
    ''' <summary>
    ''' Font settings for the current element. InitElFont resets them before every element, so each
    ''' node starts from the same default font.
    ''' </summary>
    Private Structure RElementFont
        Dim EFontName As String
        Dim EFontSize As Single
        Dim EFontColor As Color
        Dim EFrameColor As Color
        Dim EFontStyle As FontStyle
    End Structure

    ''' <summary>
    ''' State indexes. GetPicBmp multiplies them by the size of one state cell to step through a
    ''' strip of four states. For example, with a 20-pixel cell, EMouseDown (2) starts 40 pixels
    ''' past the strip's origin.
    ''' </summary>
    Private Const ENormal As Integer = 0
    Private Const EMouseHover As Integer = 1
    Private Const EMouseDown As Integer = 2
    Private Const EDisabled As Integer = 3
    ''' <summary>
    ''' Base file name that replaces the Id 2 picture when a language name is set, giving a path
    ''' such as the skin folder plus GettingStart.&lt;Type&gt;.
    ''' </summary>
    Private Const LangNameTital As String = "GettingStart"
    Private Const BtnShowStatCount As Integer = 4 'Normal MouseOn Down Disabled
    Private targetForm As Form
    ''' <summary>
    ''' Root skins folder under the application's startup path; set in the constructor, and the skin
    ''' name is appended per load.
    ''' </summary>
    Private XmlPath As String = ""
    Private skinName As String = ""
    Private langName As String
    ''' <summary>
    ''' Children of /Skin/Item/FileS. GetSelXmlN matches each one to a control through its Name
    ''' attribute.
    ''' </summary>
    Private NodeList As XmlNodeList
    ''' <summary>
    ''' Paths of the three sheet images, filled by position from the first three PicPath children.
    ''' </summary>
    Private PicPathStr(2) As String
    ''' <summary>
    ''' Sheet bitmaps, indexed as ElementPicType - 1. The PicName value of an element must therefore
    ''' be 1 to 3 whenever any image is cut for it.
    ''' </summary>
    Private PicArray(2) As Bitmap

    'Info
    Private PicGetTag As Integer
    ''' <summary>
    ''' The fields from here down hold the element currently being applied. GetElementInfo
    ''' overwrites only the ones its node names, so the others keep the values left by the previous
    ''' matched control.
    ''' </summary>
    Private ElementEnable As Boolean
    Private ElementFont As RElementFont
    Private ElementPos As RElement
    Private ElementVisable As Boolean
    Private ElementStyle As RElementStyle
    Private ElementShowCaption As Boolean
    Private ElementMoveText As Boolean
    ''' <summary>
    ''' Set from the PicName node; selects the sheet in PicArray.
    ''' </summary>
    Private ElementPicType As Integer
    ''' <summary>
    ''' Main image region, filled from the PicPos* nodes.
    ''' </summary>
    Private EImage As RElement
    ''' <summary>
    ''' Filled from the PicBar*L nodes; used as the progress bar's fore image.
    ''' </summary>
    Private EImageL As RElement
    ''' <summary>
    ''' Filled from the PicBarPos* nodes; used as the second image set of buttons, radio buttons,
    ''' check buttons and the progress bar thumb.
    ''' </summary>
    Private EImageR As RElement
    Private BackColor As String
    ''' <summary>
    ''' Column values handed to TrimListView. A value of -1 remains when no node has set it, and
    ''' ClearData never resets these fields.
    ''' </summary>
    Private ElementTITtileL As Integer = -1
    Private ElementTIStartL As Integer = -1
    Private ElementTIEndL As Integer = -1
    Private ElementTILengthL As Integer = -1
    Private SelectedItemBackColor As String

    ''' <summary>
    ''' ImagePreviewList data. The *Img* fields are source regions in the sheet, while ElementIPL,
    ''' ElementIPR, ElementIPRoll and ElementIPPan are bounds inside that control.
    ''' </summary>
    Private ElementIPImgL As RElement
    Private ElementIPImgR As RElement
    Private ElementIPImgRoll As RElement
    Private ElementIPImgPan As RElement
    Private ElementIPImgSelected As RElement
    Private ElementIPL As RElement
    Private ElementIPR As RElement
    Private ElementIPRoll As RElement
    Private ElementIPPan As RElement
    Private ElementImgSize As Size
    Private ElementSpacing As Integer
    'TaskView
    Private ElementLineSpacing As Integer
    Private ElementColumnSpancing As Integer
    Private ElementLIStateFailed As RElement
    Private ElementLIStateSuccess As RElement
    Private ElementLIThumbnailVideo As RElement
    Private ElementLIThumbnailAudio As RElement
    Private ElementLITypeMO As RElement
    Private ElementLITypeMD As RElement
    Private ElementLIAudioStreamPic As RElement
    Private ElementLIOutName As RElement
    Private ElementLIFileTime As RElement
    Private ElementLIViewSize As RElement
    Private ElementLIAudioInfo As RElement
    Private ElementLISubTitle As RElement
    Private ElementLIOperation As RElement
    Private ElementLIBack As RElement
    Private ElementLIProBack As RElement
    Private ElementLIProFore As RElement
    Private BackgroundImage As RElement
    Private ElementLIUp As RElement
    Private ElementLIDown As RElement
    Private ElementLIDelete As RElement
    Private ElementLIAudioStreamBtn As RElement
    Private ElementLIStop As RElement
    Private ElementLIStopB As RElement
    Private ElementLIMediaDataBtn As RElement
    Private ElementIsShowMetaBtn As Boolean
    Private ParElementDefult As RElement = New RElement With {.left = 0, .Top = 0, .Height = 0, .Width = 0}
    'ImageList 
    Private lstIMG As List(Of RElement) = New List(Of RElement)

    ''' <summary>
    ''' If() replaces only Nothing with the user's saved option; an empty string passed in is kept
    ''' as is.
    ''' </summary>
    Public Sub New(ByVal skinName As String, ByVal langName As String)
        XmlPath = Application.StartupPath & "\skins\"
        Me.skinName = If(skinName, AppInfo.SysSetInfo.SysUserSetInfo.Options.SkinStr)
        Me.langName = If(langName, AppInfo.SysSetInfo.SysUserSetInfo.Options.LangStr)
    End Sub
    ''' <summary>
    ''' Entry point. It returns False when the skin XML cannot be found or loaded; the sheet bitmaps
    ''' are disposed only after a successful pass.
    ''' </summary>
    Public Shared Function StartSetSkin(ByVal frm As Form, Optional ByVal skinName As String = Nothing, Optional ByVal langName As String = Nothing) As Boolean
        Dim eo As ElementObject
        eo = New ElementObject(skinName, langName)
        eo.targetForm = frm
        If Not eo.ChangeFrm() Then
            Return False
        Else
            eo.ClearBmp()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Visits only the form's direct children here; ChangControl recurses into nested containers.
    ''' </summary>
    Private Function ChangeFrm() As Boolean
        If Not LoadXmlPro() Then Return False
        Dim cnt As Integer = targetForm.Controls.Count
        Dim con As Control
        For Each con In targetForm.Controls
            ChangControl(con)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Depth-first walk: the parent is skinned before its children. If an exception is thrown while
    ''' handling a child subtree, it is logged, and the rest of that parent's children are skipped.
    ''' </summary>
    Private Sub ChangControl(ByVal con As Control)
        Dim subCon As Control
        If Not con Is Nothing Then
            ' This call is outside the Try. A parse error for a top-level control therefore
            ' propagates out of StartSetSkin, while one for a nested control is caught by its
            ' parent's Try.
            SetConSkinPro(con)
            If con.Controls.Count > 0 Then
                Try
                    For Each subCon In con.Controls
                        ChangControl(subCon)
                    Next
                Catch ex As Exception
                    LogManager.WriteLineError("Failed to change control , error:" & ex.Message & ".")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Controls without a matching node are left untouched. Otherwise, the freshly parsed element
    ''' values are pushed onto the control, and a type-specific branch assigns the cut images.
    ''' </summary>
    Private Sub SetConSkinPro(ByVal control As Control)
        Dim conXmlN As XmlNode = GetSelXmlN(control.Name)
        If Not conXmlN Is Nothing Then
            GetElementInfo(conXmlN) 'get element
            'Change the Element
            If control.Dock <> DockStyle.Fill Then
                control.Width = ElementPos.Width
                control.Height = ElementPos.Height
                control.Left = ElementPos.left
                control.Top = ElementPos.Top
            End If
            control.Enabled = ElementEnable
            If control.Visible <> ElementVisable Then
                control.Visible = ElementVisable
            End If
            ' Font is applied before BackColor. For a TextBox, a non-empty BackColor node
            ' therefore overrides the FrameColor colour set in SetConFontPro.
            SetConFontPro(control)
            If Not String.IsNullOrEmpty(BackColor) Then
                control.BackColor = Drawing.ColorTranslator.FromHtml(BackColor)
            End If

            ' A PictureBox gets its image only when EImage has a positive width and height;
            ' otherwise its current image stays.
            If TypeOf control Is PictureBox Then
                If EImage.Width >= 1 AndAlso EImage.Height >= 1 Then
                    Dim pic As PictureBox
                    pic = control
                    pic.Image = GetPicBmpT(EImage)
                End If
            ElseIf TypeOf control Is Panel Then
                ' There is no size check here: when BackgroundImage has zero size, GetPicBmpT
                ' returns Nothing and the panel's background image is cleared.
                Dim pan As Panel
                pan = control
                pan.BackgroundImage = GetPicBmpT(BackgroundImage)
            ElseIf TypeOf control Is ImageButton Then
                If EImage.Width >= 1 AndAlso EImage.Height >= 1 Then
                    Dim btn As ImageButton
                    btn = control
                    btn.TextMove = ElementMoveText
                    ' StyleId 1 fills one four-state set from EImage, 2 also fills the B set from
                    ' EImageR, and 0 clears the first set. Any other id leaves the button's images
                    ' as they were.
                    If ElementStyle.StyleId = 1 Then
                        btn.MouNormal = GetPicBmp(ENormal, EImage)
                        btn.MouMouseOn = GetPicBmp(EMouseHover, EImage)
                        btn.MouMouseDown = GetPicBmp(EMouseDown, EImage)
                        btn.MouDisabled = GetPicBmp(EDisabled, EImage)
                    ElseIf ElementStyle.StyleId = 2 Then
                        btn.MouNormal = GetPicBmp(ENormal, EImage)
                        btn.MouMouseOn = GetPicBmp(EMouseHover, EImage)
                        btn.MouMouseDown = GetPicBmp(EMouseDown, EImage)
                        btn.MouDisabled = GetPicBmp(EDisabled, EImage)
                        btn.MouNormalB = GetPicBmp(ENormal, EImageR)
                        btn.MouMouseOnB = GetPicBmp(EMouseHover, EImageR)
                        btn.MouMouseDownB = GetPicBmp(EMouseDown, EImageR)
                        btn.MouDisabledB = GetPicBmp(EDisabled, EImageR)
                    ElseIf ElementStyle.StyleId = 0 Then
                        btn.MouNormal = Nothing
                        btn.MouMouseOn = Nothing
                        btn.MouMouseDown = Nothing
                        btn.MouDisabled = Nothing
                    End If
                End If
            ElseIf TypeOf control Is PlayProgressBar Then
                If EImage.Width >= 1 AndAlso EImage.Height >= 1 Then
                    Dim circleProgressBar As PlayProgressBar
                    ' Back and fore bars are whole regions, while the thumb is cut as a four-state
                    ' strip from EImageR.
                    circleProgressBar = control
                    circleProgressBar.ProgressBackImage = GetPicBmpT(EImage)
                    circleProgressBar.ForeImage = GetPicBmpT(EImageL)
                    circleProgressBar.ValueImageBtnDefault = GetPicBmp(ENormal, EImageR)
                    circleProgressBar.ValueImageBtnOn = GetPicBmp(EMouseHover, EImageR)
                    circleProgressBar.ValueImageBtnDown = GetPicBmp(EMouseDown, EImageR)
                    circleProgressBar.ValueImageBtnDisabled = GetPicBmp(EDisabled, EImageR)
                End If
            ElseIf TypeOf control Is WELVALIXRadioButton Then
                If EImage.Width >= 1 AndAlso EImage.Height >= 1 Then
                    Dim WELVALIXRadioButton1 As WELVALIXRadioButton
                    WELVALIXRadioButton1 = control
                    ' Yes states come from EImage and No states from EImageR; the check button
                    ' below uses the opposite mapping.
                    WELVALIXRadioButton1.YesBtnNormal = GetPicBmp(ENormal, EImage)
                    WELVALIXRadioButton1.YesBtnMouseOn = GetPicBmp(EMouseHover, EImage)
                    WELVALIXRadioButton1.YesBtnMouseDown = GetPicBmp(EMouseDown, EImage)
                    WELVALIXRadioButton1.YesBtnDisabled = GetPicBmp(EDisabled, EImage)
                    WELVALIXRadioButton1.NoBtnNormal = GetPicBmp(ENormal, EImageR)
                    WELVALIXRadioButton1.NoBtnMouseOn = GetPicBmp(EMouseHover, EImageR)
                    WELVALIXRadioButton1.NoBtnMouseDown = GetPicBmp(EMouseDown, EImageR)
                    WELVALIXRadioButton1.NoBtnDisabled = GetPicBmp(EDisabled, EImageR)
                End If
            ElseIf TypeOf control Is WELVALIXCheckButton Then
                If EImage.Width >= 1 AndAlso EImage.Height >= 1 Then
                    Dim btnCheck As WELVALIXCheckButton
                    btnCheck = control
                    btnCheck.YesBtnNormal = GetPicBmp(ENormal, EImageR)
                    btnCheck.YesBtnMouseOn = GetPicBmp(EMouseHover, EImageR)
                    btnCheck.YesBtnMouseDown = GetPicBmp(EMouseDown, EImageR)
                    btnCheck.YesBtnDisabled = GetPicBmp(EDisabled, EImageR)
                    btnCheck.NoBtnNormal = GetPicBmp(ENormal, EImage)
                    btnCheck.NoBtnMouseOn = GetPicBmp(EMouseHover, EImage)
                    btnCheck.NoBtnMouseDown = GetPicBmp(EMouseDown, EImage)
                    btnCheck.NoBtnDisabled = GetPicBmp(EDisabled, EImage)
                End If
            ElseIf TypeOf control Is ImagePreviewList Then
                Dim ipl As ImagePreviewList
                ipl = control
                ' Each arrow button gets four state images from its sheet region and is then
                ' placed at the bounds given by ElementIPL or ElementIPR.
                ipl.Btn_Left.MouNormal = GetPicBmp(ENormal, ElementIPImgL)
                ipl.Btn_Left.MouMouseOn = GetPicBmp(EMouseHover, ElementIPImgL)
                ipl.Btn_Left.MouMouseDown = GetPicBmp(EMouseDown, ElementIPImgL)
                ipl.Btn_Left.MouDisabled = GetPicBmp(EDisabled, ElementIPImgL)
                ipl.Btn_Left.Size = New Size(ElementIPL.Width, ElementIPL.Height)
                ipl.Btn_Left.Location = New System.Drawing.Point(ElementIPL.left, ElementIPL.Top)

                ipl.Btn_Right.MouNormal = GetPicBmp(ENormal, ElementIPImgR)
                ipl.Btn_Right.MouMouseOn = GetPicBmp(EMouseHover, ElementIPImgR)
                ipl.Btn_Right.MouMouseDown = GetPicBmp(EMouseDown, ElementIPImgR)
                ipl.Btn_Right.MouDisabled = GetPicBmp(EDisabled, ElementIPImgR)
                ipl.Btn_Right.Size = New Size(ElementIPR.Width, ElementIPR.Height)
                ipl.Btn_Right.Location = New System.Drawing.Point(ElementIPR.left, ElementIPR.Top)

                ipl.Pic_Roll.Image = GetPicBmpT(ElementIPImgRoll)
                ipl.Pic_Roll.Size = New Size(ElementIPRoll.Width, ElementIPRoll.Height)
                ipl.Pic_Roll.Location = New System.Drawing.Point(ElementIPRoll.left, ElementIPRoll.Top)

                ipl.Pan_ShowPic.BackgroundImage = GetPicBmpT(ElementIPImgPan)
                ipl.Pan_ImageBorder.Size = New Size(ElementIPPan.Width, ElementIPPan.Height)
                ipl.Pan_ImageBorder.Location = New System.Drawing.Point(ElementIPPan.left, ElementIPPan.Top)

                ipl.BtPicBorderBox.Image = GetPicBmpT(ElementIPImgSelected)
                ipl.ElementSpacing = ElementSpacing
                ipl.ElementImgSize = ElementImgSize

            ElseIf TypeOf control Is TaskView Then
                Dim tasklist As TaskView
                tasklist = control
                tasklist.ElementLineSpacing = ElementLineSpacing
                tasklist.ElementColumnSpancing = ElementColumnSpancing
                tasklist.BackgroundImage = GetPicBmpT(BackgroundImage)
                tasklist.ListItemsBackImage = GetPicBmpT(ElementLIBack)
                ' These two images are assigned on the TaskView type rather than on this instance,
                ' so they apply to every TaskView.
                TaskView.ListItemsThumbnailVideo = GetPicBmpT(ElementLIThumbnailVideo)
                TaskView.ListItemsThumbnailAudio = GetPicBmpT(ElementLIThumbnailAudio)
                tasklist.ListItemsAudioStreamImage = GetPicBmpT(ElementLIAudioStreamPic)
                tasklist.ListItemsOutNameImage = GetPicBmpT(ElementLIOutName)
                tasklist.ListItemsFileTimeImage = GetPicBmpT(ElementLIFileTime)
                tasklist.ListItemsViewSizeImage = GetPicBmpT(ElementLIViewSize)
                tasklist.ListItemsOperationPanelBackImage = GetPicBmpT(ElementLIOperation)
                tasklist.ListItemsAudioInfoImage = GetPicBmpT(ElementLIAudioInfo)
                tasklist.ListItemsSubTitleImage = GetPicBmpT(ElementLISubTitle)
                tasklist.ListItemsProgressBackImage = GetPicBmpT(ElementLIProBack)
                tasklist.ListItemsProgressForeImage = GetPicBmpT(ElementLIProFore)
                tasklist.ListItemsConvertTypeMouseOnImage = GetPicBmpT(ElementLITypeMO)
                tasklist.ListItemsConvertTypeMouseDownImage = GetPicBmpT(ElementLITypeMD)
                tasklist.ListItemsConvertStateSuccessImage = GetPicBmpT(ElementLIStateSuccess)
                tasklist.ListItemsConvertStateFailedImage = GetPicBmpT(ElementLIStateFailed)

                ' Each button image set is a new BtnBmp filled with the four states cut from its
                ' region, in the order normal, hover, down, disabled.
                tasklist.ListItemsAudioStreamBtnImage = New TaskView.BtnBmp
                tasklist.ListItemsAudioStreamBtnImage.Normal = GetPicBmp(ENormal, ElementLIAudioStreamBtn)
                tasklist.ListItemsAudioStreamBtnImage.MouseOn = GetPicBmp(EMouseHover, ElementLIAudioStreamBtn)
                tasklist.ListItemsAudioStreamBtnImage.MouseDown = GetPicBmp(EMouseDown, ElementLIAudioStreamBtn)
                tasklist.ListItemsAudioStreamBtnImage.Disabled = GetPicBmp(EDisabled, ElementLIAudioStreamBtn)
                tasklist.ListItemsDeleteBtnImage = New TaskView.BtnBmp
                tasklist.ListItemsDeleteBtnImage.Normal = GetPicBmp(ENormal, ElementLIDelete)
                tasklist.ListItemsDeleteBtnImage.MouseOn = GetPicBmp(EMouseHover, ElementLIDelete)
                tasklist.ListItemsDeleteBtnImage.MouseDown = GetPicBmp(EMouseDown, ElementLIDelete)
                tasklist.ListItemsDeleteBtnImage.Disabled = GetPicBmp(EDisabled, ElementLIDelete)

                tasklist.ListItemsMoveUpBtnImage = New TaskView.BtnBmp
                tasklist.ListItemsMoveUpBtnImage.Normal = GetPicBmp(ENormal, ElementLIUp)
                tasklist.ListItemsMoveUpBtnImage.MouseOn = GetPicBmp(EMouseHover, ElementLIUp)
                tasklist.ListItemsMoveUpBtnImage.MouseDown = GetPicBmp(EMouseDown, ElementLIUp)
                tasklist.ListItemsMoveUpBtnImage.Disabled = GetPicBmp(EDisabled, ElementLIUp)

                tasklist.ListItemsMoveDownBtnImage = New TaskView.BtnBmp
                tasklist.ListItemsMoveDownBtnImage.Normal = GetPicBmp(ENormal, ElementLIDown)
                tasklist.ListItemsMoveDownBtnImage.MouseOn = GetPicBmp(EMouseHover, ElementLIDown)
                tasklist.ListItemsMoveDownBtnImage.MouseDown = GetPicBmp(EMouseDown, ElementLIDown)
                tasklist.ListItemsMoveDownBtnImage.Disabled = GetPicBmp(EDisabled, ElementLIDown)

                tasklist.ListItemsStopBtnImage = New TaskView.BtnBmp
                tasklist.ListItemsStopBtnImage.Normal = GetPicBmp(ENormal, ElementLIStop)
                tasklist.ListItemsStopBtnImage.MouseOn = GetPicBmp(EMouseHover, ElementLIStop)
                tasklist.ListItemsStopBtnImage.MouseDown = GetPicBmp(EMouseDown, ElementLIStop)
                tasklist.ListItemsStopBtnImage.Disabled = GetPicBmp(EDisabled, ElementLIStop)

                tasklist.ListItemsStopBtnImageB = New TaskView.BtnBmp
                tasklist.ListItemsStopBtnImageB.Normal = GetPicBmp(ENormal, ElementLIStopB)
                tasklist.ListItemsStopBtnImageB.MouseOn = GetPicBmp(EMouseHover, ElementLIStopB)
                tasklist.ListItemsStopBtnImageB.MouseDown = GetPicBmp(EMouseDown, ElementLIStopB)
                tasklist.ListItemsStopBtnImageB.Disabled = GetPicBmp(EDisabled, ElementLIStopB)


                tasklist.ListItemsMediaDataBtnImage = New TaskView.BtnBmp
                tasklist.ListItemsMediaDataBtnImage.Normal = GetPicBmp(ENormal, ElementLIMediaDataBtn)
                tasklist.ListItemsMediaDataBtnImage.MouseOn = GetPicBmp(EMouseHover, ElementLIMediaDataBtn)
                tasklist.ListItemsMediaDataBtnImage.MouseDown = GetPicBmp(EMouseDown, ElementLIMediaDataBtn)
                tasklist.ListItemsMediaDataBtnImage.Disabled = GetPicBmp(EDisabled, ElementLIMediaDataBtn)

                tasklist.isShowMetaBtn = ElementIsShowMetaBtn 'Show Media Meta 
            ElseIf TypeOf control Is TrimListView Then
                ' BackColor is applied again here in addition to the general step above. The -1
                ' column values reach the list unchanged when they are not configured.
                Dim list As TrimListView = TryCast(control, TrimListView)
                If Not String.IsNullOrEmpty(BackColor) Then
                    list.BackColor = Drawing.ColorTranslator.FromHtml(BackColor)
                End If
                If Not String.IsNullOrEmpty(SelectedItemBackColor) Then
                    list.SelectedItemColor = Drawing.ColorTranslator.FromHtml(SelectedItemBackColor)
                End If
                list.ElementTITtileL = ElementTITtileL
                list.ElementTIStartL = ElementTIStartL
                list.ElementTIEndL = ElementTIEndL
                list.ElementTILengthL = ElementTILengthL
            ElseIf TypeOf control Is WELVALIXImageList Then
                Dim asalist As WELVALIXImageList = TryCast(control, WELVALIXImageList)
                ' Adds every rectangle collected so far, including those gathered from earlier
                ' nodes.
                For Each rel As RElement In lstIMG
                    asalist.ImageList.Add(GetPicBmpT(rel))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always replaces the control's font with a new Font built from the current ElementFont, so
    ''' controls whose node omits font entries get the default font.
    ''' </summary>
    Private Sub SetConFontPro(ByVal control As Control)
        control.ForeColor = ElementFont.EFontColor
        control.Font = New Font(ElementFont.EFontName, ElementFont.EFontSize, ElementFont.EFontStyle)
        If TypeOf control Is ImageButton Then
            Dim btn As ImageButton
            btn = control
            btn.ShowCaption = ElementShowCaption
        ElseIf TypeOf control Is TextBox Then
            Dim tbox As TextBox
            tbox = control
            tbox.BackColor = ElementFont.EFrameColor
        End If
    End Sub
    ''' <summary>
    ''' Reads each child node's Name attribute and stores its text in the matching field; unmatched
    ''' names are ignored. Every child must carry a Name attribute. Values are parsed with Convert,
    ''' so malformed text throws FormatException.
    ''' </summary>
    Private Sub GetElementInfo(ByVal SelNodeX As XmlNode)
        Dim CNode As XmlNode
        InitElFont()
        ClearData()
        ' Reset for every element, unlike Enabled and Visible, which keep the previous element's
        ' value when omitted.
        ElementShowCaption = False
        For Each CNode In SelNodeX.ChildNodes
            Dim eo As String = CNode.Attributes("Name").Value
            If eo = "Enabled" Then
                ElementEnable = Convert.ToBoolean(CNode.InnerText)
            ElseIf eo = "ShowCaption" Then
                ElementShowCaption = Convert.ToBoolean(CNode.InnerText)
            ElseIf eo = "Visible" Then
                ElementVisable = Convert.ToBoolean(CNode.InnerText)
            ElseIf eo = "PicName" Then
                ElementPicType = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicGetTag" Then
                PicGetTag = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "Left" Then
                ElementPos.left = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "Top" Then
                ElementPos.Top = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "Width" Then
                ElementPos.Width = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "Height" Then
                ElementPos.Height = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicPosLeft" Then
                EImage.left = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicPosTop" Then
                EImage.Top = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicPosWidth" Then
                EImage.Width = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicPosHeight" Then
                EImage.Height = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarLeftL" Then
                EImageL.left = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarTopL" Then
                EImageL.Top = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarWidthL" Then
                EImageL.Width = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarHeightL" Then
                EImageL.Height = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarPosLeft" Then
                EImageR.left = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarPosTop" Then
                EImageR.Top = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarPosWidth" Then
                EImageR.Width = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "PicBarPosHeight" Then
                EImageR.Height = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "MoveText" Then
                ElementMoveText = Convert.ToBoolean(CNode.InnerText)
            ElseIf eo = "FontSize" Then
                ' Parsed as an integer, so the text must be a whole number such as "9". Only the
                ' default from InitElFont has a fraction.
                ElementFont.EFontSize = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "FontName" Then
                ElementFont.EFontName = CNode.InnerText
            ElseIf eo = "FontStyleBold" Then
                ' The Bold and Italic nodes only add flags. Because InitElFont resets the style to
                ' Regular, "False" has the same effect as leaving the node out.
                Dim iFStyle As Boolean = Convert.ToBoolean(CNode.InnerText)
                If iFStyle Then
                    ElementFont.EFontStyle = ElementFont.EFontStyle Or FontStyle.Bold
                End If
            ElseIf eo = "FontStyleItalic" Then
                Dim iFStyle As Boolean = Convert.ToBoolean(CNode.InnerText)
                If iFStyle Then
                    ElementFont.EFontStyle = ElementFont.EFontStyle Or FontStyle.Italic
                End If
            ElseIf eo = "FontColor" Then
                ' ColorTranslator.FromHtml accepts "#RRGGBB" or a known colour name.
                ElementFont.EFontColor = Drawing.ColorTranslator.FromHtml(CNode.InnerText)
            ElseIf eo = "FrameColor" Then
                ElementFont.EFrameColor = Drawing.ColorTranslator.FromHtml(CNode.InnerText)
            ElseIf eo = "BackGroundColor" Then
                ElementStyle.BackGroundColor = Drawing.ColorTranslator.FromHtml(CNode.InnerText)
            ElseIf eo = "SelectColor" Then
                ElementStyle.SelectColor = Drawing.ColorTranslator.FromHtml(CNode.InnerText)
            ElseIf eo = "GridLineColor" Then
                ElementStyle.GridLineColor = Drawing.ColorTranslator.FromHtml(CNode.InnerText)
            ElseIf eo = "StyleId" Then
                ElementStyle.StyleId = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "ImageList" Then
                ' The format is "left,top,width,height;left,top,width,height". An empty entry,
                ' such as one after a trailing semicolon, fails at Convert.ToInt32.
                Dim sRec() As String = CNode.InnerText.Split(";")
                Dim str As String
                For Each str In sRec
                    Dim sRec1() As String = str.Split(",")
                    Dim rel As RElement
                    rel.left = Convert.ToInt32(sRec1(0))
                    rel.Top = Convert.ToInt32(sRec1(1))
                    rel.Width = Convert.ToInt32(sRec1(2))
                    rel.Height = Convert.ToInt32(sRec1(3))
                    lstIMG.Add(rel)
                Next
            ElseIf eo = "ElementIPImgL" Then
                ' The four comma-separated values are left, top, width and height; fewer than four
                ' throws IndexOutOfRangeException.
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPImgL.left = Convert.ToInt32(sRec(0))
                ElementIPImgL.Top = Convert.ToInt32(sRec(1))
                ElementIPImgL.Width = Convert.ToInt32(sRec(2))
                ElementIPImgL.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPImgR" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPImgR.left = Convert.ToInt32(sRec(0))
                ElementIPImgR.Top = Convert.ToInt32(sRec(1))
                ElementIPImgR.Width = Convert.ToInt32(sRec(2))
                ElementIPImgR.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPImgRoll" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPImgRoll.left = Convert.ToInt32(sRec(0))
                ElementIPImgRoll.Top = Convert.ToInt32(sRec(1))
                ElementIPImgRoll.Width = Convert.ToInt32(sRec(2))
                ElementIPImgRoll.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPImgPan" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPImgPan.left = Convert.ToInt32(sRec(0))
                ElementIPImgPan.Top = Convert.ToInt32(sRec(1))
                ElementIPImgPan.Width = Convert.ToInt32(sRec(2))
                ElementIPImgPan.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPImgSelected" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPImgSelected.left = Convert.ToInt32(sRec(0))
                ElementIPImgSelected.Top = Convert.ToInt32(sRec(1))
                ElementIPImgSelected.Width = Convert.ToInt32(sRec(2))
                ElementIPImgSelected.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPL" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPL.left = Convert.ToInt32(sRec(0))
                ElementIPL.Top = Convert.ToInt32(sRec(1))
                ElementIPL.Width = Convert.ToInt32(sRec(2))
                ElementIPL.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPR" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPR.left = Convert.ToInt32(sRec(0))
                ElementIPR.Top = Convert.ToInt32(sRec(1))
                ElementIPR.Width = Convert.ToInt32(sRec(2))
                ElementIPR.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPRoll" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPRoll.left = Convert.ToInt32(sRec(0))
                ElementIPRoll.Top = Convert.ToInt32(sRec(1))
                ElementIPRoll.Width = Convert.ToInt32(sRec(2))
                ElementIPRoll.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementIPPan" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementIPPan.left = Convert.ToInt32(sRec(0))
                ElementIPPan.Top = Convert.ToInt32(sRec(1))
                ElementIPPan.Width = Convert.ToInt32(sRec(2))
                ElementIPPan.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementImgSize" Then
                ' Only two values here: width, then height.
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementImgSize.Width = Convert.ToInt32(sRec(0))
                ElementImgSize.Height = Convert.ToInt32(sRec(1))
            ElseIf eo = "ElementSpacing" Then
                ElementSpacing = Convert.ToInt32(CNode.InnerText)
                'TaskView
            ElseIf eo = "ElementLIStateFailed" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIStateFailed.left = Convert.ToInt32(sRec(0))
                ElementLIStateFailed.Top = Convert.ToInt32(sRec(1))
                ElementLIStateFailed.Width = Convert.ToInt32(sRec(2))
                ElementLIStateFailed.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIStateSuccess" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIStateSuccess.left = Convert.ToInt32(sRec(0))
                ElementLIStateSuccess.Top = Convert.ToInt32(sRec(1))
                ElementLIStateSuccess.Width = Convert.ToInt32(sRec(2))
                ElementLIStateSuccess.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIThumbnailVideo" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIThumbnailVideo.left = Convert.ToInt32(sRec(0))
                ElementLIThumbnailVideo.Top = Convert.ToInt32(sRec(1))
                ElementLIThumbnailVideo.Width = Convert.ToInt32(sRec(2))
                ElementLIThumbnailVideo.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIThumbnailAudio" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIThumbnailAudio.left = Convert.ToInt32(sRec(0))
                ElementLIThumbnailAudio.Top = Convert.ToInt32(sRec(1))
                ElementLIThumbnailAudio.Width = Convert.ToInt32(sRec(2))
                ElementLIThumbnailAudio.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLITypeMO" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLITypeMO.left = Convert.ToInt32(sRec(0))
                ElementLITypeMO.Top = Convert.ToInt32(sRec(1))
                ElementLITypeMO.Width = Convert.ToInt32(sRec(2))
                ElementLITypeMO.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLITypeMD" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLITypeMD.left = Convert.ToInt32(sRec(0))
                ElementLITypeMD.Top = Convert.ToInt32(sRec(1))
                ElementLITypeMD.Width = Convert.ToInt32(sRec(2))
                ElementLITypeMD.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIAudioStreamPic" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIAudioStreamPic.left = Convert.ToInt32(sRec(0))
                ElementLIAudioStreamPic.Top = Convert.ToInt32(sRec(1))
                ElementLIAudioStreamPic.Width = Convert.ToInt32(sRec(2))
                ElementLIAudioStreamPic.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIOutName" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIOutName.left = Convert.ToInt32(sRec(0))
                ElementLIOutName.Top = Convert.ToInt32(sRec(1))
                ElementLIOutName.Width = Convert.ToInt32(sRec(2))
                ElementLIOutName.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIFileTime" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIFileTime.left = Convert.ToInt32(sRec(0))
                ElementLIFileTime.Top = Convert.ToInt32(sRec(1))
                ElementLIFileTime.Width = Convert.ToInt32(sRec(2))
                ElementLIFileTime.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIViewSize" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIViewSize.left = Convert.ToInt32(sRec(0))
                ElementLIViewSize.Top = Convert.ToInt32(sRec(1))
                ElementLIViewSize.Width = Convert.ToInt32(sRec(2))
                ElementLIViewSize.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIAudioInfo" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIAudioInfo.left = Convert.ToInt32(sRec(0))
                ElementLIAudioInfo.Top = Convert.ToInt32(sRec(1))
                ElementLIAudioInfo.Width = Convert.ToInt32(sRec(2))
                ElementLIAudioInfo.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLISubTitle" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLISubTitle.left = Convert.ToInt32(sRec(0))
                ElementLISubTitle.Top = Convert.ToInt32(sRec(1))
                ElementLISubTitle.Width = Convert.ToInt32(sRec(2))
                ElementLISubTitle.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIOperation" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIOperation.left = Convert.ToInt32(sRec(0))
                ElementLIOperation.Top = Convert.ToInt32(sRec(1))
                ElementLIOperation.Width = Convert.ToInt32(sRec(2))
                ElementLIOperation.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIBack" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIBack.left = Convert.ToInt32(sRec(0))
                ElementLIBack.Top = Convert.ToInt32(sRec(1))
                ElementLIBack.Width = Convert.ToInt32(sRec(2))
                ElementLIBack.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIProBack" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIProBack.left = Convert.ToInt32(sRec(0))
                ElementLIProBack.Top = Convert.ToInt32(sRec(1))
                ElementLIProBack.Width = Convert.ToInt32(sRec(2))
                ElementLIProBack.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIProFore" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIProFore.left = Convert.ToInt32(sRec(0))
                ElementLIProFore.Top = Convert.ToInt32(sRec(1))
                ElementLIProFore.Width = Convert.ToInt32(sRec(2))
                ElementLIProFore.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "BackgroundImage" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                BackgroundImage.left = Convert.ToInt32(sRec(0))
                BackgroundImage.Top = Convert.ToInt32(sRec(1))
                BackgroundImage.Width = Convert.ToInt32(sRec(2))
                BackgroundImage.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLineSpacing" Then
                ElementLineSpacing = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "ElementColumnSpancing" Then
                ElementColumnSpancing = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "ElementLIUp" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIUp.left = Convert.ToInt32(sRec(0))
                ElementLIUp.Top = Convert.ToInt32(sRec(1))
                ElementLIUp.Width = Convert.ToInt32(sRec(2))
                ElementLIUp.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIDown" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIDown.left = Convert.ToInt32(sRec(0))
                ElementLIDown.Top = Convert.ToInt32(sRec(1))
                ElementLIDown.Width = Convert.ToInt32(sRec(2))
                ElementLIDown.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIDelete" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIDelete.left = Convert.ToInt32(sRec(0))
                ElementLIDelete.Top = Convert.ToInt32(sRec(1))
                ElementLIDelete.Width = Convert.ToInt32(sRec(2))
                ElementLIDelete.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIAudioStream" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIAudioStreamBtn.left = Convert.ToInt32(sRec(0))
                ElementLIAudioStreamBtn.Top = Convert.ToInt32(sRec(1))
                ElementLIAudioStreamBtn.Width = Convert.ToInt32(sRec(2))
                ElementLIAudioStreamBtn.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIStop" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIStop.left = Convert.ToInt32(sRec(0))
                ElementLIStop.Top = Convert.ToInt32(sRec(1))
                ElementLIStop.Width = Convert.ToInt32(sRec(2))
                ElementLIStop.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIStopB" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIStopB.left = Convert.ToInt32(sRec(0))
                ElementLIStopB.Top = Convert.ToInt32(sRec(1))
                ElementLIStopB.Width = Convert.ToInt32(sRec(2))
                ElementLIStopB.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "ElementLIMediaDataBtn" Then
                Dim sRec() As String = CNode.InnerText.Split(",")
                ElementLIMediaDataBtn.left = Convert.ToInt32(sRec(0))
                ElementLIMediaDataBtn.Top = Convert.ToInt32(sRec(1))
                ElementLIMediaDataBtn.Width = Convert.ToInt32(sRec(2))
                ElementLIMediaDataBtn.Height = Convert.ToInt32(sRec(3))
            ElseIf eo = "IsShowMetaBtn" Then
                ' Boolean.Parse accepts "True" or "False" in any letter case.
                ElementIsShowMetaBtn = Boolean.Parse(CNode.InnerText)
            ElseIf eo = "BackColor" Then
                ' Kept as text and converted in SetConSkinPro, so an empty value (ClearData's
                ' reset) means the control's BackColor is left alone.
                BackColor = CNode.InnerText
            ElseIf eo = "SelectedItemBackColor" Then
                SelectedItemBackColor = CNode.InnerText
            ElseIf eo = "ElementTITtileL" Then
                ElementTITtileL = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "ElementTIStartL" Then
                ElementTIStartL = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "ElementTIEndL" Then
                ElementTIEndL = Convert.ToInt32(CNode.InnerText)
            ElseIf eo = "ElementTILengthL" Then
                ElementTILengthL = Convert.ToInt32(CNode.InnerText)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Default font applied before each element is parsed: 8.26-point regular black text with a
    ''' white frame colour.
    ''' </summary>
    Private Sub InitElFont()
        ElementFont.EFontSize = 8.26
        ElementFont.EFontName = "Microsoft Sans Serif"
        ElementFont.EFontColor = Color.Black
        ElementFont.EFontStyle = FontStyle.Regular
        ElementFont.EFrameColor = Color.White
    End Sub
    ''' <summary>
    ''' With the default p = False, only BackColor and ElementMoveText are reset. The full reset of
    ''' position, images, style and flags runs only when True is passed, which GetElementInfo does
    ''' not do.
    ''' </summary>
    Private Sub ClearData(Optional ByVal p As Boolean = False)
        Dim i As Integer
        If p Then
            For i = 0 To 2
                Me.PicPathStr(i) = Chr(0)
            Next
            ElementPos.left = 0
            ElementPos.Top = 0
            ElementPos.Width = 0
            ElementPos.Height = 0
            EImage.left = 0
            EImage.Top = 0
            EImage.Width = 0
            EImage.Height = 0
            EImageR.left = 0
            EImageR.Top = 0
            EImageR.Width = 0
            EImageR.Height = 0
            ElementStyle.BackGroundColor = Color.Black
            ElementStyle.SelectColor = Color.Black
            ElementStyle.GridLineColor = Color.Black
            ElementStyle.StyleId = 0
            ElementVisable = False
            ElementEnable = False
            ElementPicType = 0
            PicGetTag = 0
        End If
        BackColor = ""
        ElementMoveText = False
    End Sub
    ''' <summary>
    ''' The parameter named ENormal holds the state index, 0 to 3. When PicGetTag is non-zero,
    ''' states are stacked vertically: a region of height 120 gives cells of 30, so state 2 cuts
    ''' (left, top+60, width, 30). Otherwise they run horizontally: a width of 120 and state 3 cut
    ''' (left+90, top, 30, height). When the dimension is not divisible by 4, the current element's
    ''' ElementPos size is used as the cell size.
    ''' </summary>
    Private Function GetPicBmp(ByVal ENormal As Integer, ByVal Eimage As RElement) As Bitmap
        Dim EimageTemp As Bitmap = PicArray(ElementPicType - 1)
        Dim res As Bitmap
        Dim daltaH As Integer = 0
        If Convert.ToBoolean(PicGetTag) Then
            If Eimage.Height Mod 4 = 0 Then
                daltaH = Eimage.Height \ 4
            Else
                daltaH = ElementPos.Height
            End If
            KiCut(res, EimageTemp, Eimage.left, Eimage.Top + ENormal * daltaH, Eimage.Width, daltaH)
            Return res
        Else
            If Eimage.Width Mod 4 = 0 Then
                daltaH = Eimage.Width \ 4
            Else
                daltaH = ElementPos.Width
            End If
            Dim tem As Bitmap
            KiCut(tem, EimageTemp, Eimage.left + ENormal * daltaH, Eimage.Top, daltaH, Eimage.Height)
            Return tem
        End If
    End Function
    ''' <summary>
    ''' Cuts the whole region as one image. A non-positive size returns Nothing before PicArray is
    ''' touched, so regions that are not configured need no valid PicName.
    ''' </summary>
    Private Function GetPicBmpT(ByVal EImage As RElement) As Image
        If EImage.Width <= 0 OrElse EImage.Height <= 0 Then Return Nothing
        Dim EimageTemp As Bitmap = PicArray(ElementPicType - 1)
        Dim res As Bitmap
        KiCut(res, EimageTemp, EImage.left, EImage.Top, EImage.Width, EImage.Height)
        Return res
    End Function
    ''' <summary>
    ''' Disposes the sheet bitmaps. The images cut from them are separate bitmaps and stay usable on
    ''' the controls.
    ''' </summary>
    Private Sub ClearBmp()
        Dim b As Bitmap
        For Each b In PicArray
            If Not b Is Nothing Then
                b.Dispose()
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns the first FileS node whose Name equals the control name, using exact, case-sensitive
    ''' string equality. With duplicates the first wins, and Nothing is returned when none matches.
    ''' </summary>
    Private Function GetSelXmlN(ByVal p As String) As XmlNode
        Dim xResult As XmlNode
        Dim eo As XmlNode
        For Each eo In NodeList
            If (eo.Attributes("Name").Value = p) Then
                xResult = eo
                Return xResult
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads &lt;startup&gt;\skins\&lt;skin&gt;\&lt;FormName&gt;.xml, for example
    ''' skins\Blue\FrmMain.xml for skin "Blue" and form "FrmMain". It fills PicPathStr, NodeList and
    ''' PicArray. Any exception here is logged and gives False.
    ''' </summary>
    Private Function LoadXmlPro() As Boolean
        Dim TarNodeList As XmlNodeList
        Dim TarXmlEle As XmlElement
        Dim TarXmlDoc As XmlDocument
        Dim TarXNode As XmlNode
        Dim iValue As Integer
        Try
            Dim SkinPathStr As String = XmlPath & Me.skinName & "\"
            Dim strFileName As String = SkinPathStr & targetForm.Name & ".xml"
            If Not File.Exists(strFileName) Then
                LogManager.WriteLineError("File not found, file name is " & strFileName & ".")
                Return False
            End If
            TarXmlDoc = New XmlDocument
            TarXmlDoc.Load(strFileName)
            ' PicPath must have at least three children; otherwise Item returns Nothing and the
            ' resulting exception is caught below.
            TarNodeList = TarXmlDoc.SelectSingleNode("/Skin/Item/PicPath").ChildNodes
            Dim i As Integer
            For i = 0 To 2 'Png Path
                TarXmlEle = TarNodeList.Item(i)
                iValue = Convert.ToInt32(TarXmlEle.GetAttribute("Id"))
                ' An entry is stored at its position i whatever its Id, as long as the Id is 1 to
                ' 3. An Id outside that range leaves the slot unchanged.
                If iValue < 4 AndAlso iValue > 0 Then
                    PicPathStr(i) = SkinPathStr & TarXmlEle.GetAttribute("path")
                    ' In VB, a langName of Nothing compares equal to "", so the replacement
                    ' happens only for a non-empty language name.
                    If iValue = 2 AndAlso langName <> "" Then
                        PicPathStr(i) = SkinPathStr & LangNameTital & "." & TarXmlEle.GetAttribute("Type")
                    End If
                End If
            Next
            TarXNode = TarXmlDoc.SelectSingleNode("/Skin/Item/FileS")
            NodeList = TarXNode.ChildNodes
            For i = 0 To 2 'init Bmp 
                ' Slot 0 is always reloaded, and slots 1 and 2 only while still Nothing. A missing
                ' file is skipped, which leaves its slot Nothing, and KiCut then yields Nothing
                ' for any cut from it.
                If Not (i = 1 OrElse i = 2) OrElse PicArray(i) Is Nothing Then
                    If Not File.Exists(PicPathStr(i)) Then
                        Continue For
                    End If
                    PicArray(i) = New Bitmap(PicPathStr(i))
                End If
            Next
            Return True
        Catch e As Exception
            LogManager.WriteLineError("Failed to load xml, error:" & e.Message & ".")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies a region of b into a new bitmap with the same pixel format and returns it through
    ''' Temp. When b is Nothing, Temp is Nothing.
    ''' </summary>
    Shared Sub KiCut(ByRef Temp As Bitmap, ByVal b As Bitmap, ByVal StartX As Integer, ByVal StartY As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer)
        If b Is Nothing Then
            Temp = Nothing
            Return
        End If
        Dim w As Integer = b.Width
        Dim h As Integer = b.Height
        ' When the start lies outside the sheet, the clamping below makes the size zero or
        ' negative. The Bitmap constructor then throws, and the Catch leaves Temp as Nothing.
        If Not (StartX < w AndAlso StartY < h) Then Temp = Nothing
        ' Clamps the region to the sheet's edges: a 100-pixel-wide sheet with StartX 80 and iWidth
        ' 40 gives iWidth 20.
        If iWidth + StartX > w Then iWidth = w - StartX
        If iHeight + StartY > h Then iHeight = h - StartY
        Try
            Temp = New Bitmap(iWidth, iHeight, b.PixelFormat)
            ' Graphics.FromImage throws for indexed pixel formats, so sheets in such formats also
            ' end in the Catch with Temp as Nothing.
            Dim g As Graphics = Graphics.FromImage(Temp)
            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.DrawImage(b, New Rectangle(0, 0, iWidth, iHeight), New Rectangle(StartX, StartY, iWidth, iHeight), GraphicsUnit.Pixel)
            g.Dispose()
        Catch
            Temp = Nothing
        End Try
    End Sub
End Class
