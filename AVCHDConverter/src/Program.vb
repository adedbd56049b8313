' Main starts the converter only when no other copy of the program is running. It then stops
' leftover ffenc/ffdec tools from its own folder, sets up logging, and copies the OS-specific
' libx265 build into place. After that it loads settings, languages and skins, checks registration
' and runs MainForm, and it calls ExitHandle once that window closes. Settings held in SysSetInfo
' must be loaded before IsRegist and the temp folder are read. Each early Return skips both
' MainForm and ExitHandle.
Imports System.IO
Imports System.Diagnostics
Imports System.Runtime
Imports WELVALIX.SkinsManager
Imports AppInfo
Imports System.Runtime.InteropServices
Imports CommonLibrary

Imports MessageManager


''' <summary>
''' Startup entry point. It allows one running copy, clears leftover encoder tools, prepares logging
''' and the codec library, loads settings and skins, runs the main window and cleans up after it
''' closes.
''' </summary>
Module Program

    ''' <summary>
    ''' When no other copy runs, this also kills every "ffmetadata" process whatever its folder. Kill
    ''' failures are only logged. The result is True when another process shares this program's
    ''' name, even one started from a different folder.
    ''' </summary>
    Function CheckRuning() As Boolean
        Dim procArray() As Process = Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName)
        If Not procArray Is Nothing Then
            For Each proc As Process In procArray
                ' The current process is in the array too, so it is excluded by Id; the first
                ' other match returns at once and skips the ffmetadata cleanup below.
                If proc.Id <> Process.GetCurrentProcess.Id Then
                    Return True
                End If
            Next
        End If

        procArray = Process.GetProcessesByName("ffmetadata")
        If Not procArray Is Nothing Then

            ' Each Kill has its own Try, so one failure does not stop the remaining ffmetadata
            ' processes from being killed.
            For Each proc As Process In procArray
                Try
                    proc.Kill()
                Catch ex As Exception
                    LogManager.WriteLineError("Failed to kill ffmetadata.exe. " + ex.Message)
                End Try
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Stops only the ffenc and ffdec processes whose executable is in the startup folder, so
    ''' copies started from elsewhere keep running; it runs at startup and again from ExitHandle.
    ''' </summary>
    Private Sub ClearCodec()

        Dim pro_enc() As Process = Process.GetProcessesByName("ffenc")
        Dim pro_dec() As Process = Process.GetProcessesByName("ffdec")

        ' KillEqualsProcess compares paths with String.Equals, which is ordinal and
        ' case-sensitive: "C:\App\ffenc.exe" does not match "c:\app\ffenc.exe".
        KillEqualsProcess(pro_enc, Application.StartupPath & "\ffenc.exe")
        KillEqualsProcess(pro_dec, Application.StartupPath & "\ffdec.exe")


    End Sub

    ''' <summary>
    ''' Runs after MainForm closes. One Try covers every step, so an exception stops the steps after
    ''' it and is logged with the temp-file message.
    ''' </summary>
    Private Sub ExitHandle()
        Try
            ClearCodec()
            If ConverterManager.IsConverting Then
                ConverterManager.FunctionIdens = 1
            End If
            SysSetInfo.SaveSteup()
            EncoderDLL.Destory()
            If Directory.Exists(SysSetInfo.SysUserSetInfo.TempFileDir) Then
                ' The True argument deletes the folder with all its files and subfolders.
                IO.Directory.Delete(SysSetInfo.SysUserSetInfo.TempFileDir, True)
            End If

        Catch ex As Exception
            LogManager.WriteLineError("Failed to delete temp file, error:" & vbLf & ex.Message)
        End Try
    End Sub

    Private Sub KillEqualsProcess(pro_enc() As Process, ByVal fileName As String)
        For Each proc As Process In pro_enc
            Try
                ' Reading MainModule can throw Win32Exception; the outer Catch then skips only
                ' that process.
                If proc.MainModule.FileName.Equals(fileName) Then
                    Try
                        proc.Kill()
                    Catch ex As Exception
                        ' A failed Kill is not retried; instead the user gets one message box for
                        ' each process that could not be ended.
                        MessageBox.Show("Please end the process of " _
                                        & Path.GetFileName(proc.MainModule.FileName) _
                                        & " in Task Manager, error:" & vbLf & " " & ex.Message, _
                                         "Message")
                    End Try
                End If
            Catch ex As System.ComponentModel.Win32Exception
                ' The module of another user's process, or of one of other bitness, can't be read;
                ' such a process is not this folder's.
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for dialogs such as the ones MessageBox and
    ''' Regist show.
    ''' </summary>
    <STAThread()>
    Public Sub Main(argv() As String)
        ' Both calls must run before any window is created; SetCompatibleTextRenderingDefault
        ' throws if a window already exists.
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        If CheckRuning() Then
            MessageBox.Show("Program is running!")
            ShowWindow(ReleaseInfo.CompanyName & " " & ReleaseInfo.ProductName)
        Else
            ' Only after the single-instance check, so a second launch leaves the running copy's
            ' encoder tools alone.
            ClearCodec()
            Try
                Dim logPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Log Files"
                If Not Directory.Exists(logPath) Then
                    Directory.CreateDirectory(logPath)
                End If
                ' ClearLog empties the file at each start, so the log holds only the current
                ' session.
                LogManager.SetLogFile(logPath & "\VideoConverter_LM.log")
                LogManager.ClearLog()
                ' Only the key "debug" is acted on, trimmed and case-insensitive; other keys and
                ' all values are ignored. Errors here are only shown, and startup continues.
                Dim argvs As Dictionary(Of String, String) = ArgvManager.GetParameters(argv)
                If Not (argvs Is Nothing) AndAlso argvs.Count > 0 Then
                    For Each tmp As String In argvs.Keys
                        Select Case tmp.Trim.ToLower
                            Case "debug"
                                LogManager.IsDebug = True
                            Case Else
                        End Select
                    Next
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            
            Try
                Dim xpTmp As Integer = System.Environment.OSVersion.Version.Major
                ' A major version below 6 means a Windows release older than Vista. For example,
                ' XP (5.1) gets libx265_xp.dll and Windows 7 (6.1) gets libx265_7.dll. If the
                ' source file is missing, the existing libx265.dll stays.
                If Int32.Parse(xpTmp.ToString) < 6 Then
                    If File.Exists(Application.StartupPath & "\libx265_xp.dll") Then
                        File.Copy(Application.StartupPath & "\libx265_xp.dll", Application.StartupPath & "\libx265.dll", True)
                    End If
                Else
                    If File.Exists(Application.StartupPath & "\libx265_7.dll") Then
                        File.Copy(Application.StartupPath & "\libx265_7.dll", Application.StartupPath & "\libx265.dll", True)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Configure file failed, please reinstall the program. Error :" & ex.Message, "Information")
                Return
            End Try
            Try
                SysSetInfo.LoadSysSetInfo()

                FormStyleFunc.Icon = My.Resources.AvchdConverter
                WELVALIX.SkinsManager.SkinOption.LoadLanguages(Application.StartupPath & "\lang")
                WELVALIX.SkinsManager.SkinOption.LoadSkins(Application.StartupPath & "\skins")
                ' The skin and language lists are loaded from their folders first; this call then
                ' picks "default" and "en_us" from them.
                WELVALIX.SkinsManager.SkinOption.SetInfo("default", "en_us")
                WELVALIX.SkinsManager.SkinOption.Icon = My.Resources.AvchdConverter

                ' A value of 0 shows the Regist dialog modally before CheckRegister runs; -1
                ' afterwards ends startup.
                If SysSetInfo.SysUserSetInfo.IsRegist = 0 Then
                    Dim stateReg As New Regist
                    stateReg.SR = True
                    stateReg.ShowDialog()
                End If
                Dim ver As Version = Environment.OSVersion.Version
                RegistInfo.CheckRegister(Nothing, Nothing)
                If SysSetInfo.SysUserSetInfo.IsRegist = -1 Then
                    MessageBox.Show("System has been broken!", "Error")
                    Application.Exit()
                    ' Application.Exit does not leave Main; this Return is what keeps MainForm
                    ' from being run.
                    Return
                End If
                ' This is set only when every step above has succeeded.
                SysSetInfo.LoadSucess = True
            Catch ex As Exception
                MessageBox.Show("Failed to in Initialization, error:" & vbLf _
                                & ex.Message, "Error")
                Application.Exit()
                Return
            End Try


            Dim form As New MainForm
            ' Run blocks until MainForm closes; only then does ExitHandle run.
            Application.Run(form)


            ExitHandle()
        End If

    End Sub
    ''' <summary>
    ''' The Integer IsRegist converts to True for any nonzero value, so Regist is shown non-modally
    ''' unless it is 0. The function returns Nothing.
    ''' </summary>
    Private Function StateReg() As Object
        If SysSetInfo.SysUserSetInfo.IsRegist Then
            Dim regForm As New Regist
            regForm.SR = True
            regForm.Show()
        End If
    End Function

    ''' <summary>
    ''' Repeats the startup sequence of Main, but it always shows Regist non-modally and continues
    ''' to LoadSucess after calling Application.Exit. It returns Nothing.
    ''' </summary>
    Private Function AnonymousMethod1() As Object
        Try
            SysSetInfo.LoadSysSetInfo()

            FormStyleFunc.Icon = My.Resources.AvchdConverter
            WELVALIX.SkinsManager.SkinOption.LoadLanguages(Application.StartupPath & "\lang")
            WELVALIX.SkinsManager.SkinOption.LoadSkins(Application.StartupPath & "\skins")
            WELVALIX.SkinsManager.SkinOption.SetInfo("default", "en_us")
            WELVALIX.SkinsManager.SkinOption.Icon = My.Resources.AvchdConverter

            Dim stateReg As New Regist
            stateReg.SR = True
            stateReg.Show()
            Dim ver As Version = Environment.OSVersion.Version
            RegistInfo.CheckRegister(Nothing, Nothing)
            If SysSetInfo.SysUserSetInfo.IsRegist = -1 Then
                MessageBox.Show("System has been broken!", "Error")
                Application.Exit()
            End If
            SysSetInfo.LoadSucess = True
        Catch ex As Exception
            MessageBox.Show("Failed to in Initialization, error:" & vbLf _
                            & ex.Message, "Error")
            Application.Exit()
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Two 32-bit fields, laid out in declaration order as VB structures are by default.
    ''' </summary>
    Private Structure POINT
        Public x As Int32
        Public y As Int32
    End Structure
    ''' <summary>
    ''' The body is empty, so the call in Main after "Program is running!" performs no action.
    ''' </summary>
    Public Sub ShowWindow(ByVal name As String)
    End Sub

End Module
