Imports System.Xml
Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Reads the update manifests, works out which local files are missing or out of date, and reports
''' file version strings; every method takes its paths or lists from the caller and keeps no state
''' between calls.
''' </summary>
Public Class VersionControl


    '读VersionControl.xml版本信息
    Public Sub LastVersion(ByVal FileName As String, ByRef NewVersion As String, ByRef Process As String, ByRef Desc As String)
        Dim doc As New XmlDocument
        ' Clearing the resolver stops the loader from fetching external DTDs or entities named in
        ' the file.
        doc.XmlResolver = Nothing
        doc.Load(FileName)
        ' ChildNodes(0) is taken to be the XML declaration and ChildNodes(1) the root, so fewer
        ' than two nodes means there is no root and a fixed executable name is used as the default
        ' process.
        If doc.ChildNodes.Count < 2 Then
            NewVersion = ""
            Process = "Dentist.exe"
        Else
            If doc.ChildNodes(1).ChildNodes.Count < 1 Then
                NewVersion = ""
            Else
                ' The root's first child holds the version in its first child and the description
                ' in its second; when the root has no children, Desc keeps whatever the caller
                ' passed in.
                NewVersion = doc.ChildNodes(1).ChildNodes(0).ChildNodes(0).InnerText.Trim
                Desc = doc.ChildNodes(1).ChildNodes(0).ChildNodes(1).InnerText.Trim
            End If
            ' The process name comes from the root's third child; a missing or blank third child
            ' yields an empty name rather than the default.
            If doc.ChildNodes(1).ChildNodes.Count < 3 OrElse doc.ChildNodes(1).ChildNodes(2).InnerText.Trim.Length = 0 Then
                Process = ""
            Else
                Process = doc.ChildNodes(1).ChildNodes(2).InnerText.Trim
            End If
        End If
    End Sub


    '读VersionList.xml需要更新文件列表
    Public Function LoadFileList(ByVal FileName As String) As ArrayList
        Dim doc As New XmlDocument
        Dim Count As Integer = 0
        Dim FileList As New ArrayList
        doc.XmlResolver = Nothing
        doc.Load(FileName)
        ' Entries come from the root's second child, one string per grandchild; with no second
        ' child an empty list is returned.
        If doc.ChildNodes(1).ChildNodes.Count < 2 Then Return FileList
        For Count = 0 To doc.ChildNodes(1).ChildNodes(1).ChildNodes.Count - 1
            FileList.Add(doc.ChildNodes(1).ChildNodes(1).ChildNodes(Count).InnerText.Trim)
        Next
        Return FileList
    End Function

    '获取需要更新的文件
    Public Function GetNeedUpdateFiles(ByVal FileList As ArrayList, ByVal StartupPath As String) As ArrayList
        Dim Count As Integer = 0
        Dim NeedUpdateFiles As New ArrayList
        Dim FileName As String = ""
        Dim Version As String = ""
        ' Each entry is "name-version"; a file is queued when it does not exist under StartupPath
        ' or its version string differs from the entry's.
        For Count = 0 To FileList.Count - 1
            '获得文件名称和文件版本
            GetFileAndVersion(CStr(FileList(Count)), FileName, Version)
            '判断本地文件是否存在

            If File.Exists(StartupPath + "/" + FileName) Then
                '如果服务器上的文件与本地文件版本不同，执行更新
                If GetFileVersion(StartupPath + "/" + FileName) <> Version Then
                    NeedUpdateFiles.Add(FileName)
                End If
            Else
                NeedUpdateFiles.Add(FileName)
            End If

        Next
        Return NeedUpdateFiles
    End Function

    '获得文件名和文件版本
    Public Sub GetFileAndVersion(ByVal str As String, ByRef Name As String, ByRef Version As String)
        Dim Index As Integer = 0
        If str.Length = 0 Then
            Name = ""
            Version = ""
            Exit Sub
        End If
        ' The split is at the first hyphen, so "app.exe-1.2.3" gives "app.exe" and "1.2.3", while
        ' "my-app.exe-1.0" gives "my" and "app.exe-1.0".
        Index = str.IndexOf("-")
        If Index = -1 Then
            Name = str
            Version = ""
        Else
            Name = str.Substring(0, Index)
            Version = str.Substring(Index + 1, str.Length - Index - 1)
        End If
    End Sub

    '获得文件版本号
    Public Function GetFileVersion(ByVal Name As String) As String

        ' This reads the FileVersion string from the file's version resource.
        Return FileVersionInfo.GetVersionInfo(Name).FileVersion

    End Function

End Class
