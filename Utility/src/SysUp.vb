' Checks a remote UpdateList.xml for a newer release and compares file lists to find what needs
' updating. LoadUpdateXML reads the release settings and builds UpdateXMLUrl and the temp folder
' path. It then fills the shared AutoVersion, UpdateMD5 and UpdateFile from the server XML.
' NeedUpdate runs that load and compares AutoVersion with the local version, and
' DownAutoUpdateFile depends on the UpdateXMLUrl the load sets. CheckForUpdate works apart from
' these, diffing two XML files already on disk by Name and Ver through CompareVer, and all update
' state sits in shared fields that every caller sees.
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Public Class SysUp
    Implements IDisposable

    Private Shared _updaterUrl As String
    Private Shared _autoVersion As String
    Private component As New Component()
    Private disposed As Boolean
    Private handle As IntPtr
    Public Shared IsInit As Boolean
    Public Shared IsNew As Boolean
    Public Shared IsPingUpdateUrl As Boolean
    Public Shared isUpdate As Boolean
    Private Shared _localMD5 As String
    ''' <summary>
    ''' Set by LoadUpdateXML to Personal folder\CompanyName\ProductName, and that method also
    ''' creates the folder.
    ''' </summary>
    Public Shared tempUpdatePath As String
    Private Shared _updateFile As String
    Private Shared _updateMD5 As String
    Private Shared _updateVersion As String
    Public Shared UpdateXMLUrl As String
    Public Shared htUpdateList As New List(Of String)
    Public Shared IsSelectUpdate As Boolean = True

    ''' <summary>
    ''' Returns -1 when either file is missing. Otherwise it returns the number of server entries
    ''' that are absent locally or carry a higher Ver, and listFile holds those names in server
    ''' order. Both files need an AutoUpdater/Files node whose every child has Name and Ver, or the
    ''' lookups throw.
    ''' </summary>
    Public Shared Function CheckForUpdate(ByVal serverXmlFile As String, ByVal localXmlFile As String, _
                                        <Out()> ByRef listFile As List(Of String)) As Integer
        listFile = New List(Of String)
        If (Not File.Exists(localXmlFile)) OrElse (Not File.Exists(serverXmlFile)) Then
            Return -1
        End If
        Dim serverDoc As New XmlDocument()   '定义服务器文件xml操作对象
        Dim localDoc As New XmlDocument()    '定义本地文件xml操作对象
        serverDoc.Load(serverXmlFile)   '加载服务器文件xml
        localDoc.Load(localXmlFile)     '加载本地文件xml
        Dim serverNodes As XmlNodeList = serverDoc.SelectSingleNode("AutoUpdater/Files").ChildNodes     '获取服务器文件根节点查询对象
        Dim localNodes As XmlNodeList = localDoc.SelectSingleNode("AutoUpdater/Files").ChildNodes     '获取本地文件根节点查询对象
        Dim localCount As Integer = 0
        ' Flat list of name, version, name, version, so a name found at index k has its version at
        ' k + 1.
        Dim localArList As New ArrayList '用于存取本地文件列表的暂存队列
        For i As Integer = 0 To localNodes.Count - 1
            Dim localFileName As String = localNodes.Item(i).Attributes("Name").Value.Trim()    '本地文件名称
            Dim localFileVer As String = localNodes.Item(i).Attributes("Ver").Value.Trim()  '本地文件版本
            localArList.Add(localFileName)  ' 将本地文件列表放入队列
            localArList.Add(localFileVer)   '将文件本地文件版本放入队列
        Next
        For i As Integer = 0 To serverNodes.Count - 1
            Dim serverFileName As String = serverNodes.Item(i).Attributes("Name").Value.Trim()  '获取每个文件节点的文件名称
            Dim serverFileVer As String = serverNodes.Item(i).Attributes("Ver").Value.Trim()    '获取每个文件节点的版本号

            '检测文件是否存在,存在返回下标
            Dim indexVersion As Integer = localArList.IndexOf(serverFileName)
            ' Example: local A 1.0, server A 1.1 and B 2.0; B is not found and A's 1.1 beats 1.0,
            ' so listFile is A, B and the result is 2. If a name is listed twice locally, IndexOf
            ' uses the first.
            If indexVersion = -1 Then
                '不存在该文件
                listFile.Add(serverFileName)
                localCount += 1
            ElseIf indexVersion > -1 AndAlso CompareVer(serverFileVer, localArList(indexVersion + 1).ToString()) > 0 Then
                '存在该文件，需检测版本版本  返回1 则表示文件需更新
                listFile.Add(serverFileName)
                localCount += 1
            End If
        Next
        Return localCount
    End Function

    ''' <summary>
    ''' Compares dotted versions part by part as integers, counting a missing part as 0, so 1.2.10
    ''' beats 1.2.9 and 1.2 equals 1.2.0. If any compared part, even an empty one, fails to parse,
    ''' the result is the string comparison of the whole values; a positive result means a is newer.
    ''' </summary>
    Private Shared Function CompareVer(ByVal a As String, ByVal b As String) As Integer
        Dim pa() As String = a.Split("."c)
        Dim pb() As String = b.Split("."c)
        For i As Integer = 0 To Math.Max(pa.Length, pb.Length) - 1
            Dim na As Integer = 0
            Dim nb As Integer = 0
            If i < pa.Length AndAlso Not Integer.TryParse(pa(i), na) Then Return a.CompareTo(b)
            If i < pb.Length AndAlso Not Integer.TryParse(pb(i), nb) Then Return a.CompareTo(b)
            If na <> nb Then Return na.CompareTo(nb)
        Next
        Return 0
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The disposed flag makes later calls do nothing. The component is released only on the
    ''' Dispose() path, while the native handle is closed on the first call either way and then
    ''' zeroed.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)
        If Not disposed Then
            If disposing Then component.Dispose()
            CloseHandle(handle)
            handle = IntPtr.Zero
        End If
        disposed = True
    End Sub

    ''' <summary>
    ''' Needs UpdateXMLUrl from LoadUpdateXML. A first request reads only the response length, and
    ''' the file is saved as downpath/UpdateList.xml only when that length is positive, so a
    ''' reported -1 or 0 saves nothing. Any failure ends the method quietly.
    ''' </summary>
    Public Shared Sub DownAutoUpdateFile(ByVal downpath As String)
        If Not Directory.Exists(downpath) Then Directory.CreateDirectory(downpath)

        Dim serverFile As String = downpath & "/UpdateList.xml"     '用于存储远程文件列表
        Try
            Dim myred As HttpWebRequest = CType(WebRequest.Create(UpdateXMLUrl), HttpWebRequest)
            Dim size As Long
            Using resp As WebResponse = myred.GetResponse()
                size = resp.ContentLength
            End Using
            If size > 0 Then
                Try
                    Dim wc As New WebClient()
                    wc.DownloadFile(UpdateXMLUrl, serverFile)
                Catch
                End Try
            End If
        Catch
            Return
        End Try
    End Sub

    ''' <summary>
    ''' UpgradeURL is joined to UpdateList.xml with no separator, so it must end in one for the name
    ''' to fall inside that path.
    ''' </summary>
    Public Shared Sub LoadUpdateXML()
        UpdateVersion = AppInfo.ReleaseInfo.Version
        UpdaterUrl = AppInfo.ReleaseInfo.UpgradeURL
        UpdateXMLUrl = UpdaterUrl + "UpdateList.xml"
        tempUpdatePath = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\" + AppInfo.ReleaseInfo.CompanyName + "\" + AppInfo.ReleaseInfo.ProductName
        If Not Directory.Exists(tempUpdatePath) Then Directory.CreateDirectory(tempUpdatePath)
        Try
            Dim updateClient As New WebClient()
            Dim canRead As Boolean
            ' The stream is opened only to test that the URL can be read; XElement.Load then
            ' fetches the XML a second time.
            Using s As Stream = updateClient.OpenRead(UpdateXMLUrl)
                canRead = s.CanRead
            End Using
            If canRead Then
                ' Nothing in this method sets IsPingUpdateUrl back to False, so once True it stays
                ' True.
                IsPingUpdateUrl = True
                Dim data As XElement = XElement.Load(UpdateXMLUrl)
                ' Each loop keeps the last match, so when there are several Application/Version,
                ' Files/MD5 or Files/Name elements only the final one is kept. With none, the
                ' earlier value remains.
                For Each verEle As XElement In From ele In data.Elements("Application") _
                                               From eleC As XElement In ele.Elements("Version") _
                                               Select eleC
                    AutoVersion = verEle.Value
                Next
                For Each md5Ele As XElement In From ele In data.Elements("Files") _
                                               From eleC As XElement In ele.Elements("MD5") _
                                               Select eleC
                    UpdateMD5 = md5Ele.Value
                Next
                For Each nameEle As XElement In From ele In data.Elements("Files") _
                                                From eleC As XElement In ele.Elements("Name") _
                                                Select eleC
                    UpdateFile = nameEle.Value
                Next
            End If
        Catch ex As Exception
            ' Network and XML errors are only traced, and the shared fields keep what they held
            ' before.
            Trace.WriteLine("[ERROR]Failed get version info, error:" + ControlChars.Lf + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the server's AutoVersion, trimmed, is a higher version than the local
    ''' release version, compared number by number. An empty AutoVersion gives False.
    ''' </summary>
    Public Shared Function NeedUpdate() As Boolean
        ' Each call fetches the server XML again. If that fetch fails, the AutoVersion from an
        ' earlier load is still the one compared.
        LoadUpdateXML()
        Dim needNew As Boolean = False
        If Not IsPingUpdateUrl Then needNew = False
        If String.IsNullOrEmpty(AutoVersion) Then
            Return False
        Else
            ' Example: server 2.1 against local 2.0.9 gives a positive CompareVer, so True; 2.0
            ' against 2.0.0 gives 0, so False.
            If Not (CompareVer(AutoVersion.Trim, UpdateVersion.Trim) > 0) Then
                Return False
            Else
                needNew = True
                Return needNew
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes the current IsSelectUpdate into every Updater/IsSelectUpdate element of
    ''' UpdateList.xml in the startup folder and saves the file. The file must exist, and when no
    ''' element matches it is saved unchanged.
    ''' </summary>
    Public Shared Sub SaveXmlSelectUpdate()
        Dim UpdaterXml As String = Application.StartupPath & "\UpdateList.xml"
        Dim doc As XElement = XElement.Load(UpdaterXml)
        For Each ele As XElement In From eleC In doc.Elements("Updater") _
                                    From eleeC As XElement In eleC.Elements("IsSelectUpdate") _
                                    Select eleeC
            ele.SetValue(IsSelectUpdate)
        Next
        doc.Save(UpdaterXml)
    End Sub

    ''' <summary>
    ''' Filled by LoadUpdateXML and compared against UpdateVersion by NeedUpdate.
    ''' </summary>
    Public Shared Property AutoVersion() As String
        Get
            Return _autoVersion
        End Get
        Set(ByVal value As String)
            _autoVersion = value
        End Set
    End Property

    Public Shared Property LocalMD5() As String
        Get
            Return _localMD5
        End Get
        Set(ByVal value As String)
            _localMD5 = value
        End Set
    End Property

    Public Shared Property UpdateFile() As String
        Get
            Return _updateFile
        End Get
        Set(ByVal value As String)
            _updateFile = value
        End Set
    End Property

    Public Shared Property UpdateMD5() As String
        Get
            Return _updateMD5
        End Get
        Set(ByVal value As String)
            _updateMD5 = value
        End Set
    End Property

    Public Shared Property UpdaterUrl() As String
        Get
            Return _updaterUrl
        End Get
        Set(ByVal value As String)
            _updaterUrl = value
        End Set
    End Property

    Public Shared Property UpdateVersion() As String
        Get
            Return _updateVersion
        End Get
        Set(ByVal value As String)
            _updateVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Win32 CloseHandle, which Dispose calls on the stored handle.
    ''' </summary>
    <DllImport("Kernel32", EntryPoint:="CloseHandle")> _
    Private Shared Function CloseHandle(ByVal handle As IntPtr) As Boolean
    End Function

End Class
