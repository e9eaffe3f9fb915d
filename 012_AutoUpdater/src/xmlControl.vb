Imports System.IO
Imports System.Xml

''' <summary>
''' Keeps a local XML record of the installed version and appends an entry to it after each update.
''' </summary>
Public Class xmlControl

    '创建VersionControl.xml文件
    Private Sub CreatXml(ByVal FileName As String)
        ' The new file holds a declaration and an "item" root with an empty "version" child and an
        ' "item2" child, so it has the two root children that LoadVersion requires.
        Dim doc As XmlDocument = New XmlDocument
        Dim xmldecl As XmlDeclaration
        xmldecl = doc.CreateXmlDeclaration("1.0", "utf-8", "")
        doc.AppendChild(xmldecl)
        Dim root As XmlElement = doc.CreateElement("item")
        doc.AppendChild(root)
        Dim child1 As XmlElement = doc.CreateElement("version")
        child1.InnerText = ""
        root.AppendChild(child1)
        Dim child2 As XmlElement = doc.CreateElement("item2")
        root.AppendChild(child2)
        doc.Save(FileName)
    End Sub

    'VersionControl.xml版本信息
    Public Function LoadVersion(ByVal FileName As String) As String
        Dim doc As XmlDocument = New XmlDocument
        If System.IO.File.Exists(FileName) Then
            doc.XmlResolver = Nothing
            doc.Load(FileName)
            ' A file with no root, or with fewer than two root children, is deleted and rebuilt
            ' empty, and "" is returned as the version.
            If doc.ChildNodes.Count < 2 Then
                System.IO.File.Delete(FileName)
                CreatXml(FileName)
                Return ""
            Else
                If doc.ChildNodes(1).ChildNodes.Count < 2 Then
                    System.IO.File.Delete(FileName)
                    CreatXml(FileName)
                    Return ""
                Else
                    Return doc.ChildNodes(1).ChildNodes(0).InnerText.Trim
                End If
            End If
        Else
            CreatXml(FileName)
            Return ""
        End If
    End Function

    '增加更新日期记录
    Public Sub AddUpdateLog(ByVal FileName As String, ByVal NewVersion As String, ByVal Desc As String)

        Dim doc As XmlDocument = New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(FileName)
        ' The version node is overwritten, then a log element named "h" plus the current child
        ' count is appended, e.g. "h2" on a fresh file, then "h3", holding the short date, a line
        ' feed and the description.
        doc.ChildNodes(1).ChildNodes(0).InnerText = NewVersion
        Dim root As XmlElement = doc.CreateElement("h" & doc.ChildNodes(1).ChildNodes.Count)
        root.InnerText = Date.Now.ToShortDateString + vbLf + Desc
        doc.ChildNodes(1).AppendChild(root)
        doc.Save(FileName)
    End Sub


End Class
