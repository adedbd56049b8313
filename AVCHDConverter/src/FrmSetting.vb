' Lets the user edit one task item's conversion options, covering resolution, frame rate, codecs,
' bitrates, sample rate, channels and video quality. The form's load handler fills each combo box
' from the profile's configuration list and preselects the item's current values. The OK handler
' validates the input, converts the selections into fields of the item's option object and assigns
' that object back. Shared flags keep the custom-resolution text boxes consistent: _loaded
' suppresses selection events while combos are being bound, and _set_resolution suppresses
' cascading text updates. Controls are reparented onto pic_main in the constructor, before any
' handler runs.
Imports MediaInfoDLL
Imports MessageManager
Imports ProFileControls
Imports WELVALIX.SkinsManager

Public Class FrmSetting

#Region "Attribute"
    ''' <summary>
    ''' Set once a stored size matched no list entry, or once Custom was shown. While this is False,
    ''' choosing Custom fills the boxes from the media's crop size.
    ''' </summary>
    Private _already_custom As Boolean
    ''' <summary>
    ''' False while a combo's DataSource is being bound, so the resolution selection handler ignores
    ''' the events that binding raises.
    ''' </summary>
    Private _loaded As Boolean
    ''' <summary>
    ''' True only until the first time Custom is handled. On that first pass the boxes show the
    ''' saved option width and height instead of the last values typed.
    ''' </summary>
    Private _isFirstCustom As Boolean
    ''' <summary>
    ''' Last width that parsed as a number; a non-numeric entry is reverted to this value.
    ''' </summary>
    Private _last_resolution_x As Integer
    Private _last_resolution_y As Integer
    ''' <summary>
    ''' Width and height captured when the lock is toggled on; they supply the ratio for the linked
    ''' text updates.
    ''' </summary>
    Private _old_resolution_x As Integer
 
    Private _old_resolution_y As Integer
   
    ''' <summary>
    ''' Raised by SetResolutionText so the TextChanged handlers can tell a programmatic change from
    ''' user typing.
    ''' </summary>
    Private _set_resolution As Boolean
    Private _resolution_lock As Boolean

    ''' <summary>
    ''' The task item whose options this dialog reads and writes back.
    ''' </summary>
    Private pli As TaskViewItem

    ''' <summary>
    ''' Default limits, replaced in the load handler by the profile's min/max when the item's parent
    ''' is a TaskView. They are used both for validation and in the warning text.
    ''' </summary>
    Private RESOLUTION_MAX_X As Integer = 2000
    Private RESOLUTION_MAX_Y As Integer = 2000
    Private RESOLUTION_MIN_X As Integer = 128
    Private RESOLUTION_MIN_Y As Integer = 80
