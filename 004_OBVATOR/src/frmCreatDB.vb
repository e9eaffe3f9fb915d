' Creates the application's SQL Server database from a dialog and loads its starting data. The
' button handler records the chosen server kind and name under the per-user registry key that the
' constructor opens. It then connects to master through the shared ADODB connection, issues CREATE
' DATABASE with data and log files beside the executable, and closes that connection. Next it runs
' an osql script to build the schema. After that it either copies four tables from a local Jet
' file over the reopened shared connection and adjusts one row, or runs a second osql script
' holding the same inserts.
Imports ADODB

Public Class frmCreatDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared connection: opened on master for CREATE DATABASE and closed, then reopened on the new
    ''' database by InputDate and left open so revise can reuse it.
    ''' </summary>
    Dim cnnGlobal As New ADODB.Connection
    Dim rkey As Microsoft.Win32.RegistryKey
    Dim strValue As String
    ''' <summary>
    ''' Table names InputDate copies, in order; InputDate clears and refills the list, so repeated
    ''' clicks don't duplicate entries.
    ''' </summary>
    Dim lstTName As New ArrayList
    Public strSource As String
    ''' <summary>
    ''' Database name used in CREATE DATABASE, in the osql -d argument and in InputDate's connection
    ''' string; strSource names the server and must be set by the caller when the SQL option is
    ''' chosen.
    ''' </summary>
    Public strDateName As String = "heng9"

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
        '数据库种类与服务器名写在本程序的注册表项下
        rkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & Application.ProductName)
    End Sub

    Private Sub frmCreatDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & _
            "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmCreatDB", "frmCreatDB_Load", Err.Description)
        End Try
    End Sub

    Private Sub cmdCDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDB.Click
        Try
            Dim strSQL As String, mySql As String, strConStr As String, mydate As String
            Dim sSource As String, sPath As String, db_Path_mdf As String, db_Path_ldf As String
            ' With neither option chosen there is no server to target, so nothing is written to
            ' the registry or created.
            If radSQL.Checked = False And radMSDE.Checked = False Then
                MsgBox("请选择数据种类！")
                Exit Sub
            End If
            ' Both files go in the executable's folder; the Replace calls below double any single
            ' quote so a path containing one stays a valid T-SQL literal.
            db_Path_mdf = Application.StartupPath & "\" & "Heng9" & ".mdf"
            db_Path_ldf = Application.StartupPath & "\" & "Heng9" & ".ldf"
            If radSQL.Checked = True Then
                rkey.SetValue("DBKind", "SQL")
                rkey.SetValue("SName", strSource)
            Else
                ' For MSDE the server is a named instance on the local machine, e.g. host PC1
                ' gives PC1\LX_TOOTH; for SQL the value already in strSource is stored unchanged.
                strSource = System.Net.Dns.GetHostName.ToString
                strSource = strSource & "\" & "LX_TOOTH"
                rkey.SetValue("DBKind", "MSDE")
                rkey.SetValue("SName", strSource)
            End If
            '连接到SQL Server的master数据库
            Try

                strConStr = "Provider=sqloledb;Data Source=" & strSource & ";Initial Catalog=master;User Id=" & gDBUserName & ";Password=" & gDBPassword & ";"
                cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                cnnGlobal.Open(strConStr)
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
            mySql = "CREATE DATABASE " _
                & strDateName & " " _
                & "ON PRIMARY " _
                & "(NAME = Heng9_Data, " _
                & " FILENAME = '" & db_Path_mdf.Replace("'", "''") & "', " _
                & " SIZE = 3MB, " _
                & " MAXSIZE = 50MB, " _
                & " FILEGROWTH = 10%) " _
                & " LOG ON " _
                & "(NAME = Heng9_Log, " & " FILENAME = '" & db_Path_ldf.Replace("'", "''") & "', " _
                & " SIZE = 1MB, " _
                & " MAXSIZE = 50MB, " _
                & " FILEGROWTH = 10%) "
            Try
                cnnGlobal.Execute(mySql)
            Catch exp As Exception
                MessageBox.Show(exp.ToString)
                Exit Sub
            Finally
                ' Closing here on success and failure alike lets InputDate reopen the same
                ' connection object against the new database, since Open on an already open ADODB
                ' connection raises an error.
                If cnnGlobal.State = adStateOpen Then cnnGlobal.Close()
            End Try

            ' First osql pass builds the schema from Heng9.sql; False only means osql could not be
            ' started, because its output is read and discarded and its exit code is not checked.
            If CreateDataBase(gDBUserName, gDBPassword, strSource) = False Then Exit Sub
            '起始数据：有 Heng9.mdb（Jet）时从中导入，否则由 osql 执行 Heng9Data.sql 中同样的插入语句
            If System.IO.File.Exists("Heng9.mdb") Then
                InputDate()
                revise()
            ElseIf CreateDataBase(gDBUserName, gDBPassword, strSource, "Heng9Data.sql") = False Then
                Exit Sub
            End If
            MessageBox.Show("数据库创建成功；数据导入完成。", "MyProgram", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs Heng9.sql (or the script named) through osql against the database that cmdCDB_Click has just created.
    ''' </summary>
    Private Function CreateDataBase(ByVal UserName As String, ByVal Pwd As String, ByVal Sever As String, Optional ByVal strScript As String = "Heng9.sql") As Boolean
        Dim blnOK As Boolean = False
        Dim ps As Process = New Process
        ps.StartInfo.FileName = "osql.exe"
        ps.StartInfo.UseShellExecute = False
        ps.StartInfo.RedirectStandardInput = True
        ps.StartInfo.RedirectStandardOutput = True
        ps.StartInfo.RedirectStandardError = True
        ps.StartInfo.CreateNoWindow = True
        Dim SQLPath As String = Application.StartupPath
        ' User, password, server and script path go through QuoteArg so spaces or quotes in them
        ' survive command-line splitting.
        ps.StartInfo.Arguments = "-U " + QuoteArg(UserName) + " -P " + QuoteArg(Pwd) + " -S " + QuoteArg(Sever) + _
            " -d " + strDateName + "  -i " & QuoteArg(SQLPath & "\" & strScript)

        Try
            ps.Start()
            ' Standard output is drained before WaitForExit so osql cannot block on a full output
            ' pipe; standard error is redirected but never read.
            ps.StandardOutput.ReadToEnd()
            ps.WaitForExit()
            ps.Close()
            blnOK = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return blnOK
    End Function

    ''' <summary>
    ''' Quotes one argument by the usual Windows command-line splitting rules, where backslashes
    ''' matter only before a quote or at the end. E.g. a\"b becomes "a\\\"b" (the backslash doubled
    ''' plus one escaping the quote), and C:\dir\ becomes "C:\dir\\" so the closing quote is not
    ''' escaped. Nothing becomes "".
    ''' </summary>
    Private Function QuoteArg(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder("""")
        Dim slashes As Integer = 0
        For Each ch As Char In If(value, "")
            If ch = "\"c Then
                slashes += 1
            Else
                If ch = """"c Then sb.Append("\"c, slashes * 2 + 1) Else sb.Append("\"c, slashes)
                sb.Append(ch)
                slashes = 0
            End If
        Next
        sb.Append("\"c, slashes * 2)
        Return sb.Append(""""c).ToString()
    End Function

    Private Function InputDate()
        lstTName.Clear()
        lstTName.Add("Users")
        lstTName.Add("Color")
        lstTName.Add("Employ")
        lstTName.Add("SystemSet")
        Dim lngInt As Integer, lngCount As Integer
        Dim strSQL As String
        If lstTName.Count <= 0 Then Exit Function
        Dim cnnDatabase As New ADODB.Connection
        Dim lngCount2 As Integer
        Try
            strConStr = "Provider=sqloledb;Data Source=" & strSource & ";" _
                & "Initial Catalog=" & strDateName & ";" _
                & "User Id=" & gDBUserName & ";" _
                & "Password=" & gDBPassword & ";"

            ' Client-side cursors make recordsets opened on these connections report a real
            ' RecordCount, which the loops below use instead of testing EOF.
            cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
            cnnGlobal.Open(strConStr)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        Try
            strConStr = _
            "Provider = Microsoft.Jet.OLEDB.4.0;Data source = Heng9.mdb;" & _
            "Persist Security Info = False;User ID = ;Jet OLEDB:Database Password = "

            cnnDatabase.CursorLocation = CursorLocationEnum.adUseClient
            cnnDatabase.Open(strConStr)
        Catch ex As Exception
            MsgBox("连接初始数据失败。")
            MsgBox(ex.Message)
            Exit Function
        End Try


        ' For each table, column names are read from syscolumns of the new SQL database in column
        ' order, skipping a column named ID or id. The same list is then selected from the Jet
        ' table, and each row becomes one INSERT.
        For lngInt = 0 To lstTName.Count - 1
            Dim lngacount As Integer = 0
            Dim strFields As String = ""
            Dim strValue As String = ""
            Dim rsTemp As New ADODB.Recordset
            strSQL = "select name from syscolumns where id=object_id('" & lstTName(lngInt) & "') order by colid"
            rsTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount > 0 Then
                lngacount = rsTemp.RecordCount - 1
                For lngCount = 0 To rsTemp.RecordCount - 1
                    If IsDBNull(rsTemp.Fields(0).Value) = False Then
                        If rsTemp.Fields(0).Value <> "ID" And rsTemp.Fields(0).Value <> "id" Then
                            If strFields = "" Then
                                strFields = rsTemp.Fields(0).Value
                            Else
                                strFields = strFields & "," & rsTemp.Fields(0).Value
                            End If
                        End If
                    End If
                    rsTemp.MoveNext()
                Next
            End If
            rsTemp.Close()
            ' A table missing from the new database yields no column names and is skipped without
            ' touching the Jet file.
            If strFields <> "" And lstTName(lngInt) <> "" Then
                strSQL = "select " & strFields & " from " & lstTName(lngInt) & " order by ID"
                rsTemp.Open(strSQL, cnnDatabase, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If rsTemp.RecordCount > 0 Then
                    For lngCount = 0 To rsTemp.RecordCount - 1
                        strValue = ""
                        For lngCount2 = 0 To lngacount - 1
                            If IsDBNull(rsTemp.Fields(lngCount2).Value) = False Then
                                If strValue = "" Then
                                    ' Non-null values are sent as quoted strings with single
                                    ' quotes doubled, e.g. O'Neil becomes 'O''Neil', leaving SQL
                                    ' Server to convert each to its column type; nulls become the
                                    ' keyword Null.
                                    strValue = "'" & Replace(CStr(rsTemp.Fields(lngCount2).Value), "'", "''") & "'"
                                Else
                                    strValue = strValue & _
                                    ",'" & Replace(CStr(rsTemp.Fields(lngCount2).Value), "'", "''") & "'"
                                End If
                            Else
                                If strValue = "" Then
                                    strValue = "Null"
                                Else
                                    strValue = strValue & "," & "Null"
                                End If
                            End If
                        Next

                        strSQL = "insert into " & lstTName(lngInt) & "(" & strFields & ")" & " values (" & strValue & ")"
                        ' Rows are inserted only while the shared connection is open.
                        If cnnGlobal.State = adStateOpen Then
                            cnnGlobal.Execute(strSQL)
                        End If
                        rsTemp.MoveNext()
                    Next
                End If
                rsTemp.Close()
            End If
        Next
    End Function

    Private Function revise()
        ' The leading "use" switches the shared connection to the new database before the update,
        ' which links one Users row to an Employ row found by name; it must run after InputDate
        ' has loaded both tables and left cnnGlobal open.
        Dim mySql As String = "use " & strDateName & " update Users set pid=(select id from Employ where Name='王明') where UName='Heng9'"
        If cnnGlobal.State = adStateOpen Then cnnGlobal.Execute(mySql)
    End Function
End Class
