Imports System.IO
Imports System.Xml.Serialization
Imports MessageManager

Namespace Global.AppInfo
    ''' <summary>
    ''' The user's settings. LoadSysSetInfo reads them from Setting.xml in the user's application
    ''' data folder (Company\Product), keeps the defaults when the file is missing or unreadable,
    ''' and makes the working folders; SaveSteup writes them back there.
    ''' </summary>
    Public Class SysSetInfo
        Private Const SetFileName As String = "Setting.xml"
        Public Shared SysUserSetInfo As New UserSetInfo()
        ''' <summary>Set by Program.Main once settings and licence state are ready.</summary>
        Public Shared LoadSucess As Boolean

        Public Class UserSetInfo
            ''' <summary>0 registered, 1 unregistered, -1 broken. Only RegistInfo sets it; never saved.</summary>
            <XmlIgnore()> Public IsRegist As Integer = 1
            ''' <summary>Ticked on the first start. The box is made unticked, so only this value ticks it in MainForm_Load.</summary>
            Public IsApplyToAll As Boolean = True
            Public IsMergeFiles As Boolean
            Public IsShowMessageNext As Boolean = True
            Public VideTypeId As Integer
            Public RecentList As New List(Of Integer)
            Public Options As New OptionsInfo()
            ''' <summary>Folders ending with a separator, made at each load; not saved.</summary>
            <XmlIgnore()> Public SetInfoFileDir As String
            <XmlIgnore()> Public TempFileDir As String
            <XmlIgnore()> Public MetaDataNewPicture As String
        End Class

        Public Class OptionsInfo
            Public OutPutPath As String
            Public SkinStr As String = "default"
            Public LangStr As String = "en_us"
            Public PicFormat As String = "jpg"
            Public SnapShotDir As String
            Public UseAutoUpdate As Boolean = True
        End Class

        Public Shared Sub LoadSysSetInfo()
            Dim sep As Char = Path.DirectorySeparatorChar
            Dim dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ReleaseInfo.CompanyName, ReleaseInfo.ProductName) & sep
            Dim info As New UserSetInfo()
            If File.Exists(dir & SetFileName) Then
                Try
                    Using fs As FileStream = File.OpenRead(dir & SetFileName)
                        info = CType(New XmlSerializer(GetType(UserSetInfo)).Deserialize(fs), UserSetInfo)
                    End Using
                Catch ex As Exception
                    LogManager.WriteLineError("Failed to read settings, defaults used, error:" & vbLf & ex.Message)
                End Try
            End If
            info.SetInfoFileDir = dir
            info.TempFileDir = dir & "Temp" & sep
            info.MetaDataNewPicture = info.TempFileDir & "MetaData" & sep
            Dim docs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), ReleaseInfo.ProductName)
            If String.IsNullOrEmpty(info.Options.OutPutPath) Then info.Options.OutPutPath = Path.Combine(docs, "Output")
            If String.IsNullOrEmpty(info.Options.SnapShotDir) Then info.Options.SnapShotDir = Path.Combine(docs, "Snapshot")
            For Each d As String In {info.TempFileDir, info.Options.OutPutPath, info.Options.SnapShotDir}
                Directory.CreateDirectory(d)
            Next
            SysUserSetInfo = info
        End Sub

        Public Shared Sub SaveSteup()
            Directory.CreateDirectory(SysUserSetInfo.SetInfoFileDir)
            Using fs As FileStream = File.Create(SysUserSetInfo.SetInfoFileDir & SetFileName)
                Dim xs As New XmlSerializer(GetType(UserSetInfo))
                xs.Serialize(fs, SysUserSetInfo)
            End Using
        End Sub
    End Class
End Namespace