#End Region
    ''' <summary>
    ''' The disable flags are compared with 1, so any other value leaves the panel editable. The OK
    ''' handler checks the same flags before reading that panel's controls.
    ''' </summary>
    Public Sub New(ByVal TaskViewItem As TaskViewItem)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SkinOption.ApplySkin(Me)
        SetControlParent()

        pli = TaskViewItem
        Dim coinsInfo As ConvertOption = TaskViewItem.ItemConfigInfo.ConvertOptionInfo
        If coinsInfo.video_disable = 1 Then
            Me.Pan_Video.Enabled = False
        End If
        coinsInfo = TaskViewItem.ItemConfigInfo.ConvertOptionInfo
        If coinsInfo.audio_disable = 1 Then
            Me.Pan_Audio.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Making these controls children of pic_main puts them inside its client area, so they draw
    ''' over the picture and are positioned relative to it.
    ''' </summary>
    Private Sub SetControlParent()
        Btn_Ok.Parent = pic_main
        Btn_Cancel.Parent = pic_main
        Btn_Default.Parent = pic_main
        Lab_Title.Parent = pic_main
        Btn_Exit.Parent = pic_main
        Pan_Audio.Parent = pic_main
        Pan_Video.Parent = pic_main
    End Sub

    ''' <summary>
    ''' Each profile entry's defaultValue is an index into its combo, not a value. For example, a
    ''' defaultValue of "2" selects the third item. A non-numeric or out-of-range default throws,
    ''' gets logged, and leaves that combo unchanged while the loop continues. Unlike the load
    ''' handler, vcodec is handled here like the other combos.
    ''' </summary>
    Private Sub Btn_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Default.Click
        For Each item As TagConfigItem In ConverterManager.ConvertProFile.GetProfileInfo(pli.ConverterTypeId).CusConfigList
            Dim cbo As ComboBox = Nothing
            Select Case item.name
                Case "s"
                    cbo = Cmb_Resolution
                Case "r"
                    cbo = Cmb_FrameRate
                Case "vcodec"
                    cbo = Cmb_VideoEncoder
                Case "b"
                    cbo = Cmb_VideoBitrate
                Case "acodec"
                    cbo = Cmb_AudioEncoder
                Case "ab"
                    cbo = Cmb_AudioBitrate
                Case "ar"
                    cbo = Cmb_SampleRate
                Case "ac"
                    cbo = Cmb_AudioChannel
            End Select
            If cbo IsNot Nothing Then
                Dim intI As Integer
                Try
                    intI = Convert.ToInt32(item.defaultValue)
                    cbo.SelectedIndex = intI
                Catch ex As Exception
                    LogManager.WriteLineError("Failed to set cbo selected index, error:" & ex.Message & ".")
                End Try
            End If
        Next
        Me.rd_optimal.Checked = True
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles through the property setter, which swaps the icon and tooltip. When the lock reads
    ''' as set, the current box values become the ratio basis. Unparsable text is logged and the
    ''' previous basis is kept.
    ''' </summary>
    Private Sub pic_Resolution_lock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Resolution_lock.Click
        Resolution_lock = Not Resolution_lock
        If Resolution_lock Then
            Try
                Dim x As Integer = Convert.ToInt32(Me.txt_Resolution_x.Text)
                Dim y As Integer = Convert.ToInt32(Me.txt_Resolution_y.Text)
                _old_resolution_x = x
                _old_resolution_y = y
            Catch ex As Exception
                LogManager.WriteLineError("Failed to set resolution, error:" & ex.Message & ".")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Only the Custom value shows the width/height boxes. The source of their initial text depends
    ''' on history. The first time, without a stored custom size, they take the media's crop width
    ''' and height. When the saved option was custom, they take its stored width and height. After
    ''' that, they show the last typed values. Any other selection hides and disables the boxes and
    ''' resets the lock icon.
    ''' </summary>
    Private Sub Cmb_Resolution_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Resolution.SelectedValueChanged
        ' SelectedValue can be Nothing during binding, and _loaded is False then as well; either
        ' case skips the handler.
        If Me.Cmb_Resolution.SelectedValue IsNot Nothing AndAlso _loaded Then
            If Me.Cmb_Resolution.SelectedValue.ToString = CustomValue Then
                If Not _already_custom Then
                    Dim width As Integer = pli.ItemConfigInfo.MediaItemInfo.CropW
                    Dim height As Integer = pli.ItemConfigInfo.MediaItemInfo.CropH
                    SetResolutionText(txt_Resolution_x, CStr(width))
                    SetResolutionText(txt_Resolution_y, CStr(height))
                Else
                    If _isFirstCustom Then
                        SetResolutionText(txt_Resolution_x, CStr(pli.ItemConfigInfo.ConvertOptionInfo.Width))
                        SetResolutionText(txt_Resolution_y, CStr(pli.ItemConfigInfo.ConvertOptionInfo.Height))
                    Else
                        SetResolutionText(txt_Resolution_x, CStr(_last_resolution_x))
                        SetResolutionText(txt_Resolution_y, CStr(_last_resolution_y))
                    End If
                End If
                _isFirstCustom = False
                Me.txt_Resolution_y.Visible = True
                Me.txt_Resolution_x.Visible = txt_Resolution_y.Visible
                Me.Lab_Resolution_.Visible = txt_Resolution_x.Visible

                Me.txt_Resolution_y.Enabled = True
                Me.txt_Resolution_x.Enabled = txt_Resolution_y.Enabled
                _already_custom = True
            Else
                Me.pic_Resolution_lock.Visible = False
                Me.txt_Resolution_y.Visible = Me.pic_Resolution_lock.Visible
                Me.txt_Resolution_x.Visible = Me.txt_Resolution_y.Visible
                Me.Lab_Resolution_.Visible = Me.txt_Resolution_x.Visible

                Me.pic_Resolution_lock.Enabled = False
                Me.txt_Resolution_y.Enabled = pic_Resolution_lock.Enabled
                Me.txt_Resolution_x.Enabled = txt_Resolution_y.Enabled

                ' Assigning the property runs its setter, which refreshes the lock image and
                ' tooltip to match the value read.
                Me.Resolution_lock = Me.Resolution_lock
            End If
        End If
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each validation step exits before any option field is written, so a rejected input leaves
    ''' the item untouched and keeps the dialog open with the bad box selected.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Dim coinsInfo As ConvertOption = pli.ItemConfigInfo.ConvertOptionInfo
        If pli.ItemConfigInfo.ConvertOptionInfo.video_disable <> 1 Then
            If Me.Cmb_Resolution.SelectedValue.ToString() = CustomValue Then
                Dim strWidthTemp As String = txt_Resolution_x.Text.Trim
                Dim intWidthTemp As Integer
                ' A failed TryParse leaves the value 0, which the "< 4" and minimum checks then
                ' reject. For example, "642" fails because 642 Mod 4 = 2, while "640" passes with
                ' the default 128..2000 limits.
                Integer.TryParse(strWidthTemp, intWidthTemp)
                If String.IsNullOrEmpty(strWidthTemp) OrElse intWidthTemp < 4 OrElse intWidthTemp > RESOLUTION_MAX_X OrElse intWidthTemp < RESOLUTION_MIN_X OrElse intWidthTemp Mod 4 <> 0 Then
                    ShowMessage.MsgBox.Show("Information", MessageResolution, ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Warning, False)
                    txt_Resolution_x.Focus()
                    txt_Resolution_x.SelectAll()
                    Exit Sub
                End If
                ' The height is checked the same way, reusing the width variables, but against the
                ' Y limits (default minimum 80).
                strWidthTemp = Me.txt_Resolution_y.Text.Trim
                Integer.TryParse(strWidthTemp, intWidthTemp)
                If String.IsNullOrEmpty(strWidthTemp) OrElse intWidthTemp < 4 OrElse intWidthTemp > RESOLUTION_MAX_Y OrElse intWidthTemp < RESOLUTION_MIN_Y OrElse intWidthTemp Mod 4 <> 0 Then
                    ShowMessage.MsgBox.Show("Information", MessageResolution, ShowMessage.MsgBtn.OK, ShowMessage.MsgPicBox.Warning, False)
                    txt_Resolution_y.Focus()
                    txt_Resolution_y.SelectAll()
                    Exit Sub
                End If
                coinsInfo.Width = Convert.ToInt32(Me.txt_Resolution_x.Text)
                coinsInfo.Height = Convert.ToInt32(Me.txt_Resolution_y.Text)
            ElseIf Me.Cmb_Resolution.SelectedValue.ToString() = "Smart-Fit" Then
                ' A width and height of 0 encode Smart-Fit; SetResolution maps 0 back to Smart-Fit
                ' when the dialog is reopened.
                coinsInfo.Width = 0
                coinsInfo.Height = 0
            Else

                ' List values have the form "WIDTHxHEIGHT". For example, "1280x720" splits into
                ' "1280" and "720".
                Dim strTemp() As String = Me.Cmb_Resolution.SelectedValue.ToString().Split(New Char() {"x"c})
                coinsInfo.Width = Convert.ToInt32(strTemp(0))
                coinsInfo.Height = Convert.ToInt32(strTemp(1))
            End If

            Dim strFrameRate As String = Cmb_FrameRate.SelectedValue.ToString()
            ' The raw string is saved so the load handler can reselect the same frame-rate entry
            ' later.
            pli.ItemConfigInfo.FrameRateSected = strFrameRate.Trim()
            ' NTSC-style rates are stored as a fraction over 1001, so 29.97 becomes 30000/1001.
            ' "0.0" is given the same fraction as 23.97. Any other value must be a whole number:
            ' for example, "25" becomes 25/1.
            If strFrameRate.Trim() = "29.97" Then
                coinsInfo.frame_den = 30000
                coinsInfo.frame_num = 1001
            ElseIf strFrameRate.Trim() = "23.97" Then
                coinsInfo.frame_den = 24000
                coinsInfo.frame_num = 1001
            ElseIf strFrameRate.Trim() = "14.98" Then
                coinsInfo.frame_den = 15000
                coinsInfo.frame_num = 1001
            ElseIf strFrameRate.Trim() = "0.0" Then
                coinsInfo.frame_den = 24000
                coinsInfo.frame_num = 1001
            ElseIf strFrameRate.Trim().Contains("59.94") Then
                coinsInfo.frame_den = 60000
                coinsInfo.frame_num = 1001
            Else
                coinsInfo.frame_den = Convert.ToInt32(strFrameRate.Trim())
                coinsInfo.frame_num = 1
            End If
            coinsInfo.vcodec = Me.Cmb_VideoEncoder.SelectedValue.ToString()
            ' The encoder is saved by index as well as by value, because the load handler restores
            ' this combo by index.
            pli.ItemConfigInfo.VCode = Me.Cmb_VideoEncoder.SelectedIndex
            coinsInfo.video_bitrate = Convert.ToInt32(Me.Cmb_VideoBitrate.SelectedValue)
        End If
        If pli.ItemConfigInfo.ConvertOptionInfo.audio_disable <> 1 Then
            coinsInfo.acodec = Me.Cmb_AudioEncoder.SelectedValue.ToString()
            coinsInfo.audio_bitrate = Convert.ToInt32(Me.Cmb_AudioBitrate.SelectedValue)
            coinsInfo.audio_sample_rate = Convert.ToInt32(Me.Cmb_SampleRate.SelectedValue)
            coinsInfo.audio_channels = Convert.ToInt32(Me.Cmb_AudioChannel.SelectedValue)
        End If
        ' Quality is written even when the radios are hidden for non-x264 encoders. In that case
        ' it keeps whatever radio was checked at load time or by Default.
        If Me.rd_best.Checked = True Then
            coinsInfo.video_qp = MediaInfoDLL.VideoQuality.High
        ElseIf Me.rd_optimal.Checked = True Then
            coinsInfo.video_qp = MediaInfoDLL.VideoQuality.Middle
        Else
            coinsInfo.video_qp = MediaInfoDLL.VideoQuality.Low
        End If
        ' Writing the edited options back to the item is what makes the changes take effect there;
        ' DialogResult OK then signals acceptance to the caller.
        pli.ItemConfigInfo.ConvertOptionInfo = coinsInfo
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turns a stored size into a combo value. A zero in either dimension gives Smart-Fit. A size
    ''' missing from the list gives Custom and records that a custom size exists. For example,
    ''' 1280x720 gives "1280x720" when it is listed, and "Custom" when it is not.
    ''' </summary>
    Private Function SetResolution(ByVal width As Integer, ByVal height As Integer, ByVal lstItem As List(Of ListItem)) As String
        Dim res As String = ""
        If width = 0 OrElse height = 0 Then
            res = "Smart-Fit"
        Else
            res = width & "x" & height
            If lstItem.Find(Function(item As ListItem) item.StrValue = res) Is Nothing Then
                res = Me.CustomValue
                _already_custom = True
            End If
        End If
        Return res
    End Function
    ''' <summary>
    ''' Text assignment raises TextChanged synchronously, so the flag is already set when the
    ''' handlers run. This stops them from rewriting the other box in turn.
    ''' </summary>
    Private Sub SetResolutionText(ByVal tb As TextBox, ByVal text As String)
        _set_resolution = True
        tb.Text = text
        _set_resolution = False
    End Sub
    ''' <summary>
    ''' The field is set directly, bypassing the property setter, so the lock image is left as
    ''' designed. The custom-resolution controls start hidden and disabled until Custom is selected.
    ''' </summary>
    Private Sub FrmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        _isFirstCustom = True
        _resolution_lock = True
        Me.pic_Resolution_lock.Enabled = False
        Me.txt_Resolution_y.Enabled = Me.pic_Resolution_lock.Enabled
        Me.txt_Resolution_x.Enabled = Me.txt_Resolution_y.Enabled

        Me.pic_Resolution_lock.Visible = False
        Me.txt_Resolution_y.Visible = Me.pic_Resolution_lock.Visible
        Me.txt_Resolution_x.Visible = Me.txt_Resolution_y.Visible
        Me.Lab_Resolution_.Visible = Me.txt_Resolution_x.Visible
        Me.pic_Resolution_lock.Visible = False

        ' Profile limits and combo contents load only when the item sits in a TaskView; otherwise
        ' the combos stay unbound.
        If TypeOf pli.Parent Is TaskView Then

            Dim PInfo As ProfileInfo = ConverterManager.ConvertProFile.GetProfileInfo(pli.ConverterTypeId)
            Me.RESOLUTION_MAX_X = PInfo.MaxResolution.Width
            Me.RESOLUTION_MAX_Y = PInfo.MaxResolution.Height
            Me.RESOLUTION_MIN_X = PInfo.MinResolution.Width
            Me.RESOLUTION_MIN_Y = PInfo.MinResolution.Height

            ' Mirrors the mapping in the OK handler; any quality other than High or Middle checks
            ' the minimum radio.
            Select Case pli.ItemConfigInfo.ConvertOptionInfo.video_qp

                Case MediaInfoDLL.VideoQuality.High
                    Me.rd_best.Checked = True
                Case MediaInfoDLL.VideoQuality.Middle
                    Me.rd_optimal.Checked = True
                Case Else
                    Me.rd_mini.Checked = True
            End Select


            For Each item As TagConfigItem In PInfo.CusConfigList
                Dim cbo As ComboBox = Nothing
                Dim sValue As String = Nothing
                Select Case item.name
                    Case "s"
                        cbo = Cmb_Resolution
                        ' SetResolution runs before the combo is bound, so _already_custom is
                        ' already set when the selection events fire below.
                        sValue = SetResolution(pli.ItemConfigInfo.ConvertOptionInfo.Width, pli.ItemConfigInfo.ConvertOptionInfo.Height, item.ListItems)
                    Case "r"
                        cbo = Cmb_FrameRate
                        sValue = pli.ItemConfigInfo.FrameRateSected
                    ' The encoder combo is bound and selected by index here, leaving cbo Nothing
                    ' so the generic block below skips it. An out-of-range saved index leaves the
                    ' binding's default selection.
                    Case "vcodec"
                        Cmb_VideoEncoder.ValueMember = "StrValue"
                        Cmb_VideoEncoder.DisplayMember = "StrName"
                        Cmb_VideoEncoder.DataSource = item.ListItems
                        If pli.ItemConfigInfo.VCode > -1 AndAlso pli.ItemConfigInfo.VCode < Cmb_VideoEncoder.Items.Count Then
                            Cmb_VideoEncoder.SelectedIndex = pli.ItemConfigInfo.VCode
                        End If
                    Case "b"
                        cbo = Cmb_VideoBitrate
                        ' Numeric option fields are implicitly converted to strings so they can be
                        ' matched against the list items' StrValue.
                        sValue = pli.ItemConfigInfo.ConvertOptionInfo.video_bitrate
                    Case "acodec"
                        cbo = Cmb_AudioEncoder
                        sValue = pli.ItemConfigInfo.ConvertOptionInfo.acodec
                    Case "ab"
                        cbo = Cmb_AudioBitrate
                        sValue = pli.ItemConfigInfo.ConvertOptionInfo.audio_bitrate
                    Case "ar"
                        cbo = Cmb_SampleRate
                        sValue = pli.ItemConfigInfo.ConvertOptionInfo.audio_sample_rate
                    Case "ac"
                        cbo = Cmb_AudioChannel
                        sValue = pli.ItemConfigInfo.ConvertOptionInfo.audio_channels
                End Select
                If cbo IsNot Nothing Then
                    Try
                        ' _loaded is cleared only while the DataSource is assigned. It is set
                        ' again before the explicit selections, so the resolution handler does
                        ' react to those.
                        _loaded = False
                        cbo.ValueMember = "StrValue"
                        cbo.DisplayMember = "StrName"
                        cbo.DataSource = item.ListItems
                        _loaded = True
                        ' The last entry is selected first, then the saved value is selected if it
                        ' is present in the list.
                        cbo.SelectedIndex = cbo.Items.Count - 1
                        cbo.SelectedValue = sValue
                    Catch ex As Exception
                        LogManager.WriteLineError("Failed to init setting info, error:" & ex.Message & ".")
                    End Try
                End If
            Next
        End If
    End Sub
    Private ReadOnly Property CustomValue() As String
        Get
            Return "Custom"
        End Get
    End Property
    Private ReadOnly Property MessageResolution() As String
        Get
            ' With the default limits, the message reads "range from 128x80 to 2000x2000"; the
            ' profile values replace these after load.
            Return String.Format("Please input an appropriate resolution (Both values must be multiples of 4 and range from {0} to {1})", RESOLUTION_MIN_X & "x" & RESOLUTION_MIN_Y, RESOLUTION_MAX_X & "x" & RESOLUTION_MAX_Y)
        End Get
    End Property

    Private Property Resolution_lock() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' The setter stores the flag and switches the lock icon and tooltip. Each image is
            ' used only if the image list holds enough entries.
            _resolution_lock = value
            If _resolution_lock Then
                If WelvalixImageList1.ImageList.Count >= 1 Then pic_Resolution_lock.Image = WelvalixImageList1.ImageList(0)
                tip_pic_lock.SetToolTip(pic_Resolution_lock, "Do not keep the aspect ratio")
            Else
                If WelvalixImageList1.ImageList.Count >= 2 Then pic_Resolution_lock.Image = WelvalixImageList1.ImageList(1)
                tip_pic_lock.SetToolTip(pic_Resolution_lock, "click here to keep current aspect ratio")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text returns early so the box can be cleared while typing. Non-numeric text is
    ''' replaced with the last valid width. A valid width is remembered, and when the guard is clear
    ''' and the lock reads as set, the height is scaled from the stored basis: 1280x720 with a new
    ''' width of 640 gives 720 / 1280 * 640 = 360.
    ''' </summary>
    Private Sub txt_Resolution_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Resolution_x.TextChanged
        Dim width As Integer = _old_resolution_x
        Dim ok As Boolean = True
        Try
            If Me.txt_Resolution_x.Text.Trim() <> "" Then
                width = Convert.ToInt32(Me.txt_Resolution_x.Text)
            Else
                Exit Sub
            End If
        Catch ex As Exception
            ok = False
        End Try
        If Not ok Then
            SetResolutionText(Me.txt_Resolution_x, CStr(_last_resolution_x))
        Else
            _last_resolution_x = width
            If Not _set_resolution AndAlso Me.Resolution_lock Then
                SetResolutionText(Me.txt_Resolution_x, CStr(width))
                SetResolutionText(Me.txt_Resolution_y, CStr(CInt((_old_resolution_y) / (_old_resolution_x) * (width))))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the width handler with the axes swapped. For example, a basis of 1280x720 with a
    ''' new height of 360 gives a width of 640.
    ''' </summary>
    Private Sub txt_Resolution_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Resolution_y.TextChanged
        Dim height As Integer = _old_resolution_y
        Dim ok As Boolean = True
        Try
            If Me.txt_Resolution_y.Text.Trim() <> "" Then
                height = Convert.ToInt32(Me.txt_Resolution_y.Text)
            Else
                Exit Sub
            End If
        Catch ex As Exception
            ok = False
        End Try
        If Not ok Then
            SetResolutionText(Me.txt_Resolution_y, CStr(_last_resolution_y))
        Else
            _last_resolution_y = height
            If Not _set_resolution AndAlso Me.Resolution_lock Then
                SetResolutionText(Me.txt_Resolution_y, CStr(height))
                SetResolutionText(Me.txt_Resolution_x, CStr(CInt((_old_resolution_x) / (_old_resolution_y) * (height))))
            End If
        End If
    End Sub
    ''' <summary>
    ''' The quality radios are shown only when the selected encoder is libx264, compared
    ''' case-insensitively. A missing selection is logged as a warning and hides them.
    ''' </summary>
    Private Sub Cmb_VideoEncoder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_VideoEncoder.SelectedValueChanged
        Dim encoder_x264 As Boolean = False
        Try
            Dim encoder As String = Cmb_VideoEncoder.SelectedValue.ToString()
            If Not String.IsNullOrEmpty(encoder) AndAlso encoder.ToLower.Equals("libx264") Then
                encoder_x264 = True
            End If
        Catch ex As Exception
            LogManager.WriteLineWarning("Failed to get selected video encoder, error info:" & ex.Message)
        End Try
        Me.rd_best.Visible = encoder_x264
        Me.rd_optimal.Visible = encoder_x264
        Me.rd_mini.Visible = encoder_x264
    End Sub
    Private Sub Cmb_Resolution_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Resolution.SelectedIndexChanged

    End Sub
End Class
