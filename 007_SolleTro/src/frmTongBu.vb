Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' Synchronizes the schema of a local SQL Server database with a remote source database. Choosing a
''' radio button loads connection details from an XML file into the text boxes. The connect button
''' then tests both connections, saves the local details to drarolio.xml and turns on ad hoc
''' distributed queries. The update button reads the source catalog through OPENDATASOURCE, creates
''' tables missing locally, adds missing columns to shared tables, and drops and recreates
''' functions, triggers, procedures and views. It then runs a script fetched from the update
''' address. strConntion gates the update, and the shared comm field runs each statement on
''' PublicConn.Conn, which is opened and closed around every command.
''' </summary>
Public Class frmTongBu
    ''' <summary>
    ''' 0 until both test connections in btntake1_Click succeed, then 1. btnOther_Click and
    ''' TakeLongIP return early while it is still 0.
    ''' </summary>
    Public strConntion As Integer = 0
    Public aa As String = ""
    ''' <summary>
    ''' Set by SomeCompare to the table being altered and appended to the error message in
    ''' btnOther_Click, so a failure names the table.
    ''' </summary>
    Public CurrentTable As String = ""
    ''' <summary>
    ''' Shared by Lost, SomeCompare, Functionc, OpenService, Open08sql and Close08sql, each of which
    ''' reassigns it before running. TakeLongIP uses its own local command instead.
    ''' </summary>
    Dim comm As New SqlCommand
    Dim IsError As Boolean = False
