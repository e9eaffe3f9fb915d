Imports System.IO
Imports System.Xml
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

'公用过程：日志、日期格式、配置文件、数据库读写、下拉框/列表/树的填充、牙位换算、注册与登录连接
Partial Module modGlobalFunction

    'ADO 的全局常量（部分窗体直接写常量名）
    Public Const adStateOpen As ADODB.ObjectStateEnum = ADODB.ObjectStateEnum.adStateOpen
    ''' <summary>
    ''' Client-side cursor location, set on cnnGlobal by both UpdateDate and openDB before they open
    ''' the connection.
    ''' </summary>
    Public Const adUseClient As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient

    '日期格式种类（getDateAndTime 的第一个参数）
    Public Enum [getType]
        ''' <summary>
        ''' getDateAndTime takes these as a plain Integer and matches them in its Select Case; any
        ''' value not listed here falls to Case Else and gives the full yyyy-MM-dd HH:mm:ss form.
        ''' </summary>
        type_Smalldate = 7      'yyyy-MM-dd
        type_Time = 8           'HH:mm:ss
        type_Datetime = 9       'yyyy-MM-dd HH:mm:ss
        type_MonthDayTime = 10  'MM-dd HH:mm
        type_MonthDay = 11      'MM-dd
        type_HourMinute = 12    'HH:mm
        type_ChineseDate = 13   'yyyy年MM月dd日
        type_Day = 16           'dd
        type_DateMinute = 18    'yyyy-MM-dd HH:mm
    End Enum

    '提示框样式
    Public Enum msgStyle
        sysOK = 0
    End Enum

#Region "错误日志"
    '写错误日志：程序目录下 ErrLog.txt，每条一行
    Public Sub WriteErrLogFile(ByVal strForm As String, ByVal strProcedure As String, ByVal strErr As String)
        ' The empty Catch means a logging failure, such as a locked or read-only file, never
        ' reaches the caller; SaveAllXml, openDB and GetHardID call this from inside their own
        ' Catch blocks.
        Try
            ' Append mode creates the file if it is missing, and each call opens and closes it
            ' again.
            Dim sw As New StreamWriter(Application.StartupPath & "\ErrLog.txt", True)
            ' Tab-separated fields: local clock time (Now, not server time), gUserName, form,
            ' procedure and message.
            sw.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & gUserName & vbTab & strForm & vbTab & strProcedure & vbTab & strErr)
            sw.Close()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "日期"
    '按种类格式化日期；intFrom=1 用传入的日期，否则取数据库服务器的当前时间
    Public Function getDateAndTime(ByVal intKind As Integer, Optional ByVal datValue As Object = Nothing, Optional ByVal intFrom As Integer = 0) As String
        Dim dat As Date
        ' Only intFrom=1 uses datValue, and CDate throws if it cannot be converted; any other
        ' value ignores datValue and costs one round trip to the server.
        If intFrom = 1 Then
            dat = CDate(datValue)
        Else
            dat = CDate(GetFirstRecord("select getdate()", 0, 0))
        End If
        Select Case intKind
            Case [getType].type_Smalldate
                Return dat.ToString("yyyy-MM-dd")
            Case [getType].type_Time
                Return dat.ToString("HH:mm:ss")
            Case [getType].type_Datetime
                Return dat.ToString("yyyy-MM-dd HH:mm:ss")
            Case [getType].type_MonthDayTime
                Return dat.ToString("MM-dd HH:mm")
            Case [getType].type_MonthDay
                Return dat.ToString("MM-dd")
            Case [getType].type_HourMinute
                Return dat.ToString("HH:mm")
            Case [getType].type_ChineseDate
                Return dat.ToString("yyyy年MM月dd日")
            Case [getType].type_Day
                Return dat.ToString("dd")
            Case [getType].type_DateMinute
                Return dat.ToString("yyyy-MM-dd HH:mm")
            Case Else
                Return dat.ToString("yyyy-MM-dd HH:mm:ss")
        End Select
    End Function

    '按时间定上午(0)、下午(1)、晚上(2)
    Public Function setAmPm(ByVal dat As Date) As Integer
        ' Boundaries: 11:59 gives 0 (morning), 12:00 gives 1 (afternoon), and 18:00 up to 23:59
        ' gives 2 (evening).
        If dat.Hour < 12 Then
            Return 0
        ElseIf dat.Hour < 18 Then
            Return 1
        Else
            Return 2
        End If
    End Function
#End Region

