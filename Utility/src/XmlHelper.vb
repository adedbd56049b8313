' Reads and edits XML files by XPath. Each call loads the whole file, changes it in memory and
' saves it back, so no document state is kept between calls. Delete, Read, DeleteAllNode and
' GetNode swallow errors, while the other methods pass them to the caller. AddNode writes download
' entries with fixed child names, and checkValueExists and GetNode later look them up by those
' names.
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Public Class XmlHelper


    Public Sub New()

    End Sub
    ''' <summary>
    ''' 删除XML文件指定节点下指定的属性或节点。
    ''' </summary>
    ''' <param name="path">XML文件的虚拟绝对路径</param>
    ''' <param name="node">要删除的节点及其属性的路径</param>
    ''' <param name="attribute">要删除的节点属性，如果为空，则删除该节点</param>
    Public Shared Sub Delete(ByVal path As String, _
    ByVal node As String, ByVal attribute As String)
        Try
            Dim doc As New XmlDocument()
            ' Setting XmlResolver to Nothing stops the loader from fetching external DTDs or
            ' entities the file refers to; every method below does the same before loading.
            doc.XmlResolver = Nothing
            doc.Load(path)

            ' If the XPath matches nothing, xn is Nothing and the next member access throws; the
            ' empty Catch swallows that, and the file is not saved.
            Dim xn As XmlNode = doc.SelectSingleNode(node)
            Dim xe As XmlElement = DirectCast(xn, XmlElement)
            ' An empty attribute removes the whole element from its parent; otherwise only that
            ' attribute goes, e.g. node "/cfg/item" with attribute "id" leaves <item> in place
            ' without id.
            If attribute.Equals("") Then
                xn.ParentNode.RemoveChild(xn)
            Else
                xe.RemoveAttribute(attribute)
            End If

            doc.Save(path)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' 插入XML节点到XML文件
    ''' </summary>
    ''' <param name="path">XML文件的虚拟绝对路径</param>
    ''' <param name="node">要插入的节点路径及其属性</param>
    ''' <param name="element">元素名称</param>
    ''' <param name="attribute">要插入的属性名称，如果为空则插入元素</param>
    ''' <param name="value">元素或属性的值</param>
    Public Shared Sub Insert(ByVal path As String, ByVal node As String, _
    ByVal element As String, ByVal attribute As String, ByVal value As String)
        Try
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(path)
            Dim xn As XmlNode = doc.SelectSingleNode(node)
            ' An empty element with a named attribute sets that attribute on the selected node
            ' itself; if both are empty nothing changes, but the file is still rewritten.
            If element.Equals("") Then
                If Not attribute.Equals("") Then
                    Dim xe As XmlElement = DirectCast(xn, XmlElement)
                    xe.SetAttribute(attribute, value)
                End If
            Else
                ' With an element name, a new child is appended under the selected node, carrying
                ' value either as its text or as the one named attribute.
                Dim xe As XmlElement = doc.CreateElement(element)
                If attribute.Equals("") Then
                    xe.InnerText = value
                Else
                    xe.SetAttribute(attribute, value)
                End If
                xn.AppendChild(xe)
            End If

            doc.Save(path)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 读取节点或属性的值
    ''' </summary>
    ''' <param name="path">XML文件的路径</param>
    ''' <param name="node">欲读取的节点路径</param>
    ''' <param name="attribute">欲读取的属性名称，如果为空则读取节点的值</param>
    ''' <returns>节点值或属性值</returns>
    Public Shared Function Read(ByVal path As String, ByVal node As String, _
    ByVal attribute As String) As String
        Dim value As String = ""
        Try
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(path)

            Dim xn As XmlNode = doc.SelectSingleNode(node)
            If attribute.Equals("") Then
                value = xn.InnerText
            Else
                ' Attributes(attribute) gives Nothing for an absent attribute, so .Value throws
                ' and Read returns the empty string, the same result as a failed load or an empty
                ' value.
                value = xn.Attributes(attribute).Value
            End If
        Catch
        End Try
        Return value
    End Function

    ''' <summary>
    ''' 更新节点或属性的值
    ''' </summary>
    ''' <param name="path">XML文件的路径</param>
    ''' <param name="node">欲更改的节点路径</param>
    ''' <param name="attribute">欲更改的属性名称，如果为空则更新节点的值</param>
    ''' <param name="value">节点值或属性值要更新成的值</param>
    Public Shared Sub Update(ByVal path As String, ByVal node As String, _
    ByVal attribute As String, ByVal value As String)
        Try
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(path)
            ' The XPath must hit an element; a missing node gives Nothing, the member access
            ' throws, and the exception is rethrown to the caller.
            Dim xe As XmlElement = DirectCast(doc.SelectSingleNode(node), _
            XmlElement)
            If attribute.Equals("") Then
                xe.InnerText = value
            Else
                xe.SetAttribute(attribute, value)
            End If
            doc.Save(path)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends one entry named subNode under node. It holds element and attribute as attributes and
    ''' the other fields as child elements in a fixed order, all stored as the given strings.
    ''' </summary>
    Public Shared Sub AddNode(ByVal path As String, ByVal node As String, _
         ByVal subNode As String, _
    ByVal element As String, ByVal attribute As String, ByVal url As String, _
    ByVal index As String, ByVal savePath As String, ByVal canLoad As String, _
     ByVal DownLoadUrl As String, ByVal FileSize As String, _
     ByVal FileTitle As String, ByVal FileEx As String, ByVal FileLength As String)
        ' A missing file is created empty, so the length check below takes the fresh-document
        ' branch.
        If (Not File.Exists(path)) Then
            File.Create(path).Close()
        End If
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        If New FileInfo(path).Length = 0 Then
            Dim parent As XmlNode = doc
            ' Builds the node path as nested elements so that the XPath below finds it, e.g.
            ' "/List/Items" gives <List><Items/></List>; empty segments from leading or doubled
            ' slashes are dropped.
            For Each part As String In node.Split(New Char() {"/"c}, System.StringSplitOptions.RemoveEmptyEntries)
                parent = parent.AppendChild(doc.CreateElement(part))
            Next
        Else
            doc.Load(path)
        End If
        Dim xn As XmlNode = doc.SelectSingleNode(node)
        Dim UrlNode As XmlElement = doc.CreateElement(subNode)

        UrlNode.SetAttribute("element", element)
        UrlNode.SetAttribute("attribute", attribute)
        Dim xe_url As XmlElement = doc.CreateElement("url")
        xe_url.InnerText = url
        UrlNode.AppendChild(xe_url)
        Dim xe_index As XmlElement = doc.CreateElement("index")
        xe_index.InnerText = index
        UrlNode.AppendChild(xe_index)
        Dim xe_savePath As XmlElement = doc.CreateElement("savePath")
        xe_savePath.InnerText = savePath
        UrlNode.AppendChild(xe_savePath)
        Dim xe_canLoad As XmlElement = doc.CreateElement("CanLoad")
        xe_canLoad.InnerText = canLoad
        UrlNode.AppendChild(xe_canLoad)

        Dim xe_thumbnail As XmlElement = doc.CreateElement("Thumbnail")
        ' The thumbnail name comes from the save path's file name, e.g. "C:\video\a.mp4" gives
        ' "a.mp4.png".
        xe_thumbnail.InnerText = System.IO.Path.GetFileName(savePath) + ".png"
        UrlNode.AppendChild(xe_thumbnail)


        Dim xe_downLoadUrl As XmlElement = doc.CreateElement("DownLoadUrl")
        xe_downLoadUrl.InnerText = DownLoadUrl
        UrlNode.AppendChild(xe_downLoadUrl)
        Dim xe_FileSize As XmlElement = doc.CreateElement("FileSize")
        xe_FileSize.InnerText = FileSize
        UrlNode.AppendChild(xe_FileSize)
        Dim xe_FileTitle As XmlElement = doc.CreateElement("FileTitle")
        xe_FileTitle.InnerText = FileTitle
        UrlNode.AppendChild(xe_FileTitle)
        Dim xe_FileEx As XmlElement = doc.CreateElement("FileEx")
        xe_FileEx.InnerText = FileEx
        UrlNode.AppendChild(xe_FileEx)
        Dim xe_FileLength As XmlElement = doc.CreateElement("FileLength")
        xe_FileLength.InnerText = FileLength
        UrlNode.AppendChild(xe_FileLength)


        xn.AppendChild(UrlNode)
        doc.Save(path)
    End Sub

    ''' <summary>
    ''' Besides reporting a match, this marks the first entry whose savePath equals value as not
    ''' loadable: it sets that entry's CanLoad text to "False" and saves the file at once.
    ''' </summary>
    Public Shared Function checkValueExists(ByVal path As String, ByVal FirstNodeName As String, ByVal value As String) As Boolean
        Dim result As Boolean = False
        Dim XmlDoc As New XmlDocument()
        XmlDoc.XmlResolver = Nothing
        XmlDoc.Load(path)

        ' Every child of the top node and of each entry is cast to XmlElement, so only elements
        ' may appear there; a text or comment node makes the cast throw to the caller.
        For Each nodeone As XmlNode In XmlDoc.SelectSingleNode(FirstNodeName).ChildNodes
            Dim xe As XmlElement = DirectCast(nodeone, XmlElement)
            Dim nodelist_fir As XmlNodeList = xe.ChildNodes
            For Each nodetwo As XmlNode In xe
                Dim xe2 As XmlElement = DirectCast(nodetwo, XmlElement)
                If xe2.Name = "savePath" AndAlso xe2.InnerText = value Then
                    For Each node_inner As XmlNode In xe
                        Dim xe3 As XmlElement = DirectCast(node_inner, XmlElement)
                        If xe3.Name = "CanLoad" Then
                            xe3.InnerText = "False"
                            XmlDoc.Save(path)
                            ' Exit For leaves only the CanLoad search; the Return below ends both
                            ' outer loops, so only the first matching entry is changed.
                            Exit For
                        End If
                    Next
                    Return True
                End If
            Next
        Next
        Return result
    End Function

    ''' <summary>
    ''' RemoveAll clears the node's children and attributes but keeps the node, so later AddNode
    ''' calls can still append under it; a missing file or node changes nothing.
    ''' </summary>
    Public Shared Sub DeleteAllNode(ByVal path As String, ByVal node As String)
        Try
            If File.Exists(path) Then
                Dim doc As New XmlDocument()
                doc.XmlResolver = Nothing
                doc.Load(path)
                doc.SelectSingleNode(node).RemoveAll()
                doc.Save(path)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function getCount(ByVal path As String, ByVal node As String) As Integer
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.Load(path)
        ' ChildNodes counts every child node, including any text or comment nodes, not only entry
        ' elements.
        Return doc.SelectSingleNode(node).ChildNodes.Count
    End Function

    ''' <summary>
    ''' Scans every entry named subNode and copies its known fields into the ByRef arguments. Later
    ''' matches overwrite earlier ones, absent fields leave the caller's values unchanged, and an
    ''' error keeps whatever was filled so far.
    ''' </summary>
    Public Shared Sub GetNode(ByVal path As String, ByVal node As String, ByVal subNode As String, _
                                   ByRef DownLoadUrl As String, ByRef FileSize As String, _
                                   ByRef index As String, ByRef url As String, ByRef savePath As String, _
ByRef FileTitle As String, ByRef FileEx As String, ByRef FileLength As String, ByRef CanLoad As String)

        Try
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(path)

            For Each xn As XmlNode In doc.SelectSingleNode(node).ChildNodes
                Dim xe As XmlElement = DirectCast(xn, XmlElement)
                If xe.Name = subNode Then
                    For Each child As XmlNode In xe.ChildNodes
                        Dim xechild As XmlElement = DirectCast(child, XmlElement)

                        If xechild.Name = "url" Then
                            url = xechild.InnerText
                        ElseIf xechild.Name = "index" Then
                            index = xechild.InnerText
                        ElseIf xechild.Name = "savePath" Then
                            savePath = xechild.InnerText
                        ElseIf xechild.Name = "DownLoadUrl" Then
                            DownLoadUrl = xechild.InnerText
                        ElseIf xechild.Name = "FileSize" Then
                            FileSize = xechild.InnerText
                        ElseIf xechild.Name = "FileTitle" Then
                            FileTitle = xechild.InnerText
                        ElseIf xechild.Name = "FileEx" Then
                            FileEx = xechild.InnerText
                        ElseIf xechild.Name = "FileLength" Then
                            FileLength = xechild.InnerText
                        ElseIf xechild.Name = "CanLoad" Then
                            CanLoad = xechild.InnerText
                        End If
                    Next
                End If
            Next
            Exit Sub
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Each import passes the path as an ANSI string using stdcall; the pointer argument is handed
    ''' to the native code as is.
    ''' </summary>
    <DllImport("XMLProfileDll.dll", EntryPoint:="praseDVDXMLFolder", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function praseDVDXMLFolder(ByVal xmlFolder As String, ByVal groupDVDInfo As IntPtr) As Integer
    End Function

    <DllImport("XMLProfileDll.dll", EntryPoint:="praseDVDMenuXmlFile", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function praseXMLFile(ByVal xml As String, ByVal profile As IntPtr) As Integer
    End Function

    <DllImport("XMLProfileDll.dll", EntryPoint:="_praseXMLFolder@8", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function praseXMLFolder(ByVal xmlFolder As String, ByVal gprofile As IntPtr) As Integer
    End Function
End Class
