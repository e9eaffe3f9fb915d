' Lets the user pick a backup file from a folder stored in set.xml and restore the application's
' database from it. At load the folder is read from set.xml and its matching files are listed in
' lstBackup; the folder dialog can change the folder, save it back to set.xml and refresh the
' list. For SQL, the restore runs on a background thread while tmrBackup counts seconds on the UI
' thread and closes the form once the worker sets blnFinish. Otherwise the chosen file is copied
' over the application's data file. blnReStar, set only after a successful SQL restore, makes the
' Closed handler close g_frmMain as well.
Option Explicit On 

Imports ADODB

Public Class frmRestore

    ''' <summary>
    ''' Holds the loaded set.xml, so cmdSavePath can edit the same node ReadXML read and save the
    ''' whole document back.
    ''' </summary>
    Private xmlInfo As New Xml.XmlDocument
    ''' <summary>
    ''' WithEvents wires oRestore_PercentComplete to this object, but Restore only creates and
    ''' clears it on each attempt; the restore itself is sent through cnnGlobal.Execute.
    ''' </summary>
    Public WithEvents oRestore As SQLDMO.Restore
    ''' <summary>
    ''' Seconds since the SQL restore started. The timer increments it and the worker thread reads
    ''' it for its 300-second give-up check.
    ''' </summary>
    Dim intTime As Integer
    Dim blnReStar As Boolean = False
    ''' <summary>
    ''' Set by the worker thread when it stops, whether it succeeded or gave up, and polled by
    ''' tmrBackup_Tick to end the wait.
    ''' </summary>
    Dim blnFinish As Boolean = False
    Dim myThread As Threading.Thread

    ''' <summary>
    ''' Backup folder, kept with a trailing backslash so a listed file name can be appended
    ''' directly.
    ''' </summary>
    Dim strPath As String
    Private Sub frmRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '***********窗体位置 **************
            '得到当前屏幕分辨率的宽度和高度(像素)
            Dim allScreens As Screen() = Screen.AllScreens
            Dim bound0_width As Long = allScreens(0).Bounds.Width
            Dim bound0_height As Long = allScreens(0).Bounds.Height
            '得到窗体的left和top属性
            bound0_width = (bound0_width - Me.Width) / 2 '窗体左边
            bound0_height = (bound0_height - Me.Height) / 3 '窗体上边
            '赋值窗体的left和top属性
            Me.Left = bound0_width
            Me.Top = bound0_height
            ReadXML()
            ' An empty stored path stops the load before the folder is listed, so lstBackup stays
            ' empty and strPath stays unset.
            strPath = lblDisplay.Text
            If strPath = "" Then
                MsgBox("请指定备份文件的路径！")
                Exit Sub
            End If
            If strPath.Substring(strPath.Length - 1, 1) <> "\" Then
                strPath += "\"
            End If
            If System.IO.Directory.Exists(strPath) Then
                AutoListFiles(strPath, gDBSQL)
            Else
                ' A missing folder blanks the label so it is not shown as valid; strPath still
                ' holds the appended path.
                lblDisplay.Text = ""
            End If
            Me.ActiveControl = Me.lstBackup
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "frmRestore_Load", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Lists archive and hidden files matching FileFilter in upper case. The first Dir call starts
    ''' the search and each later Dir() call takes the next match until it returns an empty name.
    ''' Errors are shown in a message box and ErrCatch resumes at ExitPoint, so the result is True
    ''' even after a failure.
    ''' </summary>
    Private Function AutoListFiles(ByVal sDirName As String, ByVal FileFilter As String) As Boolean
        On Error GoTo ErrCatch

        lstBackup.Items.Clear()

        Dim strFileName As String
        strFileName = Dir(sDirName & FileFilter, vbArchive Or vbHidden)

        Do While Len(strFileName) > 0
            strFileName = UCase(Trim(strFileName))
            lstBackup.Items.Add(strFileName)
            strFileName = Dir()
        Loop

ExitPoint:
        AutoListFiles = True
        Exit Function
