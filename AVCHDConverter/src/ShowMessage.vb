' Builds and runs a modal message dialog: MsgBox.Show creates a ShowMessage, sets its title, text,
' button set and picture through write-only properties, shows it and returns isYES once a button,
' Btn_Exit or Escape closes it. The property setters only switch visibility and fixed positions of
' controls that SetControlParent has moved onto pic_main and three panels. Button handlers record
' the answer in isYES and MsgResult before closing. The form can be dragged from the title label
' or from the panels, and WndProc answers hit tests itself, giving border codes only while
' _IsResize is True.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.Control
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.CompilerServices
Imports Utility
Imports CommonLibrary
Imports System.Linq
Imports System.Xml.Serialization
Imports WELVALIX.SkinsManager

Public Class ShowMessage
    ''' <summary>消息类型</summary>
    Public Enum MsgBtn
        ''' <summary>Yes is|Or Not is|Or Cancel</summary>
        YesNoCancel = 0
        ''' <summary>Yes is|Or Not</summary>
        YesNo = 1
        ''' <summary>Confirm</summary>
        Confirm = 2
        ''' <summary>OK</summary>
        OK = 3
        ''' <summary>Continue</summary>
        [Continue] = 4
    End Enum
    ''' <summary>消息图片类型</summary>
    Public Enum MsgPicBox
        ''' <summary>警告</summary>
        Warning = 0
        ''' <summary>信息</summary>
        Information = 1
        ''' <summary>问题</summary>
        Question = 2
        ''' <summary>错误</summary>
        [Error] = 3
        ''' <summary>错误</summary>
        Open = 4
    End Enum

    ''' <summary>
    ''' Read only by WM_NCHITTEST; while it is False every point of the form gets result 2, the same
    ''' as the inner area, so none of the border codes are returned.
    ''' </summary>
    Private _IsResize As Boolean
    ' Left Mouse button is pressed or not
    Dim isMouseDown As Boolean
    ''' <summary>
    ''' Value returned by MsgBox.Show: Yes, Confirm, Continue and OK set it True, No and Cancel set
    ''' it False, and closing with Btn_Exit or Escape leaves its initial False.
    ''' </summary>
    Public isYES As Boolean

#Region "Public Member Functions"
    ''' <summary>
    ''' Grab point inside Lab_Title, in label coordinates, recorded on left button down and used by
    ''' LabTitle_MouseMove as the origin of each move delta.
    ''' </summary>
    Private startX As Integer
    Private StartY As Integer

    ''' <summary>
    ''' Form position minus cursor screen position at the moment a panel is pressed; adding it to
    ''' the current cursor keeps the grab point under the cursor.
    ''' </summary>
    Dim mouseOffset As Point

    ''' <summary>
    ''' Yes, No, Cancel and Continue write their own name here; Confirm, OK, Btn_Exit and Escape
    ''' leave the previous value, so a new dialog closed that way reports "Cancel".
    ''' </summary>
    Public MsgResult As String = "Cancel"
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because skinning, re-parenting and the AddHandler calls
    ''' below all use the controls it creates.
    ''' </summary>
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        '使用ASA.SkinsManager.SkinOption.ApplySkin获取到换肤信息拔
        SkinOption.ApplySkin(Me)
        'Set Parent
        SetControlParent()
        ' MouseDown for the three panels is wired here, while their MouseMove and MouseUp use
        ' Handles clauses; the panel drag needs all three to start, follow and stop.
        AddHandler Pan_Buttom.MouseDown, AddressOf Panel_Top_MouseDown
        AddHandler Pan_Mid.MouseDown, AddressOf Panel_Top_MouseDown
        AddHandler Pan_Top.MouseDown, AddressOf Panel_Top_MouseDown
    End Sub

    ''' <summary>
    ''' Set Control Parent
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlParent()
        ''Panel
        Pan_Top.Parent = pic_main
        ' Re-parenting puts the panels inside pic_main and the labels, buttons and pictures inside
        ' the panels, so each control's Location is measured from its new parent and it is drawn
        ' within that parent.
        Pan_Buttom.Parent = pic_main
        Pan_Mid.Parent = pic_main
        'Top
        Lab_Title.Parent = Pan_Top
        Btn_Exit.Parent = Pan_Top
        'Buttom
        Btn_Cancel.Parent = Pan_Buttom
        Btn_Yes.Parent = Pan_Buttom
        Btn_No.Parent = Pan_Buttom
        Btn_Confirm.Parent = Pan_Buttom
        Btn_Continue.Parent = Pan_Buttom
        'Mid
        Pic_Info.Parent = Pan_Mid
        Pic_Error.Parent = Pan_Mid
        Pic_Question.Parent = Pan_Mid
        Pic_Error.Parent = Pan_Mid
        Lab_Message.Parent = Pan_Mid
        Txt_FilePath.Parent = Pan_Mid
        Btn_Open.Parent = Pan_Mid
    End Sub


