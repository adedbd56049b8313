' Holds application-wide state in public shared fields, plus standalone helpers for file hashing,
' audio-extension checks, string truncation, time formatting, recursive folder work and killing
' processes. The fields are public and shared, so any code can read or replace them at any time,
' and nothing here enforces an order of setup. Among the members, only VideoCount reads another
' member, the ListFileInfo list. The helpers share no state and can be called in any order.
Imports System.Security.Cryptography
Imports System.Text
Imports Utility.UtilityHelper
Imports Utility.DvdCreator
Imports Utility.MediaInfo
Public Class ParamLists
    Public Shared ProjectFilePath As String = ""
    Public Shared fileStr As String = ""
    Public Shared BurnPath, ConvertPath, MenuStr, CurrentDriver, TempBurnPath As String
    Public Shared productFormatInfo As ProductFormat
    Public Shared templetePath As String
    ''' <summary>
    ''' Evaluated once, when the class is first used, so it starts as the current user's My Pictures
    ''' folder until something assigns a new path.
    ''' </summary>
    Public Shared ThumbnailPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
    Public Shared DefaultBrowser As String = ""
    Public Shared DefaultWidth As Integer = 720 ' 720
    Public Shared DefaultHeight As Integer = 540 ' 540
    Public Shared CustomizeBgPath As String ' 菜单编辑中背景图片路径
    Public Shared MenuType As Integer
    Public Shared listMenuinfo As New List(Of Utility.UtilityHelper.DVDMenuInfo)
    Public Shared dicDVDMenuInfo As New Dictionary(Of String, Utility.UtilityHelper.DVDMenuInfo)
    Public Shared selectDVDMenuInfo As Utility.UtilityHelper.DVDMenuInfo
    Public Shared tempApplyToAllMenuInfo As Dictionary(Of Integer, UtilityHelper.DVDMenuInfo) '当菜单用到编辑界面的时候保存菜单文字的信息
    Public Shared MenuInfo As Dictionary(Of Integer, Utility.UtilityHelper.DVDMenuInfo)
    Public Shared CheckSaveProject As Boolean = False 'false=没有更改，true=更改过需要保存工程文件
    Public Shared DiscRemainCapability As Long   '光盘剩余容量
    Public Shared IsRegist As Integer
    Public Shared Playerstatus_ As PlayerStatus = PlayerStatus.Other
    Public Shared objDVDUIOption As New Utility.DvdCreator.ConverteGroup2DVDUIOption
    Public Shared isLocalFilePath As Boolean = False '是否加载本地文件
    Public Shared textInfo As New Dictionary(Of Integer, Utility.UtilityHelper.TextInfo)
    Public Shared currMediaItem As Utility.MediaInfo.MediaItem
    Public Shared decoderPtr As IntPtr
    Public Shared decorderInfo As Utility.MediaInfo.DECODER_INFO
    Public Shared ListFileInfo As New FileItemInfoList
    ''' <summary>
    ''' Nullable so that "no color set" (Nothing) can be told apart from any real color value.
    ''' </summary>
    Public Shared MenuColor As System.Nullable(Of System.Drawing.Color)
    Public Shared MenuFont As Font
    Public Shared MenuLocation As System.Drawing.Point
    Public Enum ProductFormat
        ALL = 0
        AVCHD = 1
        AVI = 2
        FLV = 3
        [MOD] = 4
        MOV = 5
        MP4 = 6
        MPG = 7
        MTS = 8
        WMV = 9
        YouTube = 10
    End Enum
    Public Enum PlayerStatus
        Play = 0
        Pause = 1
        [Stop] = 2
        Other = 3
    End Enum
    ''' <summary>
    ''' 用于DVD刻录时的设备序号
    ''' </summary>
    Public Shared CurrentDriverIndex As Integer = 0
    ''' <summary>
    ''' Reads the count live from ListFileInfo, so it changes as files are added or removed. It
    ''' never fails on Nothing unless ListFileInfo itself is reassigned to Nothing.
    ''' </summary>
    Public Shared ReadOnly Property VideoCount As Integer
        Get
            Return ListFileInfo.Count
        End Get
    End Property
    Public Shared musicPath As String
    ''' <summary>
    ''' Binds the Win32 ExtractIcon export directly; the returned value is a raw icon handle rather
    ''' than a managed Icon object.
    ''' </summary>
    Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIcon" (ByVal hInst As Integer, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As IntPtr

    ''' <summary>
    ''' 获取文件的MD5
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetMD5(ByVal fileName As String) As String
        Dim md5Str As String = String.Empty
        Dim fs As IO.FileStream = Nothing
        ' An error while opening or hashing still runs Finally and then reaches the caller, so the
        ' empty starting value is never returned.
        Try
            fs = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
            ' The 16-byte digest becomes uppercase hex pairs joined by hyphens, giving a
            ' 47-character string rather than plain 32-digit hex.
            md5Str = BitConverter.ToString(MD5.Create().ComputeHash(fs))
        Finally
            If fs IsNot Nothing Then
                fs.Close()
                fs.Dispose()
            End If
        End Try
        Return md5Str
    End Function
    ''' <summary>
    ''' 判读文件是否时视频文件
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsVideo(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then Return True
        ' Trace: "song.MP3" gives ".mp3;", which is found, so the result is False; "clip.mp4"
        ' gives ".mp4;", which is absent, so the result is True. A null or empty name returns True
        ' before this point.
        Dim strAudios As String = ".aac;.ac3;.aiff;.amr;.ape;.flac;.mp3;.mp2;.wav;.mka;.ra;.ogg;.wma;.m4a;.asf;.wv;.tta;.tak;.shn;.dts;.caf;.m4b;.mpc;.mka;.qcp;.amr;.awb;.voc;.vox"

        ' GetExtension returns "" when there is no extension, so the length test below makes such
        ' a file non-video. Only a whole listed extension counts as audio, so ".mp" does not.
        Dim fileExt As String = IO.Path.GetExtension(fileName)
        ' 如果大于两个字符说明存在扩展名
        Return fileExt.Length > 2 AndAlso Not (strAudios & ";").Contains(fileExt.ToLower() & ";")
    End Function
    ''' <summary>
    ''' The length is counted in UTF-16 bytes, two per character, and is rounded down to even.
    ''' Example: "abcdef" with length 7 is 12 bytes, over the limit, so 6 bytes are kept and
    ''' "abc..." is returned. The appended "..." lets the result exceed the limit.
    ''' </summary>
    Public Shared Function StringEncoding(ByVal src As String, ByVal length As Integer) As String
        Dim chArr As Char() = src.ToCharArray()
        Dim tmp As Byte() = Encoding.Unicode.GetBytes(chArr)
        If Encoding.Unicode.GetByteCount(src) > length Then
            Return Encoding.Unicode.GetString(tmp, 0, length - (length Mod 2)) & "..."
        End If
        Return Encoding.Unicode.GetString(tmp)
    End Function

    ''' <summary>
    ''' Computes exactly what StringEncoding does, so both return the same text for the same
    ''' arguments.
    ''' </summary>
    Public Shared Function TrimString(ByVal src As String, ByVal length As Integer) As String
        Dim chArr As Char() = src.ToCharArray()
        Dim tmp As Byte() = Encoding.Unicode.GetBytes(chArr)
        If Encoding.Unicode.GetByteCount(src) > length Then
            Return Encoding.Unicode.GetString(tmp, 0, length - (length Mod 2)) & "..."
        End If
        Return Encoding.Unicode.GetString(tmp)
    End Function
    Public Shared Sub SetLabelCenterInControl(ByVal lab As Control, ByVal control As Control)
        ' Shifting right by one halves the spare width. Example: a control 200 wide and a label 51
        ' wide give 149 >> 1 = 74. Only Left is set, and it is relative to the label's parent, so
        ' centring holds when the label sits inside that control.
        lab.Left = (control.Width - lab.Width) >> 1
    End Sub
    ''' <summary>
    ''' Returns True when Encoding.Default turns some character into more than one byte, such as a
    ''' CJK character under a double-byte system code page. Text that is pure ASCII returns False.
    ''' </summary>
    Public Shared Function CheckEncode(ByVal srcString As String) As Boolean
        Dim strLen As Integer = srcString.Length
        Dim bytesLen As Integer = System.Text.Encoding.Default.GetBytes(srcString).Length
        If strLen < bytesLen Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Example: 3725 gives 1 hour, then (3725 - 3600) / 60 floored is 2 minutes, then 125 - 120 = 5
    ''' seconds, so the result is "01:02:05". Hours of 100 or more simply print with more digits.
    ''' </summary>
    Public Shared Function returnFullTimes(ByVal theSecond As Integer) As String
        '保留秒数
        Dim SecondDisplay As Integer = 0
        '保留分钟
        Dim minuteDisplay As Integer = 0
        '保留小时
        Dim hourDisplay As Integer = 0
        '获得具体的小时数
        hourDisplay = CInt(Fix(Math.Floor(theSecond / 3600)))
        ' VB's "/" divides as Double, so the Math.Floor calls are what make the quotients whole
        ' numbers. The separate zero-minute branches give the same seconds as the general formula.
        Dim hourStr, minStr, SecondStr As String
        If hourDisplay > 0 Then
            '获取剩余秒数
            minuteDisplay = CInt(Fix((Math.Floor((theSecond - (hourDisplay * 3600)) / 60))))
            '获取具体的秒数
            If minuteDisplay > 0 Then
                SecondDisplay = theSecond - (hourDisplay * 3600) - (minuteDisplay * 60)
            Else
                SecondDisplay = theSecond - (hourDisplay * 3600)
            End If
        Else
            '获取剩余秒数
            minuteDisplay = CInt(Fix((Math.Floor(theSecond / 60))))
            '获取具体的秒数
            If minuteDisplay > 0 Then
                SecondDisplay = theSecond - (minuteDisplay * 60)
            Else
                SecondDisplay = theSecond
            End If
        End If
        hourStr = If(hourDisplay < 10, "0" & hourDisplay, hourDisplay.ToString)
        minStr = If(minuteDisplay < 10, "0" & minuteDisplay, minuteDisplay.ToString)
        SecondStr = If(SecondDisplay < 10, "0" & SecondDisplay, SecondDisplay.ToString)
        Return hourStr & ":" & minStr & ":" & SecondStr
    End Function
    ''' <summary>
    ''' 删除指定的文件目录
    ''' </summary>
    Public Shared Sub DeleteFolder(ByVal dir As String)
        ' Empties the folder but keeps it and every subfolder, because recursion only clears their
        ' contents. Any error ends that level silently and leaves the remaining entries in place.
        Try
            Dim d As String() = IO.Directory.GetFileSystemEntries(dir) '获取文件夹内的所有文件
            For Each driver As String In d
                If IO.File.Exists(driver) Then '如果是文件，直接取消文件的只读属性并删除该文件
                    Dim file As New IO.FileInfo(driver)
                    ' The flags enum's text contains "ReadOnly" when that bit is set. Setting
                    ' Normal clears every attribute, including hidden and system, before the
                    ' delete.
                    If Not file.Attributes.ToString.IndexOf("ReadOnly") = -1 Then
                        file.Attributes = IO.FileAttributes.Normal
                    End If
                    IO.File.Delete(driver)
                Else  '如果是文件夹，则递归将子文件夹内的文件删除
                    DeleteFolder(driver)
                End If
            Next
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' 删除指定的文件目录,并删除文件夹
    ''' </summary>
    ''' <param name="dir"></param>
    ''' <param name="type"></param>
    ''' <remarks></remarks>
    Public Shared Sub DeleteFolder(ByVal dir As String, ByVal type As Integer)
        ' The type argument is only passed on to the recursive calls. Directory.Delete removes
        ' only an empty folder, so it must follow the loop. A child that fails to empty stays
        ' behind, which makes the parent's delete fail as well, and that failure is swallowed.
        Try
            Dim d As String() = IO.Directory.GetFileSystemEntries(dir) '获取文件夹内的所有文件
            For Each driver As String In d
                If IO.File.Exists(driver) Then ' 如果是文件，直接取消文件的只读属性并删除该文件
                    Dim file As New IO.FileInfo(driver)
                    If Not file.Attributes.ToString.IndexOf("ReadOnly") = -1 Then
                        file.Attributes = IO.FileAttributes.Normal
                    End If
                    IO.File.Delete(driver)
                Else  ' 如果是文件夹，则递归将子文件夹内的文件删除
                    DeleteFolder(driver, type)
                End If
            Next
            IO.Directory.Delete(dir)
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub CopyFiles(ByVal varFromDirectory As String, ByVal varToDirectory As String)
        Try
            ' The destination is created even when the source is missing. Each recursive call has
            ' its own Try, so a failed subfolder is logged and the parent goes on with its other
            ' entries.
            IO.Directory.CreateDirectory(varToDirectory)
            If IO.Directory.Exists(varFromDirectory) Then
                Dim vardir As String() = IO.Directory.GetDirectories(varFromDirectory)
                If vardir.Length > 0 Then
                    For Each var As String In vardir
                        CopyFiles(var, varToDirectory & var.Substring(var.LastIndexOf("\")))
                    Next
                End If
                Dim files As String() = IO.Directory.GetFiles(varFromDirectory)
                If files.Length > 0 Then
                    For Each varfile As String In files
                        ' The appended piece starts with the backslash, so "C:\src\a.txt" copied
                        ' to "D:\dst" becomes "D:\dst\a.txt". File.Copy does not overwrite, so an
                        ' existing target throws and stops this level's remaining files.
                        IO.File.Copy(varfile, varToDirectory & varfile.Substring(varfile.LastIndexOf("\")))
                    Next
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("[ERROR]Failed to copy files, message:" & vbLf & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' 获得指定文件夹的大小
    ''' </summary>
    Public Shared Function GetDirectorySize(ByVal path As String) As Long
        ' Adds up every file length, including those in nested folders. There is no error
        ' handling, so a missing or unreadable folder throws to the caller.
        Dim size As Long = 0
        Dim di As New IO.DirectoryInfo(path)
        ' 获取文件
        For Each fi As IO.FileInfo In di.GetFiles()
            size += fi.Length
        Next
        ' 获取子文件夹
        For Each dirInfo As IO.DirectoryInfo In di.GetDirectories()
            size += GetDirectorySize(dirInfo.FullName)
        Next
        Return size
    End Function
    Public Shared Sub DelProcessByName(ByVal proName As String)
        ' proName is given without ".exe". Only processes whose main module path is exactly
        ' StartupPath\proName.exe are killed. Reading MainModule can throw for some processes, and
        ' that exception ends the loop, so later matches are not killed.
        Try
            Dim objProcess As Process() = Process.GetProcessesByName(proName)
            If objProcess IsNot Nothing Then
                For Each ob As Process In objProcess
                    If ob.MainModule.FileName = Application.StartupPath & "\" & proName & ".exe" Then
                        ob.Kill()
                    End If
                Next
            End If
        Catch
        End Try
    End Sub
End Class