#Region "数据库连接测试"
    ''' <summary>
    ''' Builds the source connection string (B) and the local one (A) from the text boxes and tests
    ''' B before A. If both open, it stores the local details, opens the global ADODB connection to
    ''' the source and enables ad hoc queries.
    ''' </summary>
    Private Sub btntake1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btntake1.Click
        Try
            PublicConn.gDBNameB = Me.txtname1.Text
            PublicConn.strConStrB = "Data Source = " & txtIP.Text & " ;Initial Catalog = " & txtname1.Text & "; User ID = " & txtname2.Text & "; Password =" & txtpassword.Text & "   "
            PublicConn.gDBNameA = Me.txtlocaname1.Text
            PublicConn.strConStrA = "Data Source = " & txtlocaIP.Text & " ;Initial Catalog = " & txtlocaname1.Text & "; User ID = " & txtlocaname2.Text & "; Password =" & txtlocapassword.Text & "   "
            ' openDB is treated as returning 0 on success. If the source fails, the local database
            ' is never tried.
            If PublicConn.openDB(PublicConn.strConStrB) <> 0 Then
                MsgBox("数据源连接失败!")
                Exit Sub
            End If
            If PublicConn.openDB(PublicConn.strConStrA) = 0 Then
                MsgBox("数据库连接成功!")
                ' Set before the remaining steps, so the flag stays 1 even if a later step in this
                ' block throws.
                strConntion = 1
                Dim xmlstring As String
                ' The file is rewritten with an empty root first, so the Load below finds the root
                ' at ChildNodes(1), just after the XML declaration at index 0.
                xmlstring = "<?xml version=""1.0"" encoding=""UTF-8""?>"
                xmlstring += vbNewLine & "<drarolio></drarolio>" & vbNewLine
                System.IO.File.WriteAllText(Application.StartupPath & "\drarolio.xml", xmlstring)
                Dim xmlNode As System.Xml.XmlNode
                Dim xmlDoc As New System.Xml.XmlDataDocument
                xmlDoc.Load(Application.StartupPath & "\drarolio.xml")
                xmlNode = xmlDoc.ChildNodes.Item(1)
                ' Stored as IP/database/user/password. RedXML splits it on "/" to refill the local
                ' boxes, so a "/" inside any value would shift the later fields.
                xmlNode.InnerText = Trim(txtlocaIP.Text) & "/" & Trim(txtlocaname1.Text) & "/" & Trim(txtlocaname2.Text) & "/" & Trim(txtlocapassword.Text)
                xmlDoc.Save(Application.StartupPath & "\drarolio.xml")
                PublicConn.strConStrB = "Provider=sqloledb;" & PublicConn.strConStrB
                PublicConn.cnnglobal.CommandTimeout = 200
                PublicConn.cnnglobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' Opened only when closed, so a later click keeps the connection made with the
                ' first source string.
                If PublicConn.cnnglobal.State <> ADODB.ObjectStateEnum.adStateOpen Then
                    PublicConn.cnnglobal.Open(PublicConn.strConStrB, "", "", -1)
                End If
                ' Runs after strConntion is 1, since TakeLongIP exits while it is 0.
                TakeLongIP()
            Else
                MsgBox("本地数据库连接失败!")
            End If
        Catch ex As Exception
            PublicConn.Conn.Close()
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
        End Try
    End Sub
#End Region

#Region "加载过程配置远程数据库配置"
    ''' <summary>
    ''' Closes the form when another process with the same name is running, then shows the warning
    ''' text and selects the first radio button.
    ''' </summary>
    Private Sub frmTongBu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim mycurBefore As Process = Process.GetCurrentProcess()
            Dim mypres() As Process = Process.GetProcessesByName(mycurBefore.ProcessName)
            Dim mypre As Process
            For Each mypre In mypres
                ' Compares every same-named process against this one's Id. The loop continues
                ' after Me.Close, so the message can appear once per extra instance.
                If mypre.Id <> mycurBefore.Id Then
                    MsgBox("请不要重复打开程序！")
                    Me.Close()
                End If
            Next
            lblTips.Text = "请关闭360等防护软件，开启外网防火墙，" & vbCr & "以免导致操作无效。操作之前，请先备份数据库，" & vbCr & "以免误操作，导致数据丢失！"
            ' Setting Checked raises RdoYichi_CheckedChanged, which calls RedXML(0) and fills the
            ' connection boxes on startup.
            RdoYichi.Checked = True
        Catch ex As Exception
            PublicConn.Conn.Close()
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Fills the text boxes from two files. The file chosen by strIndex (0 gives regedit.xml, any
    ''' other value gives Mregedit.xml) holds the remote details separated by "%". drarolio.xml
    ''' holds the local details separated by "/". For example, "host%db%user%pw" splits into four
    ''' items, taken in order as IP, database, user and password.
    ''' </summary>
    Private Sub RedXML(ByVal strIndex As Integer)
        Try
            Dim xmlDoc As New System.Xml.XmlDataDocument
            Dim xmlDocH As New System.Xml.XmlDataDocument
            Dim xmlNode As System.Xml.XmlNode
            Dim strlocalIP, strlcaolname1, strlcaolname2, strlocalPass As String
            Dim strIP, strname1, strname2, strPass As String
            strlocalIP = "" : strlcaolname1 = "" : strlcaolname2 = "" : strlocalPass = ""
            strIP = "" : strname1 = "" : strname2 = "" : strPass = ""
            Dim n As Integer = 0
            Dim list As New ArrayList
            Dim cs As String = ""
            Dim strxmlnode As String = ""
            Dim strlocanum As String = ""
            If strIndex = 0 Then
                strlocanum = Application.StartupPath & "\regedit.xml"
            Else
                strlocanum = Application.StartupPath & "\Mregedit.xml"
            End If
            ' IfExists also fails on a file that exists but cannot be parsed. Either case shows
            ' the network message and leaves every box unchanged.
            If IfExists(strlocanum) Then
                xmlDoc.Load(strlocanum)
                ' Assumes the declaration sits at index 0 and the root at index 1. The root's
                ' first child carries the remote details; OpenService reads its second child.
                xmlNode = xmlDoc.ChildNodes.Item(1).ChildNodes.Item(0)
                strxmlnode = xmlNode.InnerText
                If strxmlnode <> "" Then
                    ' Splits one character at a time. With fewer than three separators,
                    ' list.Item(3) throws, and the Catch shows that message.
                    For n = 0 To strxmlnode.Length - 1
                        If strxmlnode.Substring(n, 1) = "%" Then
                            list.Add(cs)
                            cs = ""
                        Else
                            cs += strxmlnode.Substring(n, 1)
                        End If
                    Next
                    ' Adds the text after the last separator. Any segment beyond the fourth is
                    ' ignored.
                    list.Add(cs)
                    strIP = list.Item(0)
                    strname1 = list.Item(1)
                    strname2 = list.Item(2)
                    strPass = list.Item(3)
                    list.Clear()
                    cs = ""
                End If
            Else
                MsgBox("您的网络配置不正确,请检查网络环境!")
                Exit Sub
            End If
            ' The local file is optional. Without it the local strings stay empty and the IP box
            ' falls back to ".".
            If System.IO.File.Exists(Application.StartupPath & "\drarolio.xml") Then
                xmlDocH.Load(Application.StartupPath & "\drarolio.xml")
                strxmlnode = xmlDocH.ChildNodes.Item(1).InnerText
                If strxmlnode <> "" Then
                    For n = 0 To strxmlnode.Length - 1
                        If strxmlnode.Substring(n, 1) = "/" Then
                            list.Add(cs)
                            cs = ""
                        Else
                            cs += strxmlnode.Substring(n, 1)
                        End If
                    Next
                    list.Add(cs)
                    strlocalIP = list.Item(0)
                    strlcaolname1 = list.Item(1)
                    strlcaolname2 = list.Item(2)
                    strlocalPass = list.Item(3)
                    list.Clear()
                    cs = ""
                End If
            End If
            ' An empty local IP becomes ".", the local default server instance.
            If strlocalIP = "" Then
                txtlocaIP.Text = "."
            Else
                txtlocaIP.Text = strlocalIP
            End If

            txtlocaname1.Text = strlcaolname1
            txtlocaname2.Text = strlcaolname2
            txtlocapassword.Text = strlocalPass
            txtIP.Text = strIP
            txtname1.Text = strname1
            txtname2.Text = strname2
            txtpassword.Text = strPass
        Catch ex As Exception
            MsgBox(ex.Message)
            PublicConn.Conn.Close()
        End Try
    End Sub

    Private Function ConnStrAttributes(ByVal connStr As String, ByVal attrName As String) As String
        Dim attrIndex As Integer = connStr.ToLower().IndexOf(attrName)
        Dim endIndex As Integer
        If attrIndex >= 0 Then
            Dim startIndex As Integer = connStr.IndexOf("=", attrIndex)
            endIndex = connStr.IndexOf(";", attrIndex)
            If endIndex = -1 Then
                endIndex = connStr.Length
            End If

            Return connStr.Substring(startIndex + 1, endIndex - startIndex - 1)
        End If
        Throw New Exception("远程数据源地址解析异常。")
    End Function


    ''' <summary>
    ''' True only when the file can be loaded and parsed as XML.
    ''' </summary>
    Private Function IfExists(ByVal FileURL As String) As Boolean
        Try
            Dim xmlDoc As New System.Xml.XmlDataDocument
            xmlDoc.Load(FileURL)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the whole update on the local database using the source schema, updating the progress
    ''' bar and re-enabling the controls whether it succeeds or fails.
    ''' </summary>
    Private Sub btnOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOther.Click
        Try
            ' Returns without a message until the connect step has succeeded.
            If strConntion = 0 Then Exit Sub
            Controls_Take(0)
            Dim BsSql As String = ""
            Dim tbStandard As New DataTable

            Dim tbHas As New DataTable
            Dim tbLocal As New DataTable
            Dim ist As Integer = 0
            Dim LocalTables As New ArrayList
            Dim LostList As New ArrayList
            Dim SomeList As New ArrayList
            ' Quotes are doubled because the connection string sits inside a SQL string literal,
            ' and "]" is doubled because the database name sits inside bracketed identifiers.
            Dim SrcStr As String = Replace(PublicConn.strConStrB, "'", "''")
            Dim SrcDB As String = Replace(PublicConn.gDBNameB, "]", "]]")
            ' Returns one row per column of every source user table, ordered by table and then
            ' column order. Lost and SomeCompare read the columns by index: 0 table, 1 column, 2
            ' type, 3 byte length, 4 primary-key flag, 5 precision, 6 scale, 7 default text, 8
            ' colstat, 9 isnullable.
            BsSql = " Select o.Name as 表名 ,c.name as 字段名,t.name as 字段类型,c.length as 字段长度,"
            ' Yields 1 when the column appears in the keys of the table's PK index, found through
            ' sysindexes and sysindexkeys.
            BsSql += " case when exists(select 1 from opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.SysObjects pk "
            BsSql += " Join opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.SysIndexes i On i.id=pk.parent_obj and i.name=pk.name "
            BsSql += " Join opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.SysIndexKeys k On k.id=i.id and k.indid=i.indid "
            BsSql += " where pk.xtype='PK' and pk.parent_obj=c.id and k.colid=c.colid) then 1 else 0 end as 主键,"
            BsSql += "c.xprec decimal长度,c.xscale decimal精度,s.text as 默认值,c.colstat as 是否增长,c.isnullable as 是否为空 from  "
            BsSql += " opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.SysColumns as c  "
            BsSql += " Join opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.SysTypes as t On c.xusertype=t.xusertype "
            BsSql += " Left Join opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.syscomments s On s.id=c.CDefault "
            BsSql += " Left Join opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.SysObjects o On o.ID=c.ID where o.type = 'u'  order by o.name,c.colid "
            tbStandard = PublicConn.GetDataResult(BsSql)

            ' Lists source functions, triggers, views and procedures with category 0. Column 1
            ' holds the Chinese type labels that Functionc matches in its Select Case.
            BsSql = " select name,case xtype when 'p' then '存储过程' when 'FN' then '自定义函数' when 'TR' then '触发器' when 'V' then '视图' end '类型' from opendatasource('SQLOLEDB','" & SrcStr & "')." & "[" & SrcDB & "].dbo.sysobjects  "
            BsSql += " where xtype='fn'or xtype='tr' or ( xtype='p' and category=0) or xtype='V' order by xtype  "
            tbHas = PublicConn.GetDataResult(BsSql)

            ' Switches to the local database and reads its user table names, uppercased for
            ' case-insensitive matching.
            BsSql = " use [" & Replace(txtlocaname1.Text, "]", "]]") & "]   select name from sysobjects where type='U'"
            tbLocal = PublicConn.GetDataResult(BsSql)
            LocalTables.Clear()
            For ist = 0 To tbLocal.Rows.Count - 1
                LocalTables.Add(UCase(tbLocal.Rows(ist)(0)))
            Next

            LostList.Clear() : SomeList.Clear()
            ' tbStandard repeats each table name once per column, so the IndexOf checks keep each
            ' table once. Tables absent locally go to LostList and tables present in both go to
            ' SomeList.
            For ist = 0 To tbStandard.Rows.Count - 1
                If LocalTables.IndexOf(UCase(tbStandard.Rows(ist)(0))) < 0 Then
                    If LostList.IndexOf(tbStandard.Rows(ist)(0)) < 0 Then LostList.Add(tbStandard.Rows(ist)(0))
                Else
                    If SomeList.IndexOf(tbStandard.Rows(ist)(0)) < 0 Then SomeList.Add(tbStandard.Rows(ist)(0))
                End If
            Next

            ' One step per missing table, shared table and source program object. Lost,
            ' SomeCompare and Functionc each add 1 per item, so the bar reaches Maximum exactly.
            ProgressBar1.Value = 0 : ProgressBar1.Maximum = LostList.Count + SomeList.Count + tbHas.Rows.Count
            ' Open08sql runs before any change. Close08sql sits in Finally so its reverse settings
            ' run even when a step throws.
            Open08sql()
            Try
                ' Tables and columns are created before the program objects that may use them, and
                ' the downloaded script runs last.
                Lost(LostList, tbStandard) : SomeCompare(SomeList, tbStandard) : Functionc(tbHas) : OpenService()
            Finally
                ' Closes the shared connection in case a step threw while it was open.
                PublicConn.Conn.Close()
                Close08sql()
            End Try
            ProgressBar1.Value = 0
            MsgBox("数据库 " & txtlocaname1.Text & " 更新成功！")
            PublicConn.Conn.Close()
            Controls_Take(1)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & CurrentTable)
            PublicConn.Conn.Close()
            Controls_Take(1)
        End Try
    End Sub

