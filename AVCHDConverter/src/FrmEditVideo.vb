Imports MediaInfoDLL

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmEditVideo
    Inherits CustControls.FormBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even when disposing the container throws, so
        ' the base form still releases its window handle and resources.
        Try
            ' The container is disposed only on an explicit Dispose call. When disposing is False
            ' the call comes from finalization, and other managed objects may already have been
            ' collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_TabAudioEffect As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents ImgPList As ImagePreviewList

    ''' <summary>
    ''' WM_SIZE is the standard Windows message sent after a window's size has changed.
    ''' </summary>
    Private Const WM_SIZE As Integer = &H5
#Region "定义常数与枚举"
    Private Const _minWidthHeight As Integer = 20
    ''' <summary>
    ''' These are private message ids. Windows leaves values from &amp;H400 (WM_USER) upward free
    ''' for a program's own use, and &amp;H7EA is 2026 in decimal. The three ids are consecutive and
    ''' must stay distinct from each other and from any other message this form handles.
    ''' </summary>
    Private Const MSG_RENDER_END As Integer = &H7EA
    Private Const MSG_CROP_CHANGE As Integer = &H7EB
    Private Const MSG_WATERMARK_CHANGE As Integer = &H7EC

    ''' <summary>
    ''' What changed in a crop or watermark rectangle; the two may be combined with Or.
    ''' </summary>
    <Flags()> _
    Private Enum CropWatermarkChangeEnum
        LOCATION_CHANGED = 1
        SIZE_CHANGED = 2
    End Enum

#End Region

    Private _isSetValue As Boolean
    ''' <summary>
    ''' These lists are Nothing until assigned, so code that can run before then must check for
    ''' Nothing.
    ''' </summary>
    Private _itemOptions As List(Of MediaItem)
    Private _items As List(Of TaskViewItem)
    Private _itemWaterSelect As List(Of Integer)
    Private _notNumValueChanged As Boolean
    Private _showVolumeValueTime As Integer
    Private _timerRun As Boolean
    Private isWater As Boolean
    Private offset As Integer
    Private WithEvents play_Progress As New System.Windows.Forms.Timer
    Private startX As Integer
    Private StartY As Integer

    ''' <summary>
    ''' Opens the editor on the rows that are converted (the visible ones), with the 3D tab in
    ''' front when is3D, else the crop tab. On OK, Btn_Ok_Click has written each edited MediaItem
    ''' and watermark choice back to its row, from where the conversion takes them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal items As List(Of TaskViewItem), ByVal is3D As Boolean) As DialogResult
        _items = items.FindAll(Function(itm As TaskViewItem) itm.Visible)
        _itemOptions = New List(Of MediaItem)
        _itemWaterSelect = New List(Of Integer)
        For Each itm As TaskViewItem In _items
            _itemOptions.Add(itm.ItemConfigInfo.MediaItemInfo)
            _itemWaterSelect.Add(itm.ItemConfigInfo.WatermarkSelect)
        Next
        ImgPList.Clear()
        If is3D Then
            SetTab(Pan_Tab3DEffect, Btn_Tab3DEffect)
        Else
            SetTab(Pan_TabCrop, Btn_TabCrop)
        End If
        Return MyBase.ShowDialog()
    End Function

End Class