#Region "本机设置文件 set.xml"
    Private Function SetXmlPath(ByVal strFile As String) As String
        ' An empty path means set.xml in the program folder; any other value is used as the full
        ' path.
        If strFile = "" Then Return Application.StartupPath & "\set.xml"
        Return strFile
    End Function

    '读取 set.xml 中 分组/节点 的值（节点名为空时取分组本身的值），没有时返回 ""
    Public Function ReadTheOneXmlNode(ByVal strGroup As String, ByVal strNode As String, Optional ByVal strFile As String = "") As String
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(SetXmlPath(strFile))
            ' Item(name) returns only the first direct child of the root element with that name,
            ' so nested or duplicate groups are not searched.
            Dim nodeGroup As XmlNode = xmlDoc.DocumentElement.Item(strGroup)
            If nodeGroup Is Nothing Then Return ""
            ' A group's InnerText joins the text of all its child nodes into one string.
            If strNode = "" Then Return nodeGroup.InnerText
            Dim node As XmlNode = nodeGroup.Item(strNode)
            If node Is Nothing Then Return ""
            Return node.InnerText
        Catch ex As Exception
            ' A missing file, malformed XML or missing root all return "", the same result as an
            ' absent setting.
            Return ""
        End Try
    End Function

    '保存多项设置：每项为 "分组*节点*值"，其后可跟 "*属性名*属性值"；分组或节点不存在时新建
    Public Function SaveAllXml(ByVal lstItem As ArrayList, Optional ByVal strFile As String = "") As Boolean
        ' The file is loaded once, every item is applied in memory and then saved once, so an
        ' exception on any item discards the changes of all items.
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(SetXmlPath(strFile))
            For Each strItem As String In lstItem
                ' Parts are split on "*", so values cannot contain "*". Example:
                ' "Print*Copies*2*Width*80" sets Print/Copies to "2" with attribute Width="80".
                Dim arr() As String = strItem.Split("*"c)
                ' Items with fewer than three parts are skipped without a message.
                If arr.Length < 3 Then Continue For
                Dim nodeGroup As XmlElement = xmlDoc.DocumentElement.Item(arr(0))
                If nodeGroup Is Nothing Then
                    nodeGroup = xmlDoc.CreateElement(arr(0))
                    xmlDoc.DocumentElement.AppendChild(nodeGroup)
                End If
                Dim node As XmlElement = nodeGroup.Item(arr(1))
                If node Is Nothing Then
                    node = xmlDoc.CreateElement(arr(1))
                    nodeGroup.AppendChild(node)
                End If
                node.InnerText = arr(2)
                ' Attributes come in name/value pairs from index 3; with six parts the loop runs
                ' only for i=3, so a trailing name without a value (index 5) is ignored.
                For i As Integer = 3 To arr.Length - 2 Step 2
                    node.SetAttribute(arr(i), arr(i + 1))
                Next
            Next
            ' set.xml must already exist, because Load runs first and a missing file ends in the
            ' Catch with False.
            xmlDoc.Save(SetXmlPath(strFile))
            Return True
        Catch ex As Exception
            MsgBox("保存设置失败：" & ex.Message)
            WriteErrLogFile("modGlobalFunction", "SaveAllXml", ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "提示"
    Public Sub showMSG(ByVal strMsg As String, ByVal intStyle As msgStyle)
        MsgBox(strMsg, MsgBoxStyle.Information, "系统提示")
    End Sub
#End Region

#Region "数据库读写"
    '查询结果的记录数
    Public Function countKind(ByVal strSQL As String) As Integer
        ' The whole result is loaded through DataS only to count its rows.
        Return DataS(strSQL).Rows.Count
    End Function

    '在全局连接上执行（与 cnnGlobal 上的事务同在），返回受影响的行数
    Public Function UpdateDate(ByVal strSQL As String) As Integer
        Dim objCount As Object = 0
        ' Opens cnnGlobal lazily, which needs strConStr to have been set, normally by openDB.
        If cnnGlobal.State <> adStateOpen Then
            cnnGlobal.CursorLocation = adUseClient
            cnnGlobal.Open(strConStr)
        End If
        ' Execute fills objCount through its RecordsAffected argument, which is then returned.
        cnnGlobal.Execute(strSQL, objCount)
        Return CInt(objCount)
    End Function

    Public Sub execSQL(ByVal strSQL As String)
        ' Runs the same path as UpdateDate and drops the affected-row count.
        UpdateDate(strSQL)
    End Sub

    '表是否存在：存在返回 "存在"
    Public Function getExsitSQL(ByVal strTable As String) As String
        ' Uses its own ADO.NET connection from SqlConnString, not cnnGlobal; xtype='U' limits the
        ' check to user tables.
        Using conn As New SqlConnection(SqlConnString())
            conn.Open()
            Dim cmd As New SqlCommand("select count(*) from sysobjects where name=@name and xtype='U'", conn)
            cmd.Parameters.AddWithValue("@name", strTable)
            ' Returning inside Using still disposes the connection.
            If CInt(cmd.ExecuteScalar()) > 0 Then Return "存在"
        End Using
        Return "不存在"
    End Function

    '查询限制：SystemSet 中 QueryLimit 的收模时间范围
    Public Function getQueryLimitMID() As String
        ' With no QueryLimit row, an empty clause is returned, so callers can append the result
        ' unconditionally.
        If countKind("select ID from SystemSet where Kind='QueryLimit'") = 0 Then Return ""
        ' The fragment starts with " and " and refers to Mechanic.id, so the calling query must
        ' include the Mechanic table; both bounds are read from the first QueryLimit row and
        ' converted to datetime on the server.
        Return " and Mechanic.id in (select ID from Mechanic where AcceptDate>=(select top 1 Convert(datetime,Value1) from SystemSet where Kind='QueryLimit') and AcceptDate<=(select top 1 Convert(datetime,Value2) from SystemSet where Kind='QueryLimit')) "
    End Function
#End Region

#Region "填充控件"
    Public Sub ResultToList(ByVal lst As ListBox, ByVal strSQL As String)
        ' DataS runs before Clear, so if the query throws, the list keeps its old items.
        Dim dt As DataTable = DataS(strSQL)
        lst.Items.Clear()
        For Each dr As DataRow In dt.Rows
            ' Only the first column is used, and DBNull values are skipped.
            If Not IsDBNull(dr(0)) Then lst.Items.Add(dr(0))
        Next
    End Sub

    Public Sub ResultToArrayList(ByRef lst As ArrayList, ByVal strSQL As String)
        Dim dt As DataTable = DataS(strSQL)
        lst.Clear()
        For Each dr As DataRow In dt.Rows
            ' Same rule as ResultToList: first column only, and DBNull values are skipped.
            If Not IsDBNull(dr(0)) Then lst.Add(dr(0))
        Next
    End Sub

    '三级树：根 "全部"，第二级为第一列的分组，第三级为第二列，Tag 为第三列
    Public Sub SetTree(ByVal strSQL As String, ByVal tv As TreeView, Optional ByVal intKind As Integer = 0)
        ' Groups are built by comparing each row with the previous one only, so rows must be
        ' ordered by the first column; rows A, B, A would give three group nodes.
        Dim dt As DataTable = DataS(strSQL)
        Dim nodeRoot As New TreeNode("全部")
        Dim nodeGroup As TreeNode = Nothing
        tv.Nodes.Clear()
        tv.Nodes.Add(nodeRoot)
        For Each dr As DataRow In dt.Rows
            ' Appending "" turns a DBNull group value into an empty string.
            Dim strGroup As String = dr(0) & ""
            If nodeGroup Is Nothing OrElse nodeGroup.Text <> strGroup Then
                nodeGroup = New TreeNode(strGroup)
                nodeRoot.Nodes.Add(nodeGroup)
            End If
            ' The group node is created even when the second column is null, so a group can appear
            ' with no children.
            If Not IsDBNull(dr(1)) Then
                Dim node As New TreeNode(dr(1) & "")
                ' The Tag gets the raw third-column value, which can be DBNull.
                node.Tag = dr(2)
                nodeGroup.Nodes.Add(node)
            End If
        Next
        nodeRoot.Expand()
    End Sub

    '勾选联动：intFlag=0 勾选，1 取消；子节点随之，父节点在子节点全勾选时勾选
    Public Sub SetTreeCheck(ByVal node As TreeNode, ByVal intFlag As Integer)
        ' intFlag=0 checks; any other value unchecks the node and its whole subtree.
        SetChildCheck(node, intFlag = 0)
        Dim nodeParent As TreeNode = node.Parent
        ' Walks up to the root. Each ancestor is checked only when all its direct children are
        ' checked, and unchecked otherwise.
        While nodeParent IsNot Nothing
            Dim blnAll As Boolean = True
            For Each nodeChild As TreeNode In nodeParent.Nodes
                If Not nodeChild.Checked Then blnAll = False
            Next
            ' Setting Checked in code raises the TreeView's AfterCheck event for each node
            ' touched, so an AfterCheck handler that calls SetTreeCheck must guard against
            ' re-entry.
            nodeParent.Checked = blnAll
            nodeParent = nodeParent.Parent
        End While
    End Sub

    ''' <summary>
    ''' Depth-first recursion over every descendant.
    ''' </summary>
    Private Sub SetChildCheck(ByVal node As TreeNode, ByVal blnCheck As Boolean)
        node.Checked = blnCheck
        For Each nodeChild As TreeNode In node.Nodes
            SetChildCheck(nodeChild, blnCheck)
        Next
    End Sub

    '客户树：地区 → 城市 → 县区 → 医院（Tag 为医院ID）；没有地区的归 "其它"
    Public Sub SetTreeNode(ByVal tv As TreeView, ByVal strSalesMan As String, ByVal strCondition As String)
        ' Hospitals with IsExist=1 are left out; Isnull turns missing place fields into "", which
        ' the loop below tests.
        Dim strSQL As String = "select ID,Name,Isnull(Area,'') Area,Isnull(City,'') City,Isnull(County,'') County from Hospital where Isnull(IsExist,0)<>1 "
        ' Empty or "全部" means all salesmen. The parameter is added below in every case but is
        ' referenced only when this filter is appended.
        If strSalesMan <> "" And strSalesMan <> "全部" Then strSQL &= " and Salesman=@Salesman "
        ' strCondition is inserted as-is between the filters and the order by, so it must be an
        ' SQL fragment that starts with "and".
        strSQL &= strCondition & " order by Area,City,County,Name"
        Dim dt As New DataTable
        Using conn As New SqlConnection(SqlConnString())
            Dim ada As New SqlDataAdapter(strSQL, conn)
            ada.SelectCommand.Parameters.AddWithValue("@Salesman", strSalesMan)
            ada.Fill(dt)
        End Using
        tv.Nodes.Clear()
        For Each dr As DataRow In dt.Rows
            ' A hospital with an empty Area goes under a top node "其它".
            Dim nodeParent As TreeNode = GetChildNode(tv.Nodes, IIf(dr("Area") = "", "其它", dr("Area")))
            ' Empty City or County levels are skipped, so a hospital hangs from the deepest
            ' non-empty level. Example: Area X, City "", County Y gives X → Y → hospital.
            If dr("City") <> "" Then nodeParent = GetChildNode(nodeParent.Nodes, dr("City"))
            If dr("County") <> "" Then nodeParent = GetChildNode(nodeParent.Nodes, dr("County"))
            Dim node As New TreeNode(dr("Name") & "")
            ' Node Name equals the hospital name, so TreeView.Nodes.Find can locate it by key.
            node.Name = dr("Name") & ""
            node.Tag = dr("ID")
            nodeParent.Nodes.Add(node)
        Next
    End Sub

    ''' <summary>
    ''' Linear search for the first node with matching text; when none exists, a new node with that
    ''' text is added and returned.
    ''' </summary>
    Private Function GetChildNode(ByVal nodes As TreeNodeCollection, ByVal strText As String) As TreeNode
        For Each node As TreeNode In nodes
            If node.Text = strText Then Return node
        Next
        Return nodes.Add(strText)
    End Function

    '外加工列表的牙位列显示牙位图
    Public Sub GetImage(ByVal dgv As DataGridView, ByVal intCol As Integer)
        For Each dgvRow As DataGridViewRow In dgv.Rows
            ' Skips the new-row placeholder and rows whose MID is not numeric; the grid must have
            ' a column named MID.
            If dgvRow.IsNewRow OrElse Not IsNumeric(dgvRow.Cells("MID").Value) Then Continue For
            Dim strPro As String = ""
            ' The product-name column is optional; without it, "" is passed.
            If dgv.Columns.Contains("产品名称") Then strPro = dgvRow.Cells("产品名称").Value & ""
            ' The value returned by Create_OutBmp for this MID and product is put into column
            ' intCol.
            dgvRow.Cells(intCol).Value = Create_OutBmp(CInt(dgvRow.Cells("MID").Value), strPro)
        Next
    End Sub
#End Region

#Region "字符与牙位"
    '乳牙符号：1-5 对应 A-E（intKind=1 为罗马数字）
    Public Function changeSymbol(ByVal strNum As String, Optional ByVal intKind As Integer = 0) As String
        ' Non-numeric values and numbers outside 1–5 come back unchanged. Example: "3" gives "C",
        ' or "Ⅲ" with intKind=1.
        If Not IsNumeric(strNum) OrElse CInt(strNum) < 1 OrElse CInt(strNum) > 5 Then Return strNum
        If intKind = 1 Then Return "ⅠⅡⅢⅣⅤ".Substring(CInt(strNum) - 1, 1)
        Return "ABCDE".Substring(CInt(strNum) - 1, 1)
    End Function

    '字符从大到小排列
    Public Function BtoS(ByVal str As String) As String
        Dim arr() As Char = str.ToCharArray()
        ' Chars are sorted by their UTF-16 code, so "312" becomes "321" after the Reverse.
        Array.Sort(arr)
        Array.Reverse(arr)
        Return New String(arr)
    End Function

    '字符从小到大排列
    Public Function StoB(ByVal str As String) As String
        Dim arr() As Char = str.ToCharArray()
        ' Ascending by UTF-16 code: "312" becomes "123".
        Array.Sort(arr)
        Return New String(arr)
    End Function

    '字节数：汉字等全角字符计 2
    Public Function CountByteNUM(ByVal str As String) As Integer
        Dim intCount As Integer = 0
        For Each c As Char In str
            ' Characters with a code above 255 count as 2, so "A中" counts as 3.
            If AscW(c) > 255 Or AscW(c) < 0 Then intCount += 2 Else intCount += 1
        Next
        Return intCount
    End Function

    '字符串中某字符出现的次数
    Public Function CharCount(ByVal str As String, ByVal strChar As String) As Integer
        If str = "" Or strChar = "" Then Return 0
        ' Counts non-overlapping matches by the length lost in Replace: "1,2,3" with "," gives
        ' (5-3)\1=2, and "aaa" with "aa" gives (3-1)\2=1.
        Return (str.Length - str.Replace(strChar, "").Length) \ strChar.Length
    End Function

    '去掉工作表名称中不允许的字符，最长 31 个字符
    Public Function NoSchar(ByVal str As String) As String
        ' These are the characters Excel does not accept in worksheet names.
        For Each c As String In New String() {"\", "/", "?", "*", "[", "]", ":"}
            str = str.Replace(c, "")
        Next
        ' Truncation to Excel's 31-character sheet-name limit happens after the removal.
        If str.Length > 31 Then str = str.Substring(0, 31)
        Return str
    End Function

    '牙位换算：intKind=0、2 由国际牙位(FDI)换成通用编号 1-32，intKind=1 由通用编号换回国际牙位；5x、6x（上、下颌）不变
    Public Function ExchangePos(ByVal strPos As String, ByVal intKind As Integer) As String
        ' Non-numeric positions are returned unchanged, for either direction.
        If Not IsNumeric(strPos) Then Return strPos
        Dim intPos As Integer = CInt(strPos)
        If intKind = 1 Then
            ' Universal numbering back to FDI: 1 gives 18 and 8 gives 11; 9–16 give 21–28; 17
            ' gives 38 and 24 gives 31; 25–32 give 41–48; anything else is unchanged.
            If intPos >= 1 And intPos <= 8 Then Return (19 - intPos).ToString
            If intPos >= 9 And intPos <= 16 Then Return (12 + intPos).ToString
            If intPos >= 17 And intPos <= 24 Then Return (55 - intPos).ToString
            If intPos >= 25 And intPos <= 32 Then Return (16 + intPos).ToString
            Return strPos
        End If
        ' Every intKind other than 1 lands here. The tens digit is the FDI quadrant and the units
        ' digit is the tooth: 11 gives 8, 18 gives 1, 21 gives 9, 38 gives 17, 41 gives 25.
        Dim intQuadrant As Integer = intPos \ 10
        Dim intTooth As Integer = intPos Mod 10
        ' A tooth digit of 0 or 9 is unchanged, and quadrants other than 1–4 (such as 5x or 6x)
        ' fall past the Select and are also returned unchanged.
        If intTooth < 1 Or intTooth > 8 Then Return strPos
        Select Case intQuadrant
            Case 1 : Return (9 - intTooth).ToString
            Case 2 : Return (8 + intTooth).ToString
            Case 3 : Return (25 - intTooth).ToString
            Case 4 : Return (24 + intTooth).ToString
        End Select
        Return strPos
    End Function
#End Region

#Region "图片与导出"
    '按扩展名保存图片
    Public Sub SavePic(ByVal img As Image, ByVal strFile As String)
        ' JPEG is the default for any extension not listed below, including .jpg or no extension.
        Dim fmt As Imaging.ImageFormat = Imaging.ImageFormat.Jpeg
        Select Case Path.GetExtension(strFile).ToLower
            Case ".bmp" : fmt = Imaging.ImageFormat.Bmp
            Case ".png" : fmt = Imaging.ImageFormat.Png
            Case ".gif" : fmt = Imaging.ImageFormat.Gif
        End Select
        ' An existing file is deleted first; if the file is locked, the delete throws to the
        ' caller.
        If File.Exists(strFile) Then File.Delete(strFile)
        Dim bmp As New Bitmap(img)
        bmp.Save(strFile, fmt)
        ' Only the new Bitmap is disposed; img stays owned by the caller.
        bmp.Dispose()
    End Sub

    '表格导出到 Excel：intCols=-1 导出全部列，否则导出前 intCols 列；intKind=1 时 colList 中的列按文本写入
    Public Sub SaveExcel(ByVal msg As AxMSFlexGridLib.AxMSFlexGrid, ByVal strFile As String, ByVal intCols As Integer, ByVal colList As ArrayList, ByVal intKind As Integer)
        ' Starts a new Excel instance through interop, so Excel must be installed.
        Dim xlApp As New Excel.Application
        Dim xlBook As Excel.Workbook = xlApp.Workbooks.Add
        Dim xlSheet As Excel.Worksheet = xlBook.Worksheets(1)
        Dim intColCount As Integer = msg.Cols
        ' -1, or any count at or above the grid's Cols, exports every column. Example: 10 columns
        ' with intCols=4 exports columns 0–3.
        If intCols >= 0 And intCols < intColCount Then intColCount = intCols
        Dim intC As Integer
        For r As Integer = 0 To msg.Rows - 1
            intC = 0
            For c As Integer = 0 To intColCount - 1
                ' Zero-width (hidden) columns are skipped, and intC advances only for visible
                ' ones, so the sheet has no gaps: with grid column 1 hidden, grid columns 0 and 2
                ' land in sheet columns 1 and 2.
                If msg.get_ColWidth(c) <= 0 Then Continue For
                intC += 1
                ' colList holds grid column indexes as Integers, because Contains compares with c.
                ' The header row (r=0) is never prefixed; the leading apostrophe makes Excel keep
                ' the cell as text, for example keeping leading zeros.
                If intKind = 1 AndAlso colList IsNot Nothing AndAlso colList.Contains(c) AndAlso r > 0 Then
                    xlSheet.Cells(r + 1, intC) = "'" & msg.get_TextMatrix(r, c)
                Else
                    xlSheet.Cells(r + 1, intC) = msg.get_TextMatrix(r, c)
                End If
            Next
        Next
        ' strFile is appended directly to the program folder, so it must start with "\".
        xlBook.SaveAs(Application.StartupPath & strFile)
        ' Excel is made visible and left open for the user.
        xlApp.Visible = True
    End Sub
#End Region

#Region "业务"
    '订单已做月结对账时不能再修改
    Public Function JudgSendmonthIsCheck(ByVal intMID As Integer) As Boolean
        ' A count above zero means the order appears in monthly reconciliation details; the
        ' message is shown here, and callers treat True as "do not edit".
        If GetFirstRecord("select count(ID) from sendmonthcheckdetail where mid=" & intMID, 1, 0) > 0 Then
            MsgBox("该订单已月结对账，不能修改！", MsgBoxStyle.Information, "系统提示")
            Return True
        End If
        Return False
    End Function

    '黑名单：2 在黑名单中，1 曾在黑名单中（已移出），0 不在
    Public Function IsAddToBlacklist(ByVal strHName As String) As Integer
        Dim dt As New DataTable
        Using conn As New SqlConnection(SqlConnString())
            ' Takes the highest State recorded for the name, or -1 when the name has no rows.
            Dim ada As New SqlDataAdapter("select Isnull(max(State),-1) from Blacklist where HName=@HName", conn)
            ada.SelectCommand.Parameters.AddWithValue("@HName", strHName)
            ada.Fill(dt)
        End Using
        ' 1 maps to 2 and 0 maps to 1; -1 and any other state give 0.
        Select Case CInt(dt.Rows(0)(0))
            Case 1 : Return 2
            Case 0 : Return 1
        End Select
        Return 0
    End Function

    '当前操作员可查看的产品大类，如 'A','B'；没有设置时返回 ""
    Public Function getOperatorProductKind() As String
        Dim dt As New DataTable
        Using conn As New SqlConnection(SqlConnString())
            Dim ada As New SqlDataAdapter("select distinct Value2 from SystemSet where Kind='OperatorProductKind' and PID=@PID", conn)
            ' gUserDID is matched against PID, so the result is per operator.
            ada.SelectCommand.Parameters.AddWithValue("@PID", gUserDID)
            ada.Fill(dt)
        End Using
        Dim strKind As String = ""
        For Each dr As DataRow In dt.Rows
            If strKind <> "" Then strKind &= ","
            ' Quotes inside values are doubled, and each value is wrapped in quotes for use in an
            ' SQL in(...) list. Example: A and B give 'A','B'.
            strKind &= "'" & Replace(dr(0) & "", "'", "''") & "'"
        Next
        Return strKind
    End Function

    '员工中有此姓名时须在业务部门；intGathering 返回其是否收款业务员
    Public Function JudgeEmloyIsSalesMan(ByVal strName As String, ByRef intGathering As Integer) As Boolean
        Dim dt As New DataTable
        Using conn As New SqlConnection(SqlConnString())
            ' SalesDept counts active departments with IsSalesMan=1 whose DName equals the
            ' employee's Dept; the employee is matched by OtherName.
            Dim ada As New SqlDataAdapter("select Isnull(IsGathering,0) IsGathering,(select count(ID) from NewDept where DName=Employ.Dept and IsSalesMan=1 and Isnull(IsExist,0)<>1) SalesDept from Employ where OtherName=@Name", conn)
            ada.SelectCommand.Parameters.AddWithValue("@Name", strName)
            ada.Fill(dt)
        End Using
        ' A name not found in Employ is accepted (True), and intGathering is left as the caller
        ' passed it.
        If dt.Rows.Count = 0 Then Return True
        ' When several employees share the name, only the first row is used.
        intGathering = dt.Rows(0)("IsGathering")
        Return dt.Rows(0)("SalesDept") > 0
    End Function

    '医院或业务员变更日志（intKind：0 医院，1 业务员）
    Public Sub InsertHospitalOrEmployChangeLog(ByVal strOld As String, ByVal strNew As String, ByVal strInterface As String, ByVal strContent As String, ByVal intKind As Integer)
        ' intKind=1 logs a salesman change; any other value logs a hospital change.
        SaveOperatLog(strInterface, IIf(intKind = 1, "业务员变更", "医院变更"), strContent)
    End Sub

    '计件记录日志
    Public Sub SaveOperatMDDetailLog(ByVal intMID As Integer, ByVal strFactureNo As String, ByVal strProduct As String, ByVal decTooth As Decimal, _
                                     ByVal decDot As Decimal, ByVal decCount As Decimal, ByVal strEName As String, ByVal strInterface As String, ByVal strProcedure As String)
        ' All fields are joined into one log text; the Decimal values are converted with the
        ' current culture.
        SaveOperatLog(strInterface, "计件", "单号：" & strFactureNo & "；产品：" & strProduct & "；牙数：" & decTooth & "；点数：" & decDot & _
                      "；数量：" & decCount & "；员工：" & strEName & "；工序：" & strProcedure)
    End Sub

    '自动完工（同质检发货界面的“完成”）：初做单置 1、返修重做单置 5，待发货，时间为服务器时间加 decMinutes 分钟；
    'strKind="1" 时保留已有的完成时间
    Public Sub Finish(ByVal intMID As Integer, ByVal strRemark As String, ByVal strKind As String, ByVal decMinutes As Decimal)
        Using conn As New SqlConnection(SqlConnString())
            conn.Open()
            ' Finished 4 or above becomes 5 and anything lower becomes 1. Orders already at 1 or 5
            ' are excluded by the where clause, so a repeated call changes nothing, and the remark
            ' is appended, not replaced.
            Dim cmd As New SqlCommand("update Mechanic set Finished=(case when Isnull(Finished,0)>=4 then 5 else 1 end),NeedSend=1,CountDate=dateadd(minute,@Minutes,getdate())" & _
                                      IIf(strKind = "1", "", ",FinishDate=dateadd(minute,@Minutes,getdate())") & _
                                      ",Remark=Isnull(Remark,'')+@Remark where ID=@ID and Isnull(Finished,0) not in (1,5)", conn)
            ' CInt rounds to the nearest even integer at .5, so 2.5 minutes becomes 2; CountDate
            ' is always moved, and FinishDate only when strKind is not "1".
            cmd.Parameters.AddWithValue("@Minutes", CInt(decMinutes))
            cmd.Parameters.AddWithValue("@Remark", strRemark)
            cmd.Parameters.AddWithValue("@ID", intMID)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    '自动编号：前缀 + 年月日 + 三位流水（intKind "1" 为订单材料批号）
    Public Function AutoIndexCustomNum(ByVal strPrefix As String, ByVal strKind As String) As String
        ' The date part comes from the server clock, not the local clock.
        Dim strDay As String = strPrefix & CDate(GetFirstRecord("select getdate()", 0, 0)).ToString("yyyyMMdd")
        Dim dt As New DataTable
        Using conn As New SqlConnection(SqlConnString())
            Dim ada As New SqlDataAdapter("select max(Material) from Mechanic where Material like @Day", conn)
            ' Each "_" matches exactly one character, so only codes exactly three characters
            ' longer than prefix+date are considered; with that fixed width, the string max is
            ' also the numeric max.
            ada.SelectCommand.Parameters.AddWithValue("@Day", strDay & "___")
            ada.Fill(dt)
        End Using
        Dim intNo As Integer = 1
        ' Example: the highest existing code ends in "007", so intNo is 8 and the result ends in
        ' "008"; with no match, the sequence starts at "001".
        If Not IsDBNull(dt.Rows(0)(0)) AndAlso IsNumeric(Right(dt.Rows(0)(0), 3)) Then intNo = CInt(Right(dt.Rows(0)(0), 3)) + 1
        Return strDay & intNo.ToString("000")
    End Function
#End Region

#Region "登录、连接与注册"
    '权限串不足 128 位时用 "0" 补齐
    Public Function supplementPower(ByVal strPower As String) As String
        ' Strings already 128 characters or longer are returned unchanged, since PadRight never
        ' truncates.
        Return strPower.PadRight(128, "0"c)
    End Function

    '当前 Windows 用户名
    Public Function getSystemUser() As String
        Return Environment.UserName
    End Function

    '按 regedit.xml 的服务器设置打开全局连接，成功返回 0
    Public Function openDB() As Integer
        Try
            ' When the connection is already open, regedit.xml is not read again and the globals
            ' keep their values.
            If cnnGlobal.State = adStateOpen Then Return 0
            xmlInfo.Load(Application.StartupPath & "\regedit.xml")
            Dim st As New AES
            ' The server, database, user and password are read by fixed position (entries 8–11 of
            ' the document's second top-level node) and decrypted with AES, so reordering
            ' regedit.xml breaks the connection.
            strIP = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(8).InnerText)
            gDBName = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(9).InnerText)
            gDBUserName = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(10).InnerText)
            gDBPassword = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(11).InnerText)
            ' OLE DB string used only by the ADO cnnGlobal; the ADO.NET parts use SqlConnString.
            strConStr = "Provider=sqloledb;Data Source= " & strIP & ";Initial Catalog=" & gDBName & ";User Id=" & gDBUserName & ";Password=" & gDBPassword & ";"
            cnnGlobal.CursorLocation = adUseClient
            cnnGlobal.Open(strConStr, "", "", -1)
            ' Runs only after the open succeeds, so the helper libraries get their connection
            ' string from the globals set above.
            SetSQLServerConn()
            Return 0
        Catch ex As Exception
            WriteErrLogFile("modGlobalFunction", "openDB", ex.Message)
            ' Any failure is logged and returns 1, so callers test for 0.
            Return 1
        End Try
    End Function

    '连上 SQL Server 之后：日期常量用单引号，库种类为 SQL，C# 部分（DAL、QueryInterface、DentalLibrary）用同一个库
    Public Sub SetSQLServerConn()
        ' gDatePar is the delimiter put around date literals in SQL built elsewhere.
        gDatePar = "'"
        gDBKind = "SQL"
        gDBSQL = "*.bak"   'SQL Server 的备份文件
        ' The same connection string goes to all three libraries, so this must run after strIP and
        ' the credentials are set.
        Dim strConn As String = SqlConnString()
        DAL.SQLHelper.ConnectionString = strConn
        QueryInterface.DAL.SQLHelper.ConnStr = strConn
        DentalLibrary.ClassAddControl.ConnStr = strConn
    End Sub

    '服务器上是否已有数据库：1 有，0 没有，-1 连不上
    Public Function IsDBExist() As Integer
        Try
            ' Connects to master with the same server and credentials, so it works even when
            ' gDBName does not exist yet; openDB's values must already be set.
            Using conn As New SqlConnection("Data Source=" & strIP & ";Initial Catalog=master;User Id=" & gDBUserName & ";Password=" & gDBPassword & ";")
                conn.Open()
                Dim cmd As New SqlCommand("select count(*) from master..sysdatabases where name=@name", conn)
                cmd.Parameters.AddWithValue("@name", gDBName)
                ' Returning from inside Using still closes the connection.
                If CInt(cmd.ExecuteScalar()) > 0 Then Return 1
                MsgBox("服务器上没有数据库【" & gDBName & "】，请先创建数据库。")
                Return 0
            End Using
        Catch ex As Exception
            MsgBox("连接服务器失败：" & ex.Message)
            Return -1
        End Try
    End Function

    '硬盘序列号（Disk_VC.dll），取不到时为 ""
    Public Function GetHardID() As String
        Try
            ' Any exception from GetDiskID is logged and gives "", which sysRegister treats as
            ' unregistered.
            Return Trim(GetDiskID())
        Catch ex As Exception
            WriteErrLogFile("modGlobalFunction", "GetHardID", ex.Message)
            Return ""
        End Try
    End Function

    '注册检查：1 已注册；否则按 regedit.xml 的设置显示注册窗体，返回其结果（0、2 试用，3 退出）
    Public Function sysRegister() As Integer
        Dim strDiskID As String = GetHardID()
        Dim xmlReg As New XmlDocument
        xmlReg.Load(Application.StartupPath & "\regedit.xml")
        ' Name, stored code and the "show form" flag are read by position (entries 1, 3 and 2)
        ' under the second top-level node.
        Dim strName As String = xmlReg.ChildNodes.Item(1).ChildNodes.Item(1).InnerText
        Dim strShow As String = xmlReg.ChildNodes.Item(1).ChildNodes.Item(3).InnerText
        Dim strPass As String = ""
        Try
            ' If HashCode.DESDecode fails, strPass stays "", and the check below is skipped.
            strPass = HashCode.DESDecode(xmlReg.ChildNodes.Item(1).ChildNodes.Item(2).InnerText)
        Catch ex As Exception
        End Try
        If strDiskID <> "" And strName <> "" And strPass <> "" Then
            ' The expected code is the Base64 of the GB2312 bytes of disk ID plus name, cut to at
            ' most 32 characters.
            Dim strCode As String = Convert.ToBase64String(System.Text.Encoding.GetEncoding("Gb2312").GetBytes(strDiskID & strName))
            If strCode.Length >= 32 Then strCode = strCode.Substring(0, 32)
            ' Registered when the decoded stored value contains that code anywhere.
            If strPass.IndexOf(strCode) >= 0 Then Return 1
        End If
        ' With strShow="No", unregistered use returns 0 without showing the form.
        If strShow = "No" Then Return 0
        Dim frm As New frmReg
        frm.ShowDialog()
        ' Whatever frmReg leaves in intResult is passed back as the result.
        Return frm.intResult
    End Function
#End Region

End Module
