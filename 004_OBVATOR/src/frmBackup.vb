' Lets the user back up the application's database and store the automatic-backup settings. The
' Load handler centres the form and calls ReadXML, which fills the controls from set.xml into the
' shared xmlInfo document; cmdSave_Click writes the controls back into that same document and
' saves it. cmdBackup_Click picks a path by gDBKind. SQL Server backups run as T-SQL on the shared
' ADO connection cnnGlobal. Access backups copy the database file, first into the BACKUP subfolder
' and then into the chosen folder. Both backup paths name the file after today's date, so a second
' run on the same day asks before it replaces the file.
Imports System.Xml

Public Class frmBackup
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

#End Region
    ''' <summary>
    ''' Loaded once by ReadXML and reused by cmdSave_Click, so saving rewrites the whole file and
    ''' keeps nodes this form never touches.
    ''' </summary>
    Private xmlInfo As XmlDocument = New XmlDocument()
    Public WithEvents bkps As SQLDMO.Backup
    '
    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Uses only the first screen: an 1920x1080 screen and an 800x600 form give Left
            ' (1920-800)/2 = 560 and Top (1080-600)/3 = 160, so the form sits centred horizontally
            ' and a third of the way down.
            Dim scnGlobal As System.Windows.Forms.Screen() = Screen.AllScreens
            Dim RtX As Long = scnGlobal(0).Bounds.Width
            Dim RtY As Long = scnGlobal(0).Bounds.Height
            RtX = (RtX - Me.Width) / 2
            RtY = (RtY - Me.Height) / 3
            Me.Left = RtX
            Me.Top = RtY
            ' A missing or differently shaped set.xml throws inside ReadXML; the error is logged
            ' here and the controls keep their designer defaults.
            ReadXML()
        Catch ex As Exception
            WriteErrLogFile("frmBackup", "frmBackup_Load", Err.Description)
        End Try
    End Sub
    '设置自动备份的时候，时间选择的选择
    Private Sub chkAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged
        Try
            If chkAuto.Checked = True Then
                dtpAuto.Enabled = True
            Else
                dtpAuto.Enabled = False
            End If
            ' Also runs when ReadXML changes the box's state, so loading can leave Save enabled.
            cmdSave.Enabled = True
        Catch ex As Exception
            WriteErrLogFile("frmBackup", "chkAuto_CheckedChanged", Err.Description)
        End Try
    End Sub
    '读取保存的数据库的备份数据
    Private Function ReadXML()
        ' Expects the document's second top-level node (the root after a declaration) to have, as
        ' its second child, a node whose first three children hold the "yes"/other flag, the time
        ' text and the backup folder.
        xmlInfo.Load(gAppPath & "\set.xml")
        ' The comparison is exact and case-sensitive, so any value but "yes" turns automatic
        ' backup off.
        If xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(0).InnerText = "yes" Then
            dtpAuto.Text = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(1).InnerText
            dtpAuto.Enabled = True
            chkAuto.Checked = True
        Else
            dtpAuto.Enabled = False
            chkAuto.Checked = False
        End If
        lblDisplay.Text = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(2).InnerText
    End Function

    Private Sub bkps_PercentComplete(ByVal Message As String, ByVal Percent As Integer)

        Try

            ' Percent / 100 is floating division, so the value scales to any Maximum: Percent 45
            ' gives 45 with Maximum 100 or 90 with Maximum 200.
            ProgressBar1.Value = ProgressBar1.Maximum * (Percent / 100)
        Catch ex As Exception
            WriteErrLogFile("frmBackup", "bkps_PercentComplete", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when sFile is not empty and every statement succeeds. A failing
    ''' statement's exception passes to the caller after the Finally block restores the database and
    ''' timeout; an empty sFile returns the default False with nothing run.
    ''' </summary>
    Public Function CBNBackupDatabase(ByVal sFile As String) As Boolean

        Dim Sysdev As ADODB.Recordset
        Dim SavedTimeout As Long
        Dim Cmd As String
        Dim cnnBackup As ADODB.Connection = cnnGlobal
        If sFile <> "" Then
            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            '保存连接的超时时间
            SavedTimeout = cnnBackup.CommandTimeout
            '改变数据库，备份数据库的时候有用.................................................
            Cmd = "USE master"
            ' sysdevices and sp_addumpdevice are master objects, so the shared connection must be
            ' switched before they are used.
            cnnBackup.Execute(Cmd)
            Try
                '检查备份设备是否已经存在............
                Sysdev = cnnBackup.Execute("SELECT * FROM sysdevices WHERE name = '" & Replace(gDBName, "'", "''") & "'")
                If Sysdev.RecordCount = 0 Then
                    '增加这个备份设备
                    Cmd = "EXEC sp_addumpdevice 'disk', '" & Replace(gDBName, "'", "''") & "','" & Replace(sFile, "'", "''") & "'"
                    cnnBackup.Execute(Cmd)
                End If
                ' ADO timeout is in seconds; raised for the backup, then restored from SavedTimeout.
                cnnBackup.CommandTimeout = 500

                Cmd = "BACKUP DATABASE [" & Replace(gDBName, "]", "]]") & "] TO DISK ='" & Replace(sFile, "'", "''") & "'"
                cnnBackup.Execute(Cmd)
            Finally
                ' Also when a step above fails, so the shared connection is not left on master.
                'change the currency database in SQL server
                Cmd = "USE [" & Replace(gDBName, "]", "]]") & "]"
                cnnBackup.Execute(Cmd)
                '恢复保存的连接.............................
                cnnBackup.CommandTimeout = SavedTimeout
            End Try
            CBNBackupDatabase = True
        End If
        ' Clears only this local reference; cnnGlobal itself stays open for the rest of the
        ' program.
        cnnBackup = Nothing
    End Function
    '备份Access数据库
    Public Function CBNBackupAccess() As Boolean
        Dim DatabaseName As String
        Dim BackupPath As String
        Dim BackupFileName As String
        Dim time_BackupPath As String
        Try
            DatabaseName = "HJWareHouse"
            BackupPath = gAppPath
            Me.Cursor = Cursors.WaitCursor
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = 100
            Me.Cursor = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            ' The chosen folder gets no trailing-backslash check here, so a folder text ending in
            ' "\" produces a doubled separator.
            BackupFileName = lblDisplay.Text & "\" & Today.ToString("yyyy-MM-dd") & ".hj"
            '判断指定目录有没有备份
            If BackupPath.Substring(BackupPath.Length - 1, 1) <> "\" Then
                BackupPath = BackupPath & "\"
            End If
            '保存的路径
            time_BackupPath = BackupPath & "BACKUP\" & Today.ToString("yyyy-MM-dd") & ".hj"
            '备份`这个文件夹............
            If IO.File.Exists(time_BackupPath) = True Then
                ' "No" re-enables the buttons and leaves the existing file.
                If MsgBox("今天已经备份，是否还要进行备份？", MsgBoxStyle.YesNo) = vbNo Then
                    cmdBackup.Enabled = True
                    cmdClose.Enabled = True
                    Exit Function
                Else
                    IO.File.Delete(time_BackupPath)
                End If
            End If
            ' Needs the BACKUP subfolder to exist; otherwise Copy throws and nothing reaches the
            ' chosen folder.
            IO.File.Copy(BackupPath & DatabaseName, time_BackupPath, True)
            ' Skips a second copy when the chosen folder is the BACKUP folder itself, but only on
            ' an exact, case-sensitive string match.
            If BackupFileName <> time_BackupPath Then
                IO.File.Copy(time_BackupPath, BackupFileName, True)
            End If
            ProgressBar1.Value = 100
            MsgBox("数据库备份完成")
        Catch err As Exception
            WriteErrLogFile("frmBackup", "CBNBackupAccess", err.Message)
        End Try
    End Function
    '备份mssql
    Public Function CBNBackupSQL() As Boolean
        Dim sql As SQLDMO.SQLServer '数据库
        Dim BackupFileName As String
        Dim SaveFileName As String
        Try

            cmdBackup.Enabled = False
            cmdClose.Enabled = False
            System.Windows.Forms.Application.DoEvents()
            sql = New SQLDMO.SQLServerClass

            BackupFileName = Today.ToString("yyyy-MM-dd") & ".bak"
            '保存的路径
            SaveFileName = lblDisplay.Text
            ' An empty folder label makes Substring throw before anything is backed up; the error
            ' is logged.
            If SaveFileName.Substring(SaveFileName.Length - 1, 1) <> "\" Then
                SaveFileName = SaveFileName & "\"
            End If
            SaveFileName = SaveFileName & BackupFileName
            ' The check runs on this machine's file system, while SQL Server writes the file on
            ' the server, so the prompt only means something when both see the same path.
            If IO.File.Exists(SaveFileName) Then
                If MsgBox("今天已经备份，是否还要进行备份？", MsgBoxStyle.YesNo) = vbNo Then
                    cmdBackup.Enabled = True
                    cmdClose.Enabled = True
                    Exit Function
                Else
                    IO.File.Delete(SaveFileName)
                End If
            End If
            '增加了进行备份的进度条的操作
            '
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = 100
            Me.Cursor = Cursors.WaitCursor
            Label1.Text = "正在进行档案库的数据备份，这可能需要几秒到几十秒的时间，请稍候..."
            Label1.Visible = True
            Label1.Refresh()
            System.Windows.Forms.Application.DoEvents()
            '是否可以备份
            If CBNBackupDatabase(SaveFileName) = True Then
                ' 90 marks a finished backup and 100 is set either way, so the bar fills even when
                ' CBNBackupDatabase returns False.
                ProgressBar1.Value = 90
                MsgBox("数据库备份完成")
            End If
            ProgressBar1.Value = 100
            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = Cursors.Default
            Label1.Visible = False
            cmdBackup.Enabled = True
            cmdClose.Enabled = True

        Catch ex As Exception
            cmdClose.Enabled = True

            ' Exceptions from CBNBackupDatabase, such as a failed BACKUP statement, end up here as
            ' well.
            WriteErrLogFile("frmBackup", "cmdBackUp_ClickEvent", Err.Description)
        End Try
    End Function
    '备份数据库
    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Try
            '数据库的类型,然后按照类型进行备份
            If gDBKind = "SQL" Then
                CBNBackupSQL()
            Else
                CBNBackupAccess()
            End If
        Catch ex As Exception

        End Try

    End Sub
    '保存设置
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If chkAuto.Checked = True Then
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(0).InnerText = "yes"
                ' Stored as short time text so that ReadXML can assign it straight back to
                ' dtpAuto.Text.
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(1).InnerText = dtpAuto.Value.ToShortTimeString
            Else
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(0).InnerText = "no"
                ' Clearing the time means a reload with the flag "no" leaves the picker at its
                ' default and disabled.
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(1).InnerText = ""

            End If
            xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(2).InnerText = lblDisplay.Text
            xmlInfo.Save(gAppPath & "\set.xml")
            showMSG("保存成功！", msgStyle.sysOK)
            cmdSave.Enabled = False
        Catch ex As Exception
            WriteErrLogFile("frmBackup", "cmdSave_ClickEvent", Err.Description)
        End Try
    End Sub
    '设置备份路径
    Private Sub cmdSetPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetPath.Click
        Try
            fbdPath.ShowDialog()
            ' An empty SelectedPath leaves the previous folder in place; Save is enabled whatever
            ' the dialog result.
            If fbdPath.SelectedPath <> "" Then
                lblDisplay.Text = fbdPath.SelectedPath
            End If
            cmdSave.Enabled = True
        Catch ex As Exception
            WriteErrLogFile("frmBackup", "cmdSetPath_ClickEvent", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            WriteErrLogFile("frmBackup", "cmdClose_ClickEvent", Err.Description)
        End Try
    End Sub

    Private Sub fbdPath_HelpRequest(ByVal sender As Object, ByVal e As System.EventArgs) Handles fbdPath.HelpRequest

    End Sub
End Class