#Region "密码加密"
    ''' <summary>
    ''' Walks StrS and replaces every occurrence of each character with the character at the same
    ''' position in StrR. Each Replace acts on the result of the previous ones, and characters not
    ''' in StrS pass through unchanged.
    ''' </summary>
    Public Function AddPassWord(ByVal SS As String)
        Dim i As Integer = 0
        Dim Same As Integer = 0
        Dim T As String = ""
        Dim StrS As String = "1234567890.hengupdat"
        Dim StrR As String = "λκшопрнㄎㄋㄊㄇィゥヴェォカヵ*$"
        For Same = 0 To StrS.Length - 1
            T = StrS.Substring(Same, 1)
            If SS.IndexOf(T) >= 0 Then SS = SS.Replace(T, StrR.Substring(Same, 1))
        Next
        Return SS
    End Function
    ''' <summary>
    ''' Inverse mapping: walks StrR and puts back the StrS character at the same position.
    ''' </summary>
    Public Function LostPassWord(ByVal SS As String)
        Dim i As Integer = 0
        Dim Same As Integer = 0
        Dim T As String = ""
        Dim StrS As String = "1234567890.hengupdat"
        Dim StrR As String = "λκшопрнㄎㄋㄊㄇィゥヴェォカヵ*$"
        For Same = 0 To StrR.Length - 1
            T = StrR.Substring(Same, 1)
            If SS.IndexOf(T) >= 0 Then SS = SS.Replace(T, StrS.Substring(Same, 1))
        Next
        Return SS
    End Function