#Region "Message Can Show in MsgBox"
    ''' <summary>设置消息图片输出文字</summary>
    Public WriteOnly Property MessageBody() As String
        Set(ByVal msgText As String)
            ' The label takes the size of its text wrapped within the dialog (as far from the right
            ' edge as from the left) and lies above the pictures, so no part of the text is cut off.
            Me.Lab_Message.AutoSize = False
            ' Example: a dialog 400 wide with the label at Left 60 wraps the text at 280 pixels;
            ' with a proposed height of 0 the height comes from the measured, wrapped text, so a
            ' long message makes a taller label.
            Me.Lab_Message.Size = TextRenderer.MeasureText(msgText, Me.Lab_Message.Font, New Size(Me.Width - 2 * Me.Lab_Message.Left, 0), TextFormatFlags.WordBreak)
            ' MessagePicBox.Open later sends the label back; MsgBox.Show sets the body first, so
            ' in that case the path box and Open button end up above the text.
            Me.Lab_Message.BringToFront()
            Me.Lab_Message.Text = msgText
        End Set
    End Property
    ''' <summary>显示消息按钮</summary>
    Public WriteOnly Property MessageButton() As MsgBtn
        Set(ByVal msgBtn As MsgBtn)
            ' Every case sets the visibility of all six buttons, so a later assignment fully
            ' replaces an earlier one. Visible buttons sit at y 15 on slots x 135, 220 and 305,
            ' filled from the right: three buttons use all slots, two use 220 and 305, one uses
            ' 305.
            Select Case msgBtn
                Case MsgBtn.YesNoCancel
                    Me.Btn_Yes.Visible = True
                    Me.Btn_No.Visible = True
                    Me.Btn_Confirm.Visible = False
                    Me.Btn_Continue.Visible = False
                    Me.Btn_Cancel.Visible = True
                    Me.Btn_Yes.Location = New Point(135, 15)
                    Me.Btn_No.Location = New Point(220, 15)
                    Me.Btn_Cancel.Location = New Point(305, 15)
                    Me.Btn_OK.Visible = False
                Case MsgBtn.YesNo
                    Me.Btn_Yes.Visible = True
                    Me.Btn_No.Visible = True
                    Me.Btn_Confirm.Visible = False
                    Me.Btn_Continue.Visible = False
                    Me.Btn_Cancel.Visible = False
                    Me.Btn_Yes.Location = New Point(220, 15)
                    Me.Btn_No.Location = New Point(305, 15)
                    Me.Btn_OK.Visible = False
                    Me.Btn_Cancel.Visible = False
                Case MsgBtn.Confirm
                    Me.Btn_Yes.Visible = False
                    Me.Btn_No.Visible = False
                    Me.Btn_Confirm.Visible = True
                    Me.Btn_Continue.Visible = False
                    Me.Btn_Cancel.Visible = False
                    Me.Btn_Confirm.Location = New Point(305, 15)
                    Me.Btn_OK.Visible = False
                Case MsgBtn.OK
                    Me.Btn_Yes.Visible = False
                    Me.Btn_No.Visible = False
                    Me.Btn_Confirm.Visible = False
                    Me.Btn_Continue.Visible = False
                    Me.Btn_Cancel.Visible = False
                    Me.Btn_OK.Visible = True
                    Me.Btn_OK.Location = New Point(305, 15)
                Case MsgBtn.Continue
                    Me.Btn_Yes.Visible = False
                    Me.Btn_No.Visible = False
                    Me.Btn_Confirm.Visible = False
                    Me.Btn_Continue.Visible = True
                    Me.Btn_Cancel.Visible = True
                    Me.Btn_OK.Visible = False
                    Me.Btn_Continue.Location = New Point(220, 15)
                    Me.Btn_Cancel.Location = New Point(305, 15)
            End Select
        End Set
    End Property

    ''' <summary>设置消息图片</summary>
    Public WriteOnly Property MessagePicBox() As MsgPicBox
        Set(ByVal msgPicBox_Renamed As MsgPicBox)
            ' Each case sets the four pictures, the path box and the Open button, so only the
            ' chosen set stays visible. Open shows the error picture and also enables Txt_FilePath
            ' and shows Btn_Open, which Btn_Open_Click relies on.
            Select Case msgPicBox_Renamed
                Case MsgPicBox.Warning
                    Me.Pic_Warning.Visible = True
                    Me.Pic_Info.Visible = False
                    Me.Pic_Question.Visible = False
                    Me.Pic_Error.Visible = False
                    Me.Txt_FilePath.Visible = False
                    Me.Btn_Open.Visible = False
                Case MsgPicBox.Information
                    Me.Pic_Warning.Visible = False
                    Me.Pic_Info.Visible = True
                    Me.Pic_Question.Visible = False
                    Me.Pic_Error.Visible = False
                    Me.Txt_FilePath.Visible = False
                    Me.Btn_Open.Visible = False
                Case MsgPicBox.Question
                    Me.Pic_Warning.Visible = False
                    Me.Pic_Info.Visible = False
                    Me.Pic_Question.Visible = True
                    Me.Pic_Error.Visible = False
                    Me.Txt_FilePath.Visible = False
                    Me.Btn_Open.Visible = False
                Case MsgPicBox.Error
                    Me.Pic_Warning.Visible = False
                    Me.Pic_Info.Visible = False
                    Me.Pic_Question.Visible = False
                    Me.Pic_Error.Visible = True
                    Me.Txt_FilePath.Visible = False
                    Me.Btn_Open.Visible = False
                Case MsgPicBox.Open
                    Me.Pic_Warning.Visible = False
                    Me.Pic_Info.Visible = False
                    Me.Pic_Question.Visible = False
                    Me.Pic_Error.Visible = True
                    Me.Txt_FilePath.Visible = True
                    Me.Txt_FilePath.Enabled = True
                    Me.Btn_Open.Visible = True
                    ' Sending the label back keeps the path box and Open button drawn over any
                    ' part of the message that overlaps them.
                    Lab_Message.SendToBack()
            End Select
        End Set
    End Property

    ''' <summary>消息标题</summary>
    Public WriteOnly Property MessageTitle() As String
        Set(ByVal value As String)
            Me.Lab_Title.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Shared by all ShowMessage instances, so a value set once is seen by every later dialog and
    ''' outlives the dialog that set it.
    ''' </summary>
    Private Shared _isChecked As Boolean
    Public Shared Property IsChecked() As Boolean
        Get
            Return _isChecked
        End Get
        Set(ByVal value As Boolean)
            _isChecked = value
        End Set
    End Property


    ''' <summary>
    ''' Filled by MsgBox.Show from its isShowCheckBox argument before the dialog is shown.
    ''' </summary>
    Private _showCheckBox As Boolean
    ''' <summary>
    ''' 是否显示CheckBox
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowCheckBox() As Boolean
        Get
            Return _showCheckBox
        End Get
        Set(ByVal value As Boolean)
            _showCheckBox = value
        End Set
    End Property

#End Region

    Private Sub Btn_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Yes.Click
        Me.isYES = True
        MsgResult = "Yes"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs once per start: it restores full opacity and stops the timer, which WndProc starts for
    ''' message 5 with wParam 0.
    ''' </summary>
    Private Sub timerOpacity_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerOpacity.Tick
        Me.Opacity = 1
        Me.timerOpacity.Stop()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.isYES = False
        MsgResult = "Cancel"
        Me.Close()
    End Sub

    Private Sub Btn_Confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Confirm.Click
        Me.isYES = True
        Me.Close()
    End Sub

    Private Sub Btn_Continue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Continue.Click
        Me.isYES = True
        MsgResult = "Continue"
        Me.Close()
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

    Private Sub Error_PicBox_VisibleChanged(ByVal o As Object, ByVal e As EventArgs)
        Dim p As PictureBox = CType(o, PictureBox)
        Dim result As Boolean = p.Visible
    End Sub

    Private Sub Btn_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_No.Click
        Me.isYES = False
        MsgResult = "No"
        Me.Close()
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Me.isYES = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Paints BackColor only on the client area outside the three panels by cutting their
    ''' rectangles out of a region; the base background painting is not called, so the panel areas
    ''' are left to the panels.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs )
        Using region As New Region((MyBase.ClientRectangle))
        region.Exclude(New System.Drawing.Rectangle(Me.Pan_Mid.Location, Me.Pan_Mid.ClientRectangle.Size))
        region.Exclude(New System.Drawing.Rectangle(Me.Pan_Top.Location, Me.Pan_Top.ClientRectangle.Size))
        region.Exclude(New System.Drawing.Rectangle(Me.Pan_Buttom.Location, Me.Pan_Buttom.ClientRectangle.Size))
        Using brush As New SolidBrush(Me.BackColor)
            e.Graphics.FillRegion(brush, region)
        End Using
        End Using
    End Sub

    Private Sub Btn_Open_Click(sender As Object, e As EventArgs) Handles Btn_Open.Click
        ' Quotes are stripped from the path and the whole path wrapped in one pair, so a path with
        ' spaces reaches explorer.exe as a single argument; e.g. C:\My Videos\a.m2ts becomes
        ' "C:\My Videos\a.m2ts".
        System.Diagnostics.Process.Start("explorer.exe", """" & Txt_FilePath.Text.Replace("""", "") & """")
    End Sub


    Private Sub ShowMessage_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without touching isYES or MsgResult, the same as Btn_Exit.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#Region "Panel_Buttom Event"

    Private Sub LabTitle_Click(sender As Object, e As EventArgs) Handles Lab_Title.Click

    End Sub

    ''' <summary>
    ''' Lab Title MouseDown
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LabTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles Lab_Title.MouseDown
        ' The grab point is kept in label coordinates; since the label moves with the form, each
        ' later MouseMove is measured from the label's new position.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            startX = e.X
            StartY = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Lab Title MouseMove
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LabTitle_MouseMove(sender As Object, e As MouseEventArgs) Handles Lab_Title.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Example: grabbed at X 10, a move event at X 15 shifts Left by 5; after the form
            ' moves the cursor is again at X 10 in the label, so the delta returns to zero until
            ' the mouse moves further.
            Me.Left = Me.Left + (e.X - startX)
            Me.Top = Me.Top + (e.Y - StartY)
        End If
    End Sub

    Private Sub Panel_Top_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Example: form Left 100 and cursor X 150 give offset X -50; when the cursor reaches
            ' 180, Panel_Buttom_MouseMove sets Left to 130, keeping the same grab point.
            mouseOffset = New Point(Left - Control.MousePosition.X, Top - Control.MousePosition.Y)
            isMouseDown = True
        End If
    End Sub

    Private Sub Panel_Buttom_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Pan_Buttom.MouseMove, Pan_Mid.MouseMove, Pan_Top.MouseMove
        ' Shared by all three panels; isMouseDown, not the button state in e, decides whether to
        ' move, so the drag lasts until a left-button MouseUp clears it.
        If isMouseDown Then
            Dim mousePos As Point = Control.MousePosition
            mousePos.Offset(mouseOffset.X, mouseOffset.Y)
            Location = mousePos
        End If
    End Sub
    Private Sub Panel_Buttom_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pan_Buttom.MouseUp, Pan_Mid.MouseUp, Pan_Top.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' Only a left-button release ends the drag, matching the left-button check in
            ' Panel_Top_MouseDown.
            isMouseDown = False

        End If
    End Sub


#End Region

#Region "WndProc"
    ''' <summary>
    ''' Decides which part of the form the cursor is over. Corners are tested inside the left and
    ''' right branches before plain edges, so a point within 8 pixels of two edges gets the corner
    ''' code. Example on a 400 x 200 form: (5, 100) gives HTLEFT, (395, 195) gives HTBOTTOMRIGHT and
    ''' (200, 100) gives 2.
    ''' </summary>
    Private Sub WM_NCHITTEST(ByRef m As Message)
        ' Since .NET does not defined HTTOPLEFT ... HTBOTTOMRIGHT
        ' these constants are provided for readability
        Const HTTOPLEFT As Int32 = 13
        Const HTTOP As Int32 = 12
        Const HTTOPRIGHT As Int32 = 14
        Const HTRIGHT As Int32 = 11
        Const HTBOTTOMRIGHT As Int32 = 17
        Const HTBOTTOM As Int32 = 15
        Const HTBOTTOMLEFT As Int32 = 16
        Const HTLEFT As Int32 = 10
        ' Width in pixels of the band along each edge that counts as border for resizing.
        Const BORDERWIDTH As Int32 = 8

        ' These lines extract the 32-bit integer from m.LParam
        ' as two 16-bit integers, the X and Y coordinates of
        ' the mouse.
        Dim lParamInt As Int32 = CType(m.LParam, Int32)
        Dim lParamPoint As New Point(Win32.LOWORD(lParamInt), _
                                     Win32.HIWORD(lParamInt))

        ' Convert the screen coordinate to form-relative coordiante
        lParamPoint = Me.PointToClient(lParamPoint)

        ' Is the form resizable?
        If _IsResize = False Then
            ' Form is not resizable.
            ' Set the hit test captions to the default
            m.Result = CType(2, IntPtr)
        ElseIf lParamPoint.X <= BORDERWIDTH Then
            ' Left border
            If lParamPoint.Y <= BORDERWIDTH Then
                ' Top-left corner
                m.Result = CType(HTTOPLEFT, IntPtr)
            ElseIf lParamPoint.Y > Me.Height - BORDERWIDTH Then
                ' Bottom-left corner
                m.Result = CType(HTBOTTOMLEFT, IntPtr)
            Else
                ' Left border
                m.Result = CType(HTLEFT, IntPtr)
            End If
        ElseIf lParamPoint.X >= Me.Width - BORDERWIDTH Then
            ' Right border
            If lParamPoint.Y <= BORDERWIDTH Then
                ' Top-right corner
                m.Result = CType(HTTOPRIGHT, IntPtr)
            ElseIf lParamPoint.Y >= Me.Height - BORDERWIDTH Then
                ' Bottom-right corner
                m.Result = CType(HTBOTTOMRIGHT, IntPtr)
            Else
                ' Right border
                m.Result = CType(HTRIGHT, IntPtr)
            End If
        ElseIf lParamPoint.Y <= BORDERWIDTH Then
            'Top border
            m.Result = CType(HTTOP, IntPtr)
        ElseIf lParamPoint.Y >= Me.Height - BORDERWIDTH Then
            'Bottom border
            m.Result = CType(HTBOTTOM, IntPtr)
        Else
            'The inner area acts as a caption, so the form can be dragged by it
            m.Result = CType(2, IntPtr)
        End If
    End Sub

    ''' <summary>
    ''' Messages matched by a Case return without calling MyBase.WndProc, so their default
    ''' processing does not run; only Case Else reaches the base form.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case &HA3
                m.Result = IntPtr.Zero
            ' These three message numbers are swallowed: the empty Case keeps them from reaching
            ' MyBase.WndProc.
            Case 1544, 131, 133
            Case &H84
                ' The hit-test message is answered entirely by WM_NCHITTEST, which fills m.Result.
                WM_NCHITTEST(m)
            Case &H86
                ' A zero wParam is answered with 1, any other value keeps the existing result; in
                ' neither case does the base handler see the message.
                If m.WParam = IntPtr.Zero Then
                    m.Result = New IntPtr(1)
                End If
            Case 5
                ' The wParam picks the step: 0 starts timerOpacity, whose tick brings Opacity back
                ' to 1, and 1 sets Opacity to 0; other values do nothing.
                Select Case CInt(m.WParam)
                    Case 0
                        Me.timerOpacity.Start()
                    Case 1
                        Me.Opacity = 0
                    Case Else

                End Select
            Case Else
                MyBase.WndProc(m)
        End Select


    End Sub

#End Region

    ''' <summary>
    ''' Wraps the create, configure, show and read sequence in one call.
    ''' </summary>
    Public Class MsgBox
        Public Shared Function Show(ByVal MessageTitle As String, ByVal MessageBody As String, ByVal sType As MsgBtn, ByVal pbType As MsgPicBox, Optional ByVal isShowCheckBox As Boolean = False) As Boolean
            ' The body is set before the picture so that the Open case's SendToBack on the label
            ' comes after the body's BringToFront.
            Using dialog As New ShowMessage()
            dialog.ShowCheckBox = isShowCheckBox
            dialog.MessageTitle = MessageTitle
            dialog.MessageBody = MessageBody
            dialog.MessageButton = sType
            dialog.MessagePicBox = pbType
            dialog.TopMost = True
            ' ShowDialog blocks until a button, Btn_Exit or Escape closes the form; isYES is read
            ' before the Using block disposes the dialog.
            dialog.ShowDialog()
            Return dialog.isYES
            End Using
        End Function
    End Class
End Class
