' Declares the native entry points of RecLib.dll for disc recording, plus kernel32 GetDriveType
' and shell32 ShellExecute. The RecLib entry points cover device selection, disc and track
' queries, data, audio, video and image burning, disc copying, building file lists, and progress
' and error queries. Two helpers sit on top: JudgeDisc chains the readiness and disc information
' calls into a yes or no check with message boxes, and GetResultInfo turns RecLib status codes
' into English text. Declarations without a CallingConvention use Winapi, which is StdCall on x86,
' so each one must match how RecLib exports that function. Strings marshal as ANSI and Boolean
' parameters as 4-byte BOOL values.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Public Class [Interface]
    ''' <summary>
    ''' EntryPoint maps the differently spelled managed name onto the Win32 GetDriveType export,
    ''' which classifies a root path such as "C:\".
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetDriveType")> _
    Public Shared Function GetDriverType(ByVal name As String) As UInteger
    End Function
    ''' <summary>
    ''' Rec_Load and Rec_Unload take no parameters, and their Integer results can be passed to
    ''' GetResultInfo for text.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_Load() As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_Unload() As Integer
    End Function
    ''' <summary>
    ''' The device id is passed as a single byte, the same as the ids taken by Rec_SaveAudioTrack,
    ''' Rec_GetTrackInfo and Rec_CopyDisc.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_SetDevice(ByVal DeviceID As Byte) As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_SetDriver(ByVal DriverName As String) As Integer
    End Function
    ''' <summary>
    ''' JudgeDisc treats a result of 1 as ready and any other value as not ready.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_IsDeviceReady() As Integer
    End Function

    ''' <summary>
    ''' The video writers take the source file names as a raw byte buffer with a separate count, so
    ''' the caller must encode and lay out those bytes itself; the array reaches the native side as
    ''' a pointer for the length of the call.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteSVCD(ByVal VolumeName As String, ByVal bRecompress As Boolean, ByVal Format As Integer, ByVal AspectRatio As Integer, ByVal DVDSourceMpegFileNumber As Integer, ByVal DVDSourceMpegFileNames As Byte()) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteVideoCDEx(ByVal VolumeName As String, ByVal bRecompress As Boolean, ByVal Format As Integer, ByVal AspectRatio As Integer, ByVal DVDSourceMpegFileNumber As Integer, ByVal DVDSourceMpegFileNames As Byte()) As Integer
    End Function

    ''' <summary>
    ''' SaveFileName is marshalled as an ANSI string, so characters outside the system code page may
    ''' not survive the call.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_SaveAudioTrack(ByVal DeviceId As Byte, ByVal TrackIndex As Integer, ByVal SaveFileName As String) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteDVDVideoEx(ByVal VolumeName As String, ByVal bRecompress As Boolean, ByVal Format As Integer, ByVal AspectRatio As Integer, ByVal DVDSourceMpegFileNumber As Integer, ByVal DVDSourceMpegFileNames As Byte()) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteDVDVideo(ByVal VolumeName As String, ByVal DVDSourceMpegFileNumber As Integer, ByVal DVDSourceMpegFileNames As Byte()) As Integer
    End Function
    ''' <summary>
    ''' The older Rec_WriteVideoCD and Rec_WriteDVDVideo take only the volume name, the count and
    ''' the buffer, with no recompress, format or aspect ratio arguments.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteVideoCD(ByVal VolumeName As String, ByVal VCDSourceMpegFileNumber As Integer, ByVal VCDSourceMpegFileNames As Byte()) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_SetAutoRunDisc(ByVal pAutoRunExeFileNameOfDisc As String, ByVal pAutoRunIconFileNameOfDisc As String) As Integer
    End Function
    ''' <summary>
    ''' TrackLength and SectorLength are written back through pointers, while TimeLength is a buffer
    ''' the caller sizes and the native side fills.
    ''' </summary>
    <DllImport("RecLib.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function Rec_GetAudioFileInfo(ByVal FileName As String, ByRef TrackLength As UInteger, ByRef SectorLength As UInteger, ByVal TimeLength As Byte()) As Integer
    End Function
    ''' <summary>
    ''' All four arguments are outputs: the Booleans marshal as 4-byte BOOL values and the ULong as
    ''' a 64-bit value, so JudgeDisc passes locals that it reads afterwards.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_GetDiscInfoEx(ByRef IsDiscBlank As Boolean, ByRef IsDiscWriteable As Boolean, ByRef DiscType As Integer, ByRef DiscRemainCapability As ULong) As Integer
    End Function
    ''' <summary>
    ''' With LPArray plus In and Out, the caller's DISCTRACK_INFO array is copied to native memory
    ''' and copied back after the call, so it must already hold as many elements as the native side
    ''' writes.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function Rec_GetTrackInfo(ByVal DeviceId As Byte, ByVal ImageFileName As String, <MarshalAs(UnmanagedType.LPArray), [In](), Out()> ByVal pDiscTrack_Info As DISCTRACK_INFO()) As Integer
    End Function
    ''' <summary>
    ''' Both names come back in byte arrays that the caller must size, and CharSet has no effect on
    ''' Byte() parameters.
    ''' </summary>
    <DllImport("RecLib.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_GetVendorProductStrings(ByVal VendorNamePtr As Byte(), ByVal ProductNamePtr As Byte()) As Integer
    End Function

    ''' <summary>
    ''' Reports three write modes as BOOL flags through pointers.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_GetSupportedWriteModes(ByRef IsTaoSupported As Boolean, ByRef IsDaoSupported As Boolean, ByRef IsSaoSupported As Boolean) As Integer
    End Function
    ''' <summary>
    ''' Same as Rec_GetDiscInfoEx, but without the remaining-capacity output.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_GetDiscInfo(ByRef IsDiscBlank As Boolean, ByRef IsDiscWriteable As Boolean, ByRef DiscType As Integer) As Integer
    End Function
    ''' <summary>
    ''' Each of the Ex polling functions takes a DriverName string, as Rec_WriteDataCDEx2_Async and
    ''' Rec_VerifyDisc also do.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_GetWriteAsyncIsOverEx(ByVal DriverName As String) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteGetProgressEx(ByVal DriverName As String) As Integer
    End Function
    ''' <summary>
    ''' Has the same parameter list as Rec_WriteDataCDEx2, and each of its four Boolean switches is
    ''' marshalled as a 4-byte BOOL.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteDataCDEx2_Async(ByVal DriverName As String, ByVal VolumeName As String, ByVal IsMp3CD As Boolean, ByVal IsTestWrite As Boolean, ByVal IsMultiSession As Boolean, ByVal IsEjectDiscAfterRecord As Boolean) As Integer
    End Function

    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_CopyStop() As Integer
    End Function
    ''' <summary>
    ''' CopyTempFile is a byte buffer, not a String, so the caller supplies the encoded path bytes.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_CopyDisc(ByVal SourceDeviceId As Byte, ByVal TargetDeviceId As Byte, ByVal CopyTempFile As Byte()) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_CopyDiscGetProgress() As Integer
    End Function
    ''' <summary>
    ''' CurrBurnFile is a buffer the caller allocates to receive the current file name;
    ''' Rec_WriteGetCurrBurnFileName is the variant without a DriverName.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteGetCurrBurnFileNameEx(ByVal DriverName As String, ByVal CurrBurnFile As Byte()) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteUDFDataCD(ByVal VolumeName As String, ByVal IsTestWrite As Boolean) As Integer
    End Function
    ''' <summary>
    ''' Unlike the video writers, this takes AudioFileNames as a raw byte buffer with no separate
    ''' count argument.
    ''' </summary>
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteAudioCD(ByVal IsTestWrite As Boolean, ByVal AudioFileNames As Byte()) As Integer
    End Function

    ''' <summary>
    ''' 设置镜像路径
    ''' </summary>
    ''' <param name="ImageFileName">镜像文件路径</param>
    ''' <returns>0:失败;1:成功</returns>
    <DllImport("RecLib.dll")> _
       Public Shared Function Rec_SetImageFile(ByVal ImageFileName As String) As Integer
    End Function

    ''' <summary>
    ''' 刻录镜像文件到光盘
    ''' </summary>
    ''' <param name="ImageFileName">镜像文件路径</param>
    ''' <param name="IsTestWrite">是否模拟刻录</param>
    ''' <returns>0:失败;1:成功</returns>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_WriteImageToCD(ByVal ImageFileName As String, ByVal IsTestWrite As Boolean) As Integer
    End Function
    ''' <summary>
    ''' Uses Cdecl, while Rec_WriteGetProgressEx uses the platform default.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_WriteGetProgress() As Integer
    End Function


    ''' <summary>
    ''' Rec_StopWrite, Rec_EraseDisc and Rec_WriteGetCurrBurnFileName are declared Cdecl, and a
    ''' convention that does not match the export unbalances the stack on every call.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_StopWrite() As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_EraseDisc() As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_WriteGetCurrBurnFileName(ByVal CurrBurnFile As Byte()) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteDataCDEx2(ByVal DriverName As String, ByVal VolumeName As String, ByVal IsMp3CD As Boolean, ByVal IsTestWrite As Boolean, ByVal IsMultiSession As Boolean, ByVal IsEjectDiscAfterRecord As Boolean) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_WriteClose() As Integer
    End Function
    ''' <summary>
    ''' Each speed is an unsigned 32-bit output; Rec_GetCdSpeedsEx adds a minimum write speed, and
    ''' Ex2 adds a best write speed after that, so the argument order must match the native
    ''' prototype.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_GetCdSpeeds(ByRef CurrentReadSpeed As UInteger, ByRef CurrentWriteSpeed As UInteger, ByRef MaximumReadSpeed As UInteger, ByRef MaximumWriteSpeed As UInteger) As Integer
    End Function
    <DllImport("RecLib.dll")> _
    Public Shared Function Rec_GetWriteAsyncErrCodeEx(ByVal DriverName As String) As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_Regist(ByVal regCode As String) As Integer
    End Function
    ''' <summary>
    ''' 刪除檔案或資料夾
    ''' </summary>
    ''' <param name="TargetName">檔案或資料夾路徑</param>
    ''' <param name="isFolder">true:資料夾;false:檔案</param>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_DeleteFiles(ByVal TargetName As String, ByVal isFolder As Boolean) As Integer
    End Function
    ''' <summary>
    ''' 添加檔案或資料夾
    ''' </summary>
    ''' <param name="SourName">源檔案名稱或資料夾名稱</param>
    ''' <param name="TarParentFolder">目標檔案或資料夾所在父資料夾名稱,目標檔案或資料夾層次結構</param>
    ''' <param name="isMp3CD">當刻錄格式為MP3時,檔案是否需要轉換成MP3格式後在刻錄,如果檔案為MP3則不用設置此引數為true,如果是其他格式,設為true後會自動轉換成MP3,設為false後會直接新增檔案,沒有進行格式轉換,所以會刻錄失敗</param>
    ''' <returns>成功返回1,否則返回小於等於0的錯誤程式碼</returns>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_AddFiles(ByVal SourName As String, ByVal TarParentFolder As String, ByVal isMp3CD As Boolean) As Integer
    End Function
    ''' <summary>
    ''' 添加檔案(可指定目標檔名)
    ''' </summary>
    ''' <param name="SourName">源檔案名稱或資料夾名稱</param>
    ''' <param name="TarParentFolder">目標檔案或資料夾所在父資料夾名稱,目標檔案或資料夾層次結構</param>
    ''' <param name="isMp3CD">當刻錄格式為MP3時,檔案是否需要轉換成MP3格式後在刻錄,如果檔案為MP3則不用設置此引數為true,如果是其他格式,設為true後會自動轉換成MP3,設為false後會直接新增檔案,沒有進行格式轉換,所以會刻錄失敗</param>
    ''' <param name="TarFileName">目標檔案名</param>
    ''' <returns>成功返回1,否則返回小於等於0的錯誤程式碼</returns>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_AddFilesEx(ByVal SourName As String, ByVal TarParentFolder As String, ByVal isMp3CD As Boolean, ByVal TarFileName As String) As Integer
    End Function

    ''' <summary>
    ''' 清空刻錄資料
    ''' </summary>
    ''' <returns>0:失敗;1:成功</returns>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_ClearFiles() As Integer
    End Function
    ''' <summary>
    ''' Takes a DriverName string like the Ex write functions but is declared Cdecl.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_VerifyDisc(ByVal DriverName As String) As Integer
    End Function
    ''' <summary>
    ''' Rec_WriteDataCD, Rec_WriteDataCDEx and Rec_WriteDataCDEx2 grow step by step: Ex adds
    ''' multisession and eject-after-record flags, and Ex2 adds a leading DriverName.
    ''' </summary>
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_WriteDataCD(ByVal VolumeName As String, ByVal IsMp3CD As Boolean, ByVal IsTestWrite As Boolean) As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_WriteDataCDEx(ByVal VolumeName As String, ByVal IsMp3CD As Boolean, ByVal IsTestWrite As Boolean, ByVal IsMultiSession As Boolean, ByVal IsEjectDiscAfterRecord As Boolean) As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_GetCdSpeedsEx2(ByRef CurrentReadSpeed As UInteger, ByRef CurrentWriteSpeed As UInteger, ByRef MaximumReadSpeed As UInteger, ByRef MaximumWriteSpeed As UInteger, ByRef MinimunWriteSpeed As UInteger, ByRef BestWriteSpeed As UInteger) As Integer
    End Function
    <DllImport("RecLib.dll", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function Rec_GetCdSpeedsEx(ByRef CurrentReadSpeed As UInteger, ByRef CurrentWriteSpeed As UInteger, ByRef MaximumReadSpeed As UInteger, ByRef MaximumWriteSpeed As UInteger, ByRef MinimunWriteSpeed As UInteger) As Integer
    End Function

    ''' <summary>
    ''' Uses the default sequential layout and each Boolean field marshals as a 4-byte BOOL, so one
    ''' element spans 12 bytes; for example, three elements need 36 bytes of native memory.
    ''' </summary>
    Public Structure DISCTRACK_INFO
        Public bAudioTrack As Boolean
        Public ulongStartSector As UInteger
        Public ulongEndSector As UInteger
    End Structure

    ''' <summary>
    ''' Marshalling defaults to ANSI and ExactSpelling is off, so the runtime can also resolve the
    ''' ANSI-suffixed export.
    ''' </summary>
    <DllImport("shell32.dll")> _
    Public Shared Function ShellExecute(ByVal hwnd As System.IntPtr, ByVal lpszOp As String, ByVal lpszFile As String, ByVal lpszParams As String, ByVal lpszDir As String, ByVal FsShowCmd As Integer) As Integer
    End Function
    ''' <summary>
    ''' Returns True only when the device reports ready, the disc information call returns 1, and
    ''' the disc is writable with capacity above zero. Each failed step shows an error box and
    ''' returns False.
    ''' </summary>
    Public Shared Function JudgeDisc() As Boolean
        If Rec_IsDeviceReady() <> 1 Then
            MessageBox.Show("Recorder is not ready, please retry!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Dim blank As Boolean = False
        Dim writeable As Boolean = False
        Dim discType As Integer = 0
        Dim capability As ULong = 0
        If Rec_GetDiscInfoEx(blank, writeable, discType, capability) <> 1 Then
            MessageBox.Show("Get disc information failed, please retry!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' A disc with writeable True but capability 0 falls through to the "Can't write" message
        ' and returns False.
        If writeable AndAlso capability > 0 Then
            Return True
        End If
        MessageBox.Show("Can't write to disc, insert a writable disc to continue.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>
    ''' Maps a RecLib status code to English text: 1 is success, 0 is a generic failure and negative
    ''' codes are specific errors grouped by range. An unlisted code such as -999 gives "Other
    ''' error: Error Code = -999".
    ''' </summary>
    Public Shared Function GetResultInfo(ByVal ret As Integer) As String
        Select Case ret
            Case -603
                Return ("Error converting file begins")
            Case -602
                Return ("Convert the file Error")
            Case -601
                Return ("Convert File initialization error")
            Case -512
                Return ("The file size is too large")
            Case -511
                Return ("When ready to burn the disc error")
            Case -510
                Return ("Decoded music file error")
            Case -305
                Return ("Read track information error")
            Case -304
                Return ("Read disc error")
            Case -301
                Return ("Not a writable disc")
            Case -162
                Return ("When you copy a disk file format is incorrect")
            Case -161
                Return ("Can not find the temporary files while copying discs")
            Case -160
                Return ("Temporary files are created when you copy a disk error")
            Case -159
                Return ("There is not enough space to store temporary files on the hard disk")
            Case -158
                Return ("There is not enough space on the target disk")
            Case -157
                Return ("You can not be burned to a DVD disc")
            Case -156
                Return ("Does not recognize the image file")
            Case -144
                Return ("Wrong track type")
            Case -124
                Return ("The amount of data exceeds the disc capacity to burn")
            Case -113
                Return ("Write disk error")
            Case -109
                Return ("File creation failed")
            Case -100
                Return ("User terminates the burning operation")
            Case -50
                Return ("The disc is a blank disc")
            Case -44
                Return ("Blank discs check error")
            Case -15
                Return ("Device is not ready or the device is busy")
            Case -10
                Return ("Wrong command")
            Case -8
                Return ("Wrong drive letter")
            Case -7
                Return ("Wrong command requests")
            Case -6
                Return ("Send Burn command fails")
            Case -5
                Return ("Send command fails")
            Case 0
                Return ("Call failed")
            Case 1
                Return ("Call was successful")
            Case Else
                Return "Other error: Error Code = " + ret.ToString
        End Select
    End Function
End Class
