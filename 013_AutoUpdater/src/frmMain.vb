''' <summary>
''' Checks a remote update source for a newer version and downloads the listed files into the
''' application folder. CheckUpdate must run first: it reads the remote FileVersion.xml and compares
''' its version with the one in the local UpdateLog.xml. When they differ, it fills arrNeedUpdate,
''' which btnUpdate_Click then downloads one file at a time. The radio buttons switch strFtp between
''' two configured sources and disable the update button, so a new check is needed before any
''' download.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Relative file names filled by CheckUpdate and read by btnUpdate_Click; it stays stale if the
    ''' source changes.
    ''' </summary>
    Private arrNeedUpdate As New ArrayList
    ''' <summary>
    ''' Base location for both the version XML and the file downloads; the version XML is joined
    ''' with a backslash and each file with a slash.
    ''' </summary>
    Private strFtp As String = Configuration.ConfigurationManager.AppSettings("ToothFac")
    Private LocalXml As String = "UpdateLog.xml"
    Private DentistXml As String = "FileVersion.xml"

    Private VersionC As New VersionControl
    Private xmlC As New xmlControl

    Private LastVersion As String = ""
    Private CurrentVersion As String = ""
    Private ProcessName As String = ""
    Private Desc As String = ""

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Update stays disabled until CheckUpdate finds at least one file to fetch.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            btnUpdate.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try

    End Sub

    ''' <summary>
    ''' Late-bound WMI query over Win32_Process. The test is whether the process Description occurs
    ''' inside exeName: for "Dentist.exe", a process described as "Dentist.exe" gives InStr = 1, so
    ''' the result is True.
    ''' </summary>
    Private Function CheckExeIsRun(ByVal exeName As String) As Boolean
        CheckExeIsRun = False
        Dim objWMIService
        Dim objItems
        Dim objItem
        objWMIService = GetObject("WinMgmts:")
        objItems = objWMIService.InstancesOf("Win32_Process")
        Try
            For Each objItem In objItems
                If InStr(UCase(exeName), UCase(objItem.Description)) Then
                    CheckExeIsRun = True
                    If Not objItems Is Nothing Then objItems = Nothing
                    If Not objWMIService Is Nothing Then objWMIService = Nothing
                    Exit Function
                End If
            Next
            If Not objItems Is Nothing Then objItems = Nothing
            If Not objWMIService Is Nothing Then objWMIService = Nothing
        Catch ex As Exception
            If Not objItems Is Nothing Then objItems = Nothing
            If Not objWMIService Is Nothing Then objWMIService = Nothing
        End Try
    End Function


    Private Sub CheckUpdate()
        VersionC.LastVersion(strFtp & "\" & DentistXml, LastVersion, ProcessName, Desc)
        CurrentVersion = xmlC.LoadVersion(Application.StartupPath & "/" & LocalXml)
        ' Any difference counts, not only a higher version: local "1.3" against remote "1.2" still
        ' lists files. An empty local version always triggers a check.
        If CurrentVersion.Length = 0 Or LastVersion <> CurrentVersion Then
            arrNeedUpdate = VersionC.GetNeedUpdateFiles(VersionC.LoadFileList(strFtp & "\" & DentistXml), Application.StartupPath)
            ' When nothing differs, the remote version is logged locally, so the next check
            ' matches and reports up to date.
            If arrNeedUpdate.Count = 0 Then
                btnUpdate.Enabled = False
                xmlC.AddUpdateLog(Application.StartupPath & "/" & LocalXml, LastVersion, "")
                MsgBox("当前版本已是最新版本！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            btnUpdate.Enabled = True
            TextBox1.Text = Desc
        Else
            btnUpdate.Enabled = False
            MsgBox("当前版本已是最新版本！", MsgBoxStyle.Information, "提示")
        End If
    End Sub

    Private Sub HidenSelection()
        rdoDentist.Visible = False
        rdoToothfac.Visible = False
        chkIgnoreException.Visible = False
    End Sub

    Private Sub DisplaySelection()
        Label1.Text = String.Empty
        rdoDentist.Visible = True
        rdoToothfac.Visible = True
        chkIgnoreException.Visible = True
    End Sub

    Private Sub CreatToken()

    End Sub


    Private Sub btnCheckUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckUpdate.Click
        Try
            CheckUpdate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Retry re-queries the process list, and Cancel leaves before anything is downloaded.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try
            While CheckExeIsRun("Dentist.exe")
                If MsgBox("检测到要更新的程序正在运行，请先关闭程序！", MsgBoxStyle.RetryCancel, "提示") = MsgBoxResult.Cancel Then Exit Sub
            End While
            ' Hides the source choice so strFtp cannot change while files download.
            HidenSelection()

            Dim i = 0
            Dim hasFailed As Boolean = False
            Dim wc As New Net.WebClient

            ' The bar advances only on success, so a failed file leaves it short of Maximum.
            ProgressBar1.Maximum = arrNeedUpdate.Count
            ProgressBar1.Value = 0

            Label1.Text = "正在准备更新..."
            ' Downloads run synchronously on the UI thread, and DoEvents lets the label and bar
            ' repaint between them.
            Application.DoEvents()
            For i = 0 To arrNeedUpdate.Count - 1
                Try
                    Application.DoEvents()
                    Label1.Text = "正在更新：" & arrNeedUpdate(i)
                    Dim localFile As String = Application.StartupPath & "/" & arrNeedUpdate(i)
                    ' Rejects entries that resolve outside the folder, such as "..\x.dll".
                    If Not IsInsideFolder(Application.StartupPath, localFile) Then
                        Throw New IO.IOException("文件路径无效：" & arrNeedUpdate(i))
                    End If
                    wc.DownloadFile(strFtp & "/" & arrNeedUpdate(i), localFile)
                    Application.DoEvents()
                    ProgressBar1.Value = i + 1
                Catch ex As Exception
                    ' A failure does not stop the loop. The checkbox only silences the message.
                    hasFailed = True
                    If Not chkIgnoreException.Checked Then MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
                End Try
            Next

            wc.Dispose()
            Application.DoEvents()
            ' The log is written only when every file succeeded, so a partial update still shows a
            ' version mismatch on the next check.
            If Not hasFailed Then xmlC.AddUpdateLog(Application.StartupPath & "/" & LocalXml, LastVersion, "")
            Application.DoEvents()
            MsgBox("更新完成！", MsgBoxStyle.Information, "提示")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        Finally
            ' Runs on success and on error, restoring the controls hidden before the download.
            DisplaySelection()
        End Try
    End Sub

    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal filePath As String) As Boolean
        ' The trailing separator stops "C:\App" from matching "C:\AppOld\x.dll", because the base
        ' becomes "C:\App\".
        Dim basePath As String = IO.Path.GetFullPath(baseFolder).TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        Dim fullPath As String = IO.Path.GetFullPath(filePath)
        Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
        End Try
    End Sub

    Private Sub rdoToothfac_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoToothfac.CheckedChanged
        ' The existing list came from the previous source, so update stays off until a new check.
        strFtp = Configuration.ConfigurationManager.AppSettings("ToothFac")
        btnUpdate.Enabled = False
    End Sub

    Private Sub rdoDentist_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoDentist.CheckedChanged
        strFtp = Configuration.ConfigurationManager.AppSettings("Dentist")
        btnUpdate.Enabled = False
    End Sub

End Class