ErrCatch:
        MsgBox(Err.Description, vbCritical, "错误")
        Resume ExitPoint
    End Function
    Private Sub oRestore_PercentComplete(ByVal Message As String, ByVal Percent As Integer) Handles oRestore.PercentComplete
        Try
            ' Scales the reported percentage to the bar's range. With Maximum 100 and Percent 40,
            ' the value is 40.
            Me.ProgressBar1.Value = Me.ProgressBar1.Maximum * (Percent / 100)
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "oRestore_PercentComplete", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Restore and RestoreSQL may leave cnnGlobal closed, so it is reopened with the normal
    ''' strConStr before the rest of the application uses it.
    ''' </summary>
    Private Sub frmRestore_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            If cnnGlobal.State = ADODB.ObjectStateEnum.adStateClosed Then
                cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                cnnGlobal.Open(strConStr)
            End If
            If blnReStar Then g_frmMain.Close()
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "frmRestore_Closed", Err.Description)
        End Try
    End Sub
    Private Sub tmrBackup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBackup.Tick

        Try
            If blnFinish Then
                ' The worker has already set blnFinish, so aborting the thread only ends a thread
                ' that is done or about to exit.
                myThread.Abort()
                tmrBackup.Enabled = False
                If blnReStar Then
                    MsgBox("数据库恢复完成，按确定按钮重新启动程序。")
                End If
                Me.Close()
            Else
                intTime = intTime + 1

                Me.Label2.Text = "已用" & intTime & "秒"

                ' Moves the bar forward one step per tick only while it is between 1 and 59, so a
                ' long restore still shows movement. The jump to 100 is left to SetEndProgress.
                If Me.ProgressBar1.Value > 0 And Me.ProgressBar1.Value < 60 Then
                    Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
                End If
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "tmrBackup_Tick", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on myThread, so every form update goes through Me.Invoke.
    ''' </summary>
    Private Sub Restore()

        Dim selectBackupPath As String = Me.lblDisplay.Text
        If selectBackupPath.Substring(selectBackupPath.Length - 1, 1) <> "\" Then
            selectBackupPath += "\"
        End If
        selectBackupPath += CStr(Me.lstBackup.Items(Me.lstBackup.SelectedIndex))

        ' Doubles any ] in the database name and any ' in the path so both stay inside their
        ' delimiters. For example, a path containing O'Brien becomes O''Brien.
        Dim sqlRestore As String = "restore database [" & Replace(gDBName, "]", "]]") & "] from disk='" & Replace(selectBackupPath, "'", "''") & "'"
        Dim strConn As String = ""
        ' Connects to master because a database cannot be restored from a session that is using
        ' it.
        strConn = "Provider=sqloledb;" & _
                    "Data Source=" & strIP & ";" & _
                    "Initial Catalog=master;" & _
                    "User Id=" & gDBUserName & ";" & _
                    "Password=" & gDBPassword & ";"
        Me.Invoke(New MethodInvoker(AddressOf SetStartProgress))
        System.Windows.Forms.Application.DoEvents()


        ' Each pass waits 100 ms, ends the sessions on the target database and tries the restore
        ' again, until it succeeds or a catch branch exits.
        While True
            Threading.Thread.Sleep(100)
            oRestore = New SQLDMO.Restore
            Dim oSQLServer As New SQLDMO.SQLServer
            oRestore.Action = SQLDMO.SQLDMO_RESTORE_TYPE.SQLDMORestore_Database
            System.Windows.Forms.Application.DoEvents()
            Try
                oSQLServer.Connect(strIP, gDBUserName, gDBPassword)
                ' Looks up the SPID and DBNAME columns of the process list by name, not by
                ' position. The loop stops once both are found.
                Dim lprcProcess As SQLDMO.QueryResults = oSQLServer.EnumProcesses(-1)
                Dim j As Integer
                Dim Col As Integer = -1
                Dim Col2 As Integer = -1
                For j = 1 To lprcProcess.Columns
                    Dim ColumnName As String = lprcProcess.ColumnName(j)
                    If ColumnName.ToUpper.Trim = "SPID" Then
                        Col = j
                    ElseIf ColumnName.ToUpper.Trim = "DBNAME" Then
                        Col2 = j
                    End If
                    If Col <> -1 And Col2 <> -1 Then
                        Exit For
                    End If
                Next
                Dim T As Integer
                Dim strDbName As String
                ' Ends every session whose database name matches gDBName, compared without case,
                ' so the restore can get exclusive access.
                For j = 1 To lprcProcess.Rows
                    T = lprcProcess.GetColumnLong(j, Col)
                    strDbName = lprcProcess.GetColumnString(j, Col2)
                    If strDbName.ToUpper = gDBName.ToUpper Then
                        oSQLServer.KillProcess(T)
                    End If

                Next
                ' RestoreSQL closed cnnGlobal before starting this thread, so normally the
                ' connection to master is opened here first.
                If cnnGlobal.State = adStateOpen Then
                    cnnGlobal.Execute(sqlRestore)
                Else
                    cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    cnnGlobal.Open(strConn)
                    cnnGlobal.Execute(sqlRestore)
                End If
                Exit While
            Catch ex As Exception
                oSQLServer.DisConnect()
                oRestore = Nothing
                ' Once the timer has counted past 300 seconds, gives up: reopens the normal
                ' connection, marks the wait finished, shows the error and closes the form.
                If intTime > 300 Then
                    Me.Invoke(New MethodInvoker(AddressOf SetEndProgress))
                    System.Windows.Forms.Application.DoEvents()
                    If cnnGlobal.State <> ADODB.ObjectStateEnum.adStateClosed Then cnnGlobal.Close()
                    cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    cnnGlobal.Open(strConStr)
                    blnFinish = True
                    MsgBox(ex.Message)
                    Me.Invoke(New MethodInvoker(AddressOf Me.Close))
                    Exit Sub
                End If
                ' Only the exclusive-access failure is retried, since sessions can reconnect
                ' between the kill loop and the restore. Any other error ends the restore in the
                ' same way as the timeout.
                If ex.Message <> "因为数据库正在使用，所以未能获得对数据库的排它访问权。" Then
                    Me.Invoke(New MethodInvoker(AddressOf SetEndProgress))
                    System.Windows.Forms.Application.DoEvents()
                    If cnnGlobal.State <> ADODB.ObjectStateEnum.adStateClosed Then cnnGlobal.Close()
                    cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    cnnGlobal.Open(strConStr)
                    blnFinish = True
                    MsgBox(ex.Message)
                    Me.Invoke(New MethodInvoker(AddressOf Me.Close))
                    Exit Sub
                End If
                Continue While
            Finally
                ' Runs on every pass, including after Continue While and Exit While, so each
                ' attempt's server connection is closed.
                oSQLServer.DisConnect()
                oRestore = Nothing
            End Try

        End While

        Me.Invoke(New MethodInvoker(AddressOf HideTimeLabels))
        Me.Invoke(New MethodInvoker(AddressOf SetEndProgress))
        System.Windows.Forms.Application.DoEvents()
        ' blnReStar is set before blnFinish so that the timer, once it sees the finish, also shows
        ' the restart message.
        blnReStar = True
        blnFinish = True

    End Sub
    Private Sub SetStartProgress()
        Me.ProgressBar1.Value = 5
        Me.ProgressBar1.Maximum = 100
    End Sub
    Private Sub SetEndProgress()
        Me.Cursor = Cursors.Default
        Me.ProgressBar1.Value = 100
    End Sub
    Private Sub HideTimeLabels()
        Me.Label1.Visible = False
        Me.Label2.Visible = False
    End Sub
    ''' <summary>
    ''' Works synchronously on the UI thread: copies the selected backup over the data file with
    ''' overwrite on, then closes this form and the main form.
    ''' </summary>
    Public Function RestoreAccess() As Boolean
        Dim inFileName As String = "HJWareHouse"
        Dim stroutFileName As String
        Dim rSourcePath As String = gAppPath

        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Maximum = 100
        Me.Cursor = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        If rSourcePath.Substring(rSourcePath.Length - 1, 1) <> "\" Then
            rSourcePath += "\"
        End If
        ' Copies from the folder shown in lblDisplay, where the listed files were found.
        ' It overwrites HJWareHouse in the application folder.
        stroutFileName = strPath & CStr(Me.lstBackup.Items(Me.lstBackup.SelectedIndex))
        System.IO.File.Copy(stroutFileName, rSourcePath & inFileName, True)
        Me.ProgressBar1.Value = 100
        MessageBox.Show("数据库还原成功！请重新启动本系统。", "信息提示：", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
        g_frmMain.Close()

    End Function

    ''' <summary>
    ''' Closes the application's own connection so it does not keep a session on the database, then
    ''' starts the worker. The buttons are disabled so no second restore, delete or close can start
    ''' while it runs.
    ''' </summary>
    Private Function RestoreSQL()
        intTime = 0
        tmrBackup.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Label1.Text = "正在进行档案库的数据还原，这可能需要几分钟的时间，请稍候..."
        Me.Label1.Visible = True
        Me.Label2.Visible = True
        Me.Label1.Refresh()
        Me.Label2.Refresh()
        cnnGlobal.Close()
        myThread = New Threading.Thread(New Threading.ThreadStart(AddressOf Restore))
        myThread.Priority = System.Threading.ThreadPriority.BelowNormal
        myThread.IsBackground = True
        myThread.Start()
        tmrBackup.Enabled = True

        cmdRestore.Enabled = False
        cmdDel.Enabled = False
        cmdClose.Enabled = False
        System.Windows.Forms.Application.DoEvents()

    End Function
    Private Sub cmdRestore_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        Try
            If Me.lstBackup.SelectedIndex < 0 Then
                MsgBox("请选择要还原的备份！")
                Exit Sub
            End If
            If (MsgBox("建议您在恢复数据库前做好备份，确实要恢复数据库吗？", MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                Exit Sub
            End If

            ' Any gDBKind other than "SQL" takes the file-copy path.
            If gDBKind = "SQL" Then
                RestoreSQL()
            Else
                RestoreAccess()
            End If
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "cmdRestore_ClickEvent", Err.Description)
        End Try
    End Sub

    Private Sub cmdDel_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            If Me.lstBackup.SelectedIndex < 0 Then
                Exit Sub
            End If

            If (MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                Exit Sub
            End If
            ' Deletes the file, then lists the folder again. Delete is disabled because the list
            ' no longer has a selection.
            System.IO.File.Delete(strPath & Me.lstBackup.Items(Me.lstBackup.SelectedIndex))
            Me.lstBackup.Items.Clear()
            AutoListFiles(strPath, gDBSQL)
            Me.cmdDel.Enabled = False
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "cmdDel_ClickEvent", Err.Description)
        End Try
    End Sub
    Private Sub cmdClose_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "cmdClose_ClickEvent", Err.Description)
        End Try
    End Sub

    Private Sub lstBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBackup.Click
        Try
            ' Enables Delete only when the clicked item is not empty.
            If Me.lstBackup.SelectedItem <> "" Then
                Me.cmdDel.Enabled = True
            Else
                Me.cmdDel.Enabled = False
            End If
        Catch ex As Exception
            WriteErrLogFile("frmRestore", "lstBackup_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdSavePath_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSavePath.Click
        Try
            Me.fbdPath.ShowDialog()
            If Me.fbdPath.SelectedPath <> "" Then
                Me.lblDisplay.Text = Me.fbdPath.SelectedPath
                ' The backup folder sits at a fixed position in set.xml: the document's second
                ' child, then its second child, then that node's fourth child. ReadXML reads the
                ' same position.
                Me.xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(3).InnerText = Me.lblDisplay.Text
                xmlInfo.Save(gAppPath + "\set.xml")
                strPath = lblDisplay.Text
                If strPath.Substring(strPath.Length - 1, 1) <> "\" Then
                    strPath += "\"
                End If
                AutoListFiles(strPath, gDBSQL)
            End If

        Catch ex As Exception
            WriteErrLogFile("frmRestore", "cmdSavePath_ClickEvent", Err.Description)
        End Try
    End Sub
    Private Function ReadXML()

        ' Fails if set.xml is missing or that node path does not exist; frmRestore_Load then logs
        ' the error and skips listing.
        xmlInfo.Load(gAppPath + "\set.xml")
        Me.lblDisplay.Text = Me.xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).ChildNodes.Item(3).InnerText
    End Function

    Private Sub lstBackup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBackup.SelectedIndexChanged

    End Sub
End Class
