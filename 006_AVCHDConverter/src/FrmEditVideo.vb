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
    Private play_Progress As System.Windows.Forms.Timer
    Private startX As Integer
    Private StartY As Integer

End Class
