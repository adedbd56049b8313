' Declares the fields of one part of a partial Form class: references to several child forms,
' controls, menu items and dialogs, a few Boolean flags, a public list of TaskViewItem, and Win32
' style and message constants. It holds no methods, so any behaviour comes from other parts of the
' class that use these fields.
Imports System.ComponentModel
Imports System.Threading
Imports WELVALIX.Controls
Partial Public Class MainForm
    Inherits Form
    ''' <summary>
    ''' Class-typed fields such as these child form references start as Nothing, so code must create
    ''' or assign them before use.
    ''' </summary>
    Private _editform As FrmEditVideo
    Private _frmProcess As FrmProcess
    Private _fs As FrmSplit
    Private _trimForm As FrmTrim
    ''' <summary>
    ''' Only fields declared WithEvents can be named in Handles clauses, and assigning a new
    ''' instance to one moves those handlers to the new object.
    ''' </summary>
    Private WithEvents aboutToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents Btn_AddFile As ImageButton
    Private WithEvents addFIlesToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Chk_ApplyToAll As WELVALIXCheckButton
    Private WithEvents btn_3dEdit As ImageButton
    Private WithEvents btn_download As ImageButton
    ''' <summary>
    ''' Boolean fields start as False until code sets them.
    ''' </summary>
    Private canUpdate As Boolean
    Private WithEvents Btn_Capture As ImageButton
    Private WithEvents ClipMenuItem As ToolStripMenuItem
    Private components As IContainer
    Private contextMenuStrip1 As ContextMenuStrip
    Private Lab_ConverterTo As WELVALIXLabel
    Private WithEvents Btn_ConverterType As ImageButton
    ''' <summary>
    ''' Win32 class style that makes a window receive double-click messages.
    ''' </summary>
    Private Const CS_DBLCLKS As Integer = &H8
    Private WithEvents deleteAllToolStripMenuItem As ToolStripMenuItem
    Private WithEvents deleteToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Btn_Edit As ImageButton
    Private EditConMenu As ContextMenuStrip
    Private WithEvents EditMenuItem As ToolStripMenuItem
    Private WithEvents EditMenuItem_3d As ToolStripMenuItem
    Private editToolStripMenuItem As ToolStripMenuItem
    Private WithEvents editToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents Btn_Exit As ImageButton
    Private WithEvents Btn_Help As ImageButton
    Private helpToolStripMenuItem As ToolStripMenuItem
    Private WithEvents helpToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents homepageToolStripMenuItem As ToolStripMenuItem
    Private isAdding As Boolean
    Private isChecked As Boolean
    ''' <summary>
    ''' This list is Public and has no initializer, so it stays Nothing until assigned and can be
    ''' replaced from outside the form.
    ''' </summary>
    Public ItemsTempConverter As List(Of TaskViewItem)
    Private WithEvents MainImage As PictureBox
    Private Panel_Play As Panel
    Private WithEvents Chk_MergeFiles As WELVALIXCheckButton
    Private Panel_mergeFilesCheck As Panel
    Private Metadata As FrmMetadata
    Private WithEvents BtnMin As ImageButton
    Private WithEvents Btn_OpenOutPath As ImageButton
    Private WithEvents Btn_OpenPic As ImageButton
    Private OpenVideoDialog As OpenFileDialog
    Private WithEvents Btn_Option As ImageButton
    Private WithEvents optionToolStripMenuItem As ToolStripMenuItem
    Private Lab_OutPath As WELVALIXLabel
    Private play_Bar As PlayProgressBar
    Private lab_time As WELVALIXLabel
    Private Lab_FileName As WELVALIXLabel
    Private pliConvert As TaskViewItem
    Private SelectPathDialog As FolderBrowserDialog
    Private toolStripMenuItem2 As ToolStripSeparator
    Public toolStripSeparator1 As ToolStripSeparator
    Private toolStripSeparator2 As ToolStripSeparator
    Private toolStripSeparator3 As ToolStripSeparator
    Private Const UNREGISTERED As String = " - Unregistered"
    ''' <summary>
    ''' Win32 message a window receives after its size has changed.
    ''' </summary>
    Private Const WM_SIZE As Integer = &H5
    ''' <summary>
    ''' Win32 window style that leaves child window areas out when the parent paints.
    ''' </summary>
    Private Const WS_CLIPCHILDREN As Integer = &H2000000
    ''' <summary>
    ''' The next three are Win32 style bits for the maximize box, minimize box and system menu.
    ''' </summary>
    Private Const WS_MAXIMIZEBOX As Integer = &H10000
    Private Const WS_MINIMIZEBOX As Integer = &H20000
    Private Const WS_SYSMENU As Integer = &H80000
End Class