#End Region

#Region "添加远程 Ad Hoc Distributed Queries 设置"
    ''' <summary>
    ''' Turns on 'show advanced options' and then 'Ad Hoc Distributed Queries', which the
    ''' OPENDATASOURCE queries in btnOther_Click depend on. An error only closes the connection and
    ''' shows no message.
    ''' </summary>
    Public Sub TakeLongIP()
        Try
            If strConntion = 0 Then
                MsgBox("请连接数据库！")
                Exit Sub
            End If
            Dim comm As New SqlCommand
            Dim SqlStr As String = ""
            ' The advanced option must be enabled first because the ad hoc setting is an advanced
            ' option, and each RECONFIGURE applies the change before the next.
            SqlStr = " exec sp_configure 'show advanced options',1  reconfigure   "
            SqlStr += " exec sp_configure 'Ad Hoc Distributed Queries',1  reconfigure "
            PublicConn.Conn.Open()
            comm = New SqlCommand(SqlStr, PublicConn.Conn)
            comm.ExecuteNonQuery()
            PublicConn.Conn.Close()

        Catch ex As Exception
            PublicConn.Conn.Close()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Handles both radio buttons. Each call reads RdoYichi.Checked at that moment, so a change of
    ''' selection can reload the fields twice.
    ''' </summary>
    Private Sub RdoYichi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdoYichi.CheckedChanged, RdoMenzheng.CheckedChanged
        Try
            If RdoYichi.Checked = True Then
                RedXML(0)
            Else
                RedXML(1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            PublicConn.Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' For each missing table, collects its column definitions from dt and runs CREATE TABLE. If
    ''' any column is flagged as a key, the same batch adds a clustered primary key over the flagged
    ''' columns.
    ''' </summary>
    Private Sub Lost(ByVal LostList As ArrayList, ByVal dt As DataTable)
        Dim LostField, FldType As String
        Dim FldLostTxt, NullEmpty, CreateS, PrimaryS As String
        Dim NotStr As String
        Dim IsNull As Boolean
        Dim iSt, ist2 As Integer
        LostField = ""
        FldLostTxt = "" : NullEmpty = "" : CreateS = "" : PrimaryS = ""
        IsNull = False : NotStr = ""
        For iSt = 0 To LostList.Count - 1
            LostField = "" : CreateS = ""
            For ist2 = 0 To dt.Rows.Count - 1
                ' LostList entries were copied from dt column 0, so an exact match finds every row
                ' of that table.
                If LostList(iSt) = dt.Rows(ist2)(0) Then
                    ' Records that at least one column was found, so CREATE TABLE runs only with a
                    ' non-empty column list.
                    IsNull = True
                    NotStr = "" : NullEmpty = "" : PrimaryS = ""
                    ' The default text from syscomments is appended as stored; for example
                    ' "(getdate())" becomes "DEFAULT (getdate())".
                    If Not (IsDBNull(dt.Rows(ist2)(7))) Then
                        NotStr = "DEFAULT " & dt.Rows(ist2)(7)
                    End If
                    ' isnullable 1 gives NULL. Below, colstat 1 gives IDENTITY(1,1) with a fixed
                    ' seed and step, since the source seed is not read.
                    If dt.Rows(ist2)(9) = 1 Then
                        NullEmpty = "null " & NotStr & " "
                    Else
                        NullEmpty = " Not Null " & NotStr & " "
                    End If
                    If dt.Rows(ist2)(8) = 1 Then
                        PrimaryS = " IDENTITY (1, 1) " & NullEmpty & "  "
                    Else
                        PrimaryS = " " & NullEmpty & "  "
                    End If
                    ' Types outside this list get a length. Column 3 is the byte length, so
                    ' nvarchar and nchar are halved (nvarchar length 100 gives "nvarchar ( 50 )"),
                    ' and -1 becomes MAX.
                    If UCase(dt.Rows(ist2)(2)) <> UCase("int") And UCase(dt.Rows(ist2)(2)) <> UCase("Datetime") And UCase(dt.Rows(ist2)(2)) <> UCase("tinyint") And UCase(dt.Rows(ist2)(2)) <> UCase("text") And UCase(dt.Rows(ist2)(2)) <> UCase("smalldatetime") And UCase(dt.Rows(ist2)(2)) <> UCase("image") And UCase(dt.Rows(ist2)(2)) <> UCase("bit") And UCase(dt.Rows(ist2)(2)) <> UCase("ntext") And UCase(dt.Rows(ist2)(2)) <> UCase("bigint") And UCase(dt.Rows(ist2)(2)) <> UCase("decimal") And UCase(dt.Rows(ist2)(2)) <> UCase("real") And UCase(dt.Rows(ist2)(2)) <> UCase("smallint") And UCase(dt.Rows(ist2)(2)) <> UCase("money") And UCase(dt.Rows(ist2)(2)) <> UCase("uniqueidentifier") And UCase(dt.Rows(ist2)(2)) <> UCase("numeric") Then
                        FldType = dt.Rows(ist2)(3)
                        If FldType <> "-1" And (UCase(dt.Rows(ist2)(2)) = UCase("nvarchar") Or UCase(dt.Rows(ist2)(2)) = UCase("nchar")) Then FldType = CStr(CInt(FldType) \ 2)
                        If FldType = "-1" Then FldType = "MAX"
                        LostField += "," & dt.Rows(ist2)(1) & " " & dt.Rows(ist2)(2) & " ( " & FldType & " ) " & PrimaryS
                    Else
                        ' int, datetime and real are written bare. decimal and numeric take
                        ' precision and scale from columns 5 and 6, for example decimal ( 18,2 ).
                        ' The other listed types are also written bare.
                        If UCase(dt.Rows(ist2)(2)) = UCase("int") Or UCase(dt.Rows(ist2)(2)) = UCase("datetime") Or UCase(dt.Rows(ist2)(2)) = UCase("real") Then
                            LostField += "," & dt.Rows(ist2)(1) & " " & dt.Rows(ist2)(2) & " " & PrimaryS
                        Else
                            If UCase(dt.Rows(ist2)(2)) = UCase("decimal") Or UCase(dt.Rows(ist2)(2)) = UCase("numeric") Then
                                LostField += "," & dt.Rows(ist2)(1) & " " & dt.Rows(ist2)(2) & " ( " & dt.Rows(ist2)(5) & "," & dt.Rows(ist2)(6) & " ) " & PrimaryS
                            Else
                                LostField += "," & dt.Rows(ist2)(1) & " " & dt.Rows(ist2)(2) & " " & PrimaryS
                            End If
                        End If
                    End If
                    ' Key columns are gathered in column order, bracketed, for the PRIMARY KEY
                    ' clause below.
                    If dt.Rows(ist2)(4) = 1 Then
                        CreateS += ",[" & dt.Rows(ist2)(1) & "]"
                    End If
                End If
            Next
            If IsNull Then
                ' Substring(1) drops the leading comma of the first definition.
                FldLostTxt = " Create table [dbo]." & "[" & LostList(iSt) & "]" & " ( " & LostField.Substring(1) & " ) "
                If CreateS <> "" Then FldLostTxt &= " alter table [dbo].[" & LostList(iSt) & "]  WITH NOCHECK ADD   PRIMARY KEY  CLUSTERED ( " & CreateS.Substring(1) & " )  ON [PRIMARY] "
                PublicConn.Conn.Open()
                comm = New SqlCommand(FldLostTxt, PublicConn.Conn)
                comm.ExecuteNonQuery()
                PublicConn.Conn.Close()
                IsNull = False
            End If
            ' Lets the form repaint the progress bar and respond during the long loop.
            My.Application.DoEvents()
            ProgressBar1.Value += 1
        Next
    End Sub
    ''' <summary>
    ''' For each shared table, reads the local column names and adds, in one ALTER TABLE, every
    ''' source column missing locally (compared case-insensitively). Existing columns are never
    ''' altered or dropped.
    ''' </summary>
    Private Sub SomeCompare(ByVal SomeList As ArrayList, ByVal dt As DataTable)
        Dim ExSql, Different, OldDifferent As String
        Dim NotStr, NullEmpty, PrimaryS, FldType As String
        Dim iSt, ist2, ist3 As Integer
        ExSql = "" : Different = "" : OldDifferent = "" : NotStr = "" : NullEmpty = "" : PrimaryS = ""
        iSt = 0 : ist2 = 0 : ist3 = 0
        Dim dsLocal As New DataTable()
        Dim StrField As New ArrayList()
        Dim AltAud As Boolean = False
        For iSt = 0 To SomeList.Count - 1
            CurrentTable = SomeList(iSt)
            ' Selects the local columns of the table by name, in column order.
            ExSql = " Select o.Name as 表名 ,c.name as 字段名 from SysColumns as c Left join SysObjects as o On o.ID=c.ID Where o.name='" & Replace(SomeList(iSt), "'", "''") & "' order by c.colid "
            dsLocal.Rows.Clear()
            StrField.Clear()
            OldDifferent = "" : Different = ""
            dsLocal = PublicConn.GetDataResult(ExSql)
            If dsLocal.Rows.Count > 0 Then
                For ist2 = 0 To dsLocal.Rows.Count - 1
                    StrField.Add(UCase(dsLocal.Rows(ist2)(1)))
                Next
            End If
            ' Builds each missing column's definition with the same rules as Lost.
            For ist3 = 0 To dt.Rows.Count - 1
                If UCase(SomeList(iSt)) = UCase(dt.Rows(ist3)(0)) Then
                    If StrField.IndexOf(UCase(dt.Rows(ist3)(1))) < 0 Then
                        AltAud = True
                        NotStr = "" : NullEmpty = "" : PrimaryS = ""
                        If Not (IsDBNull(dt.Rows(ist3)(7))) Then
                            NotStr = "DEFAULT " & dt.Rows(ist3)(7)
                        End If
                        If dt.Rows(ist3)(9) = 1 Then
                            NullEmpty = "null " & NotStr & " "
                        Else
                            NullEmpty = " Not Null " & NotStr & " "
                        End If
                        If dt.Rows(ist3)(8) = 1 Then PrimaryS = " IDENTITY (1, 1) " & NullEmpty & "  " Else PrimaryS = " " & NullEmpty & "  "
                        If UCase(dt.Rows(ist3)(2)) <> UCase("int") And UCase(dt.Rows(ist3)(2)) <> UCase("Datetime") And UCase(dt.Rows(ist3)(2)) <> UCase("tinyint") And UCase(dt.Rows(ist3)(2)) <> UCase("text") And UCase(dt.Rows(ist3)(2)) <> UCase("smalldatetime") And UCase(dt.Rows(ist3)(2)) <> UCase("image") And UCase(dt.Rows(ist3)(2)) <> UCase("bit") And UCase(dt.Rows(ist3)(2)) <> UCase("ntext") And UCase(dt.Rows(ist3)(2)) <> UCase("bigint") And UCase(dt.Rows(ist3)(2)) <> UCase("decimal") And UCase(dt.Rows(ist3)(2)) <> UCase("real") And UCase(dt.Rows(ist3)(2)) <> UCase("smallint") And UCase(dt.Rows(ist3)(2)) <> UCase("money") And UCase(dt.Rows(ist3)(2)) <> UCase("uniqueidentifier") And UCase(dt.Rows(ist3)(2)) <> UCase("numeric") Then
                            FldType = dt.Rows(ist3)(3)
                            If FldType <> "-1" And (UCase(dt.Rows(ist3)(2)) = UCase("nvarchar") Or UCase(dt.Rows(ist3)(2)) = UCase("nchar")) Then FldType = CStr(CInt(FldType) \ 2)
                            If FldType = "-1" Then FldType = "MAX"
                            Different &= "," & dt.Rows(ist3)(1) & " " & dt.Rows(ist3)(2) & " ( " & FldType & " ) " & PrimaryS
                        Else
                            If UCase(dt.Rows(ist3)(2)) = UCase("int") Or UCase(dt.Rows(ist3)(2)) = UCase("datetime") Or UCase(dt.Rows(ist3)(2)) = UCase("real") Then
                                Different &= "," & dt.Rows(ist3)(1) & " " & dt.Rows(ist3)(2) & " " & PrimaryS
                            Else
                                If UCase(dt.Rows(ist3)(2)) = UCase("decimal") Or UCase(dt.Rows(ist3)(2)) = UCase("numeric") Then
                                    Different &= "," & dt.Rows(ist3)(1) & " " & dt.Rows(ist3)(2) & " ( " & dt.Rows(ist3)(5) & "," & dt.Rows(ist3)(6) & " ) " & PrimaryS
                                Else
                                    Different &= "," & dt.Rows(ist3)(1) & " " & dt.Rows(ist3)(2) & " " & PrimaryS
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' AltAud becomes true only when a column is missing, so tables that already match run
            ' no statement. It is reset for the next table.
            If AltAud Then
                ExSql = " ALTER TABLE [dbo]." & "[" & SomeList(iSt) & "]" & " ADD " & Different.Substring(1) & " "
                PublicConn.Conn.Open()
                comm = New SqlCommand(ExSql, PublicConn.Conn)
                ' Allows up to 1800 seconds, 30 minutes, for adding columns to a large table.
                comm.CommandTimeout = 1800
                comm.ExecuteNonQuery()
                PublicConn.Conn.Close()

                AltAud = False
            End If
            My.Application.DoEvents()
            ProgressBar1.Value += 1
        Next

    End Sub
    ''' <summary>
    ''' Drops local objects that match a source object by name and type label. Then, for every
    ''' source object in Ldt, it fetches the definition with sp_helptext through OPENDATASOURCE and
    ''' runs it locally to recreate the object.
    ''' </summary>
    Private Sub Functionc(ByVal Ldt As DataTable)
        Dim StrSql As String = ""
        Dim dtHas As New DataTable
        Dim dt As New DataTable
        Dim i, j As Integer
        ' Uses the same labels as the source query so column 1 can be compared directly. Local
        ' views are limited to category 0.
        StrSql = " select name,case xtype when 'p' then '存储过程' when 'FN' then '自定义函数' when 'TR' then '触发器' when 'V' then '视图' end '类型'  from sysobjects "
        StrSql &= " where xtype='fn'or xtype='tr' or ( xtype='p' and category=0) or (xtype='V' and category=0)  order by xtype "

        dtHas = PublicConn.GetDataResult(StrSql)
        StrSql = ""
        For i = 0 To dtHas.Rows.Count - 1
            For j = 0 To Ldt.Rows.Count - 1
                ' Names match case-insensitively, but the type label must match exactly.
                If UCase(dtHas.Rows(i)(0)) = UCase(Ldt.Rows(j)(0)) And dtHas.Rows(i)(1) = Ldt.Rows(j)(1) Then
                    Select Case Ldt.Rows(j)(1)
                        Case "自定义函数"
                            StrSql &= " drop function " & Ldt.Rows(j)(0) & " "
                        Case "触发器"
                            StrSql &= " drop trigger " & Ldt.Rows(j)(0) & " "
                        Case "存储过程"
                            StrSql &= " drop procedure " & Ldt.Rows(j)(0) & " "
                        Case "视图"
                            StrSql &= " drop view " & Ldt.Rows(j)(0) & " "
                    End Select
                End If
            Next
            My.Application.DoEvents()
        Next
        ' All drops run together as one batch.
        If StrSql <> "" Then
            PublicConn.Conn.Open()
            comm = New SqlCommand(StrSql, PublicConn.Conn)
            comm.ExecuteNonQuery()
            PublicConn.Conn.Close()
        End If
        For i = 0 To Ldt.Rows.Count - 1
            ' sp_helptext returns the definition as rows of text lines. Each object runs as its
            ' own batch.
            StrSql = "exec " & "opendatasource('SQLOLEDB','" & Replace(PublicConn.strConStrB, "'", "''") & "')." & "[" & Replace(PublicConn.gDBNameB, "]", "]]") & "].dbo.sp_helptext   " & Ldt.Rows(i)(0) & " "
            dt = PublicConn.GetDataResult(StrSql)
            StrSql = ""
            For j = 0 To dt.Rows.Count - 1
                ' Joins the lines with a space on each side.
                StrSql = StrSql & " " & dt.Rows(j)(0) & " "
            Next
            ' Skips objects for which no text came back.
            If Trim(StrSql) <> "" Then
                PublicConn.Conn.Open()
                comm = New SqlCommand(StrSql, PublicConn.Conn)
                comm.ExecuteNonQuery()
                PublicConn.Conn.Close()
            End If
            My.Application.DoEvents()
            ProgressBar1.Value += 1
        Next

    End Sub
    ''' <summary>
    ''' Loads the file for the selected radio button from the UpdateAddress app setting, joined
    ''' directly to the file name. It runs the text of the root's second child as SQL on the local
    ''' connection.
    ''' </summary>
    Private Sub OpenService()
        Dim xmlDoc As New System.Xml.XmlDataDocument
        If RdoYichi.Checked = True Then
            xmlDoc.Load(Configuration.ConfigurationManager.AppSettings("UpdateAddress") & "regedit.xml")
        Else
            xmlDoc.Load(Configuration.ConfigurationManager.AppSettings("UpdateAddress") & "Mregedit.xml")
        End If
        Dim strxmlnode As String = xmlDoc.ChildNodes.Item(1).ChildNodes.Item(1).InnerText
        ' IsDBNull of a String is False, so only the empty check decides whether the script runs.
        If Not (IsDBNull(strxmlnode)) And strxmlnode <> "" Then
            PublicConn.Conn.Open()
            comm = New SqlCommand(strxmlnode, PublicConn.Conn)
            comm.ExecuteNonQuery()
            PublicConn.Conn.Close()
        End If
    End Sub

#Region "Sql Server 2008 兼容"
    Private Sub Open08sql()
        Dim Version As String = "select @@version "
        Dim dt As DataTable = PublicConn.GetDataResult(Version)
        Dim Iversion As String = dt.Rows(0)(0)
        Iversion = Iversion.Substring(21, 4)
        If Iversion = "2008" Then
            Version = " EXEC sys.sp_configure 'allow updates',0 RECONFIGURE  WITH override "
            Version &= " exec sp_configure 'show advanced options',1  reconfigure   "
            Version &= " exec sp_configure 'Ad Hoc Distributed Queries',1  reconfigure "
            PublicConn.Conn.Open()
            comm = New SqlCommand(Version, PublicConn.Conn)
            comm.CommandTimeout = 120
            comm.ExecuteNonQuery()
            PublicConn.Conn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Reverses Open08sql in the opposite order under the same version test: ad hoc queries off,
    ''' advanced options off, then 'allow updates' set to 1.
    ''' </summary>
    Private Sub Close08sql()
        Dim Version As String = "select @@version "
        Dim dt As DataTable = PublicConn.GetDataResult(Version)
        Dim Iversion As String = dt.Rows(0)(0)
        Iversion = Iversion.Substring(21, 4)
        If Iversion = "2008" Then
            Version = " exec sp_configure 'Ad Hoc Distributed Queries',0  reconfigure "
            Version &= " exec sp_configure 'show advanced options',0  reconfigure   "
            Version &= " EXEC sys.sp_configure 'allow updates',1 RECONFIGURE  WITH override "
            PublicConn.Conn.Open()
            comm = New SqlCommand(Version, PublicConn.Conn)
            comm.CommandTimeout = 120
            comm.ExecuteNonQuery()
            PublicConn.Conn.Close()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Kind 0 disables the radio buttons, local fields and both buttons during a run. Kind 1
    ''' enables them again and clears the progress bar. The remote fields are never toggled.
    ''' </summary>
    Private Sub Controls_Take(ByVal Kind As Integer)
        Try
            Select Case Kind
                Case 0
                    RdoYichi.Enabled = False : RdoMenzheng.Enabled = False
                    txtlocaIP.Enabled = False : txtlocaname1.Enabled = False : txtlocaname2.Enabled = False : txtlocapassword.Enabled = False
                    btntake1.Enabled = False : btnOther.Enabled = False
                Case 1
                    RdoYichi.Enabled = True : RdoMenzheng.Enabled = True
                    txtlocaIP.Enabled = True : txtlocaname1.Enabled = True : txtlocaname2.Enabled = True : txtlocapassword.Enabled = True
                    btntake1.Enabled = True : btnOther.Enabled = True
                    ProgressBar1.Value = 0
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
