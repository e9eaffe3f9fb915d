' Shows manufacturing orders (mechanic rows joined to their mdetail items), filtered by the
' products checked in a three-level product tree and by a date range on a chosen date column, with
' each order's process steps spread across the grid. getAllContent turns the tree (through
' GetContenStr) and the date controls into a WHERE fragment. The count in getPageDetail, the page
' query in OnePageDetail and the Excel export all share that fragment. getPageDetail must run
' first: it rebuilds the columns and puts the page count in lblCount, which OnePageDetail and the
' paging buttons read back. Each grid row keeps its order id in its header cell, where CellClick
' and the step queries pick it up to fill dgwOrder through GetMIDMprocedure.
Imports model
Public Class frmSpecial
    ''' <summary>
    ''' Re-entry guard for tvProduct_AfterCheck. It is 1 while TreeCheck changes Checked on other
    ''' nodes, because each of those changes raises AfterCheck again.
    ''' </summary>
    Dim Flage As Integer = 0
    Private Sub frmSpecial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmSpecial = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmSpecial", "frmSpecial_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmSpecial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call getProductTree()
            ' The default range is the last three days. The date part from getDateAndTime is
            ' joined with a time and parsed back, so the range runs from 00:00 on the start day to
            ' 23:59 today.
            dtpStart.Value = Now.AddDays(-3)
            dtpEnd.Value = Now
            dtpStart.Value = CDate(getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpStart.Value, 1) & " 00:00")
            dtpEnd.Value = CDate(getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpEnd.Value, 1) & " 23:59")
            cboTimeKind.SelectedIndex = 0
            ' Empties dgwOrder and resets paging to page 0 of 0 until a search is run.
            GetMIDMprocedure(-1)
            txtCurrentPage.Text = 0
            lblCount.Text = "0"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmSpecial", "frmSpecial_Load", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the tree under the single root 全部: first kinds, then their second kinds, then product
    ''' names. It runs one query per node below the root. Nodes are added in the order the rows come
    ''' back, so the indexes i and j address the nodes just added.
    ''' </summary>
    Private Sub getProductTree()
        Dim SQL As String = ""
        Dim dtbL2 As New DataTable
        Dim dtbL3 As New DataTable
        Dim dtbL1 As New DataTable
        Dim i, j, k As Integer
        tvProduct.Nodes.Clear()
        tvProduct.Nodes.Add("全部")
        SQL = "select FirstKindName,ID from FirstKind "
        ' Two pseudo first kinds are appended by UNION only when matching products exist. 未定义大类
        ' covers products with no kind or no KindID, and 作废大类 covers products with IsInvalid=1.
        ' Both carry ID 0.
        If GetFirstRecord("Select Count(ID) from Product Where Kind='' or kind is null or Isnull(KindID,0)=0 ", 1, 0) > 0 Then
            SQL = SQL & " Union Select '未定义大类',0 "
        End If
        If GetFirstRecord("Select Count(ID) from Product Where IsInvalid=1 ", 1, 0) > 0 Then
            SQL = SQL & " Union Select '作废大类',0 "
        End If
        dtbL1 = DataS(SQL)
        For i = 0 To dtbL1.Rows.Count - 1
            tvProduct.Nodes(0).Nodes.Add(dtbL1.Rows(i)(0))
            ' The second level depends on the first-level text. Undefined products are grouped by
            ' their raw kind text (empty when null). The voided kind gets a single child of the
            ' same name. Real kinds list SecondKind names by FirstKindID.
            If dtbL1.Rows(i)(0) = "未定义大类" Then
                SQL = "select distinct isnull(kind,'') kind from product where IsInvalid<>1 And (Kind='' or kind is null or Isnull(KindID,0)=0) order by  kind"
            ElseIf dtbL1.Rows(i)(0) = "作废大类" Then
                SQL = " Select '作废大类' "
            Else
                SQL = "select KindName from SecondKind where FirstKindID=" & dtbL1.Rows(i)(1)
            End If

            dtbL2 = DataS(SQL)
            For j = 0 To dtbL2.Rows.Count - 1
                tvProduct.Nodes(0).Nodes(i).Nodes.Add(dtbL2.Rows(j)(0))
                ' Third level: the voided child lists every invalid product. Any other
                ' second-level node lists the valid products whose kind text equals the node text,
                ' with quotes doubled for the SQL literal.
                If dtbL2.Rows(j)(0) = "作废大类" Then
                    SQL = "select distinct Name from product where IsInvalid=1 order by Name"
                Else
                    SQL = "select distinct Name from product where IsInvalid<>1 and kind ='" & Replace(dtbL2.Rows(j)(0) & "", "'", "''") & "'  order by Name"
                End If

                dtbL3 = DataS(SQL)
                For k = 0 To dtbL3.Rows.Count - 1
                    tvProduct.Nodes(0).Nodes(i).Nodes(j).Nodes.Add(dtbL3.Rows(k)(0))
                Next
            Next
        Next
        tvProduct.Nodes(0).Expand()
    End Sub

    ''' <summary>
    ''' Copies a check state down to every descendant; a node with no children sets its own state.
    ''' Unchecking also clears every ancestor, so a parent never stays checked above an unchecked
    ''' child. Checking a child leaves its parents as they were.
    ''' </summary>
    Private Sub TreeCheck(ByVal Node As System.Windows.Forms.TreeNode, ByVal Checked As Boolean)
        Dim i As Integer = 0
        If Node.Nodes.Count > 0 Then
            For i = 0 To Node.Nodes.Count - 1
                Node.Nodes(i).Checked = Checked
                TreeCheck(Node.Nodes(i), Checked)
            Next
        Else
            Node.Checked = Checked
        End If
        If Not Checked Then
            If Not Node.Parent Is Nothing Then
                TreeParentCheck(Node.Parent, Checked)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the state on this node and on each ancestor up to the root.
    ''' </summary>
    Private Sub TreeParentCheck(ByVal Node As System.Windows.Forms.TreeNode, ByVal Checked As Boolean)
        Dim i As Integer = 0
        Node.Checked = Checked
        If IsNothing(Node.Parent) Then Exit Sub
        TreeParentCheck(Node.Parent, Checked)
        Exit Sub

    End Sub

    Private Sub tvProduct_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProduct.AfterCheck
        Try
            ' Only the user's own click is propagated; the nested events raised by TreeCheck
            ' return here at once.
            If Flage = 1 Then Exit Sub
            Flage = 1
            TreeCheck(e.Node, e.Node.Checked)
            Flage = 0
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSpecial", "tvProduct_AfterCheck", Err.Description)
        End Try

    End Sub

    Private Sub tvProduct_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProduct.AfterSelect

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            search()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSpecial", "btnSearch_Click", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Returns an empty string when the root 全部 is checked, and also when nothing is checked;
    ''' getAllContent reads both as no product filter. Otherwise it joins the quoted texts of the
    ''' checked leaves, e.g. leaves A and O'B give 'A','O''B'.
    ''' </summary>
    Private Function GetContenStr()
        Dim i As Integer = 0
        Dim strSelect As String = ""
        If tvProduct.Nodes(0).Checked Then
            Return ""
        End If
        For i = 0 To tvProduct.Nodes.Count - 1
            Dim strLeaves As String = GetTreeLeafNode(tvProduct.Nodes(i))
            If strSelect = "" Then
                strSelect = strLeaves
            ElseIf strLeaves <> "" Then
                strSelect = strSelect & "," & strLeaves
            End If
        Next
        Return strSelect
    End Function
    ''' <summary>
    ''' Recursive: only nodes without children contribute their text. A first or second kind that
    ''' has no children therefore counts as a leaf, and its own text enters the list when checked.
    ''' </summary>
    Private Function GetTreeLeafNode(ByVal Node As System.Windows.Forms.TreeNode)
        Dim strSelect As String = ""
        Dim TempStr As String = ""
        If Node.Nodes.Count > 0 Then
            For Each LeafNode As System.Windows.Forms.TreeNode In Node.Nodes
                TempStr = GetTreeLeafNode(LeafNode)
                If TempStr <> "" Then
                    If strSelect = "" Then
                        strSelect = TempStr
                    Else
                        strSelect = strSelect & "," & TempStr
                    End If
                End If
            Next
        Else
            If Node.Checked = True Then
                strSelect = "'" & Replace(Node.Text, "'", "''") & "'"
            End If
        End If
        Return strSelect


    End Function
    ''' <summary>
    ''' Resets the detail grid to its seven base columns: order, product, count and the first two
    ''' step/time pairs. getPageDetail adds the remaining pairs only when a search finds rows.
    ''' </summary>
    Private Sub clearDgw()
        dgvDetail.Rows.Clear()
        dgvDetail.Columns.Clear()
        dgvDetail.Columns.Add("fac", "订单号")
        dgvDetail.Columns.Add("ProName", "产品名称")
        dgvDetail.Columns.Add("Count", "数量")
        dgvDetail.Columns.Add("工序1", "工序1")
        dgvDetail.Columns.Add("时间1", "扫描时间")
        dgvDetail.Columns.Add("工序2", "工序2")
        dgvDetail.Columns.Add("时间2", "扫描时间")
        GetMIDMprocedure(-1)
        txtCurrentPage.Text = 0
        lblCount.Text = "0"

    End Sub
    Private Sub search()
        Call getPageDetail()

    End Sub

    ''' <summary>
    ''' Returns a fragment that begins with And, so callers put it after a condition such as 1&gt;0.
    ''' It combines the product IN list with a Between on the date column picked by cboTimeKind.
    ''' </summary>
    Private Function getAllContent() As String
        Dim SQL As String = ""
        Dim strContent As String = ""
        Dim strStartDate As String = ""
        Dim strEndDate As String = ""
        Dim intTime As Integer = 0

        strContent = GetContenStr()
        If strContent <> "" Then
            strContent = " And toothkind in(" & strContent & ")"
        End If

        ' Indexes 1 to 4 pick DeliverDate, FinishDate, SendTime or DoTime. Index 0, and any other
        ' value, uses AcceptDate.
        intTime = cboTimeKind.SelectedIndex
        Dim TimeName As String
        If intTime = 1 Then
            TimeName = " DeliverDate"
        ElseIf intTime = 2 Then
            TimeName = " FinishDate"
        ElseIf intTime = 3 Then
            TimeName = " SendTime"
        ElseIf intTime = 4 Then
            TimeName = " DoTime"
        Else
            TimeName = " AcceptDate "
        End If

        ' Whole days are covered, from 00:00:00 on the start day to 23:59:59 on the end day.
        ' ToShortDateString writes the dates in the current culture's short format, and the
        ' database converts that text when comparing.
        strStartDate = dtpStart.Value.ToShortDateString & " 00:00:00"
        strEndDate = dtpEnd.Value.ToShortDateString & " 23:59:59"

        SQL = " And " & TimeName & " Between '" & strStartDate & "' and '" & strEndDate & "'"
        strContent = strContent & SQL
        Return strContent
    End Function
    ''' <summary>
    ''' Counts the grouped rows to size the paging, then shows the first page.
    ''' </summary>
    Private Sub getPageDetail()
        Dim SQL As String = ""
        Dim dtb As New DataTable
        Dim intCount As Integer = 0
        Dim i As Integer = 0 '工序数
        clearDgw()
        ' Each result row is one order and toothkind pair; ProCount is the number of mdetail rows
        ' behind it.
        SQL = "select m.factureno,toothkind,count(md.id) ProCount,m.id MID " _
            & " from mechanic m " _
            & " join mdetail md on m.id=md.mid " _
            & " Where 1>0 " & getAllContent() _
            & " group by m.factureno,toothkind,m.id Order by MID "
        dtb = DataS(SQL)
        If dtb.Rows.Count > 0 Then
            ' Pairs 3 to 50 are added after the two from clearDgw. That gives 50 step/time pairs
            ' at grid indexes 3 to 102.
            intCount = 50 '每张订单最多允许50个工序
            For i = 3 To intCount
                dgvDetail.Columns.Add("工序" & i, "工序" & i)
                dgvDetail.Columns.Add("时间" & i, "扫描时间")
            Next
            ' Pages hold 25 rows; e.g. 60 rows give Ceiling(2.4) = 3 pages.
            lblCount.Text = Math.Ceiling(dtb.Rows.Count / 25)
            ' Setting the text fires TextChanged, which updates the paging buttons before the page
            ' loads.
            txtCurrentPage.Text = 1
            Call OnePageDetail(txtCurrentPage.Text, 25)
        End If
    End Sub
    ''' <summary>
    ''' Loads one page of the rows getPageDetail counted, then runs one step query per row to fill
    ''' the step columns. lblCount must already hold the page count.
    ''' </summary>
    Private Sub OnePageDetail(ByVal CurrentPage As Integer, Optional ByVal PageSize As Integer = 25)
        Dim SQL As String = ""
        Dim dtb As New DataTable
        Dim dtbPro As New DataTable
        Dim i As Integer = 0 '订单
        Dim intMID As Integer = 0 '订单ID
        Dim j As Integer = 0 '工序
        Dim strProName As String = ""
        dgvDetail.Rows.Clear()
        GetMIDMprocedure(-1)
        ' Skips the first PageSize*(pages - CurrentPage) rows in MID order and takes the next
        ' PageSize. With 60 rows (3 pages), page 3 skips 0 and shows rows 1-25, page 2 skips 25
        ' and shows rows 26-50, and page 1 skips 50 and shows rows 51-60. getAllContent appears
        ' twice, so the skipped set and the page use the same filter.
        SQL = "select top " & PageSize & " m.factureno,toothkind,count(md.id) ProCount,m.id MID  " _
            & " from mechanic m  " _
            & " join mdetail md on m.id=md.mid   Where m.id not in " _
            & " ( Select top " & PageSize * (lblCount.Text - CurrentPage) & " mm.id MID  " _
            & "                   from mechanic mm join mdetail mmd on mm.id=mmd.mid " _
            & "                     Where 1>0 " & getAllContent() _
            & "                    group by mm.factureno,toothkind,mm.id Order by MID ) " _
            & getAllContent() _
            & " group by m.factureno,toothkind,m.id Order by MID "
        dtb = DataS(SQL)
        If dtb.Rows.Count <= 0 Then
            Exit Sub
        End If
        dgvDetail.Rows.Add(dtb.Rows.Count)
        For i = 0 To dtb.Rows.Count - 1
            dgvDetail.Rows(i).Cells("fac").Value = dtb.Rows(i)("factureno")
            dgvDetail.Rows(i).Cells("ProName").Value = dtb.Rows(i)("toothkind")
            dgvDetail.Rows(i).Cells("Count").Value = dtb.Rows(i)("ProCount")
            ' The order id lives in the row header. Row headers are hidden, so it is only storage
            ' for CellClick and the step query. It is kept as text: Mono's header cell takes only strings.
            dgvDetail.Rows(i).HeaderCell.Value = dtb.Rows(i)("MID") & ""
        Next
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = dtb.Rows.Count

        ' The loop ends at Rows.Count - 2, so the last grid row gets no steps. When the grid shows
        ' its add-row, that row is the empty new row.
        For i = 0 To dgvDetail.Rows.Count - 2
            ProgressBar1.Value += 1
            ' Rows whose header holds no number have no order id to query and are passed over.
            If IsDBNull(dgvDetail.Rows(i).HeaderCell.Value) Then
                Continue For
            End If
            If Not IsNumeric(dgvDetail.Rows(i).HeaderCell.Value) Then
                Continue For
            End If
            intMID = dgvDetail.Rows(i).HeaderCell.Value
            strProName = dgvDetail.Rows(i).Cells("ProName").Value
            ' Returns two sets of steps, ordered by mp.id. The first holds steps with no mddetail
            ' record whose name matches a Dept linked to this product in DProduct; they have a
            ' null TeethCount and get no colour, and redo steps show their Remark. The second
            ' holds steps recorded in mddetail for this product, which carry TeethCount.
            SQL = "select (Case when IsRedo=1 then mp.Remark else DProcedure end ) DProcedure ,mp.Otime ,mp.id" _
                   & ",null TeethCount  from mechanic m join  mprocedure mp  on m.id=mp.mid " _
                    & " where 1>0 " _
                    & " and mp.mid =" & intMID & " and mp.id not in (select mpid from mddetail Where mid =" & intMID & ") " _
                    & " and exists (select d.id from Dept d join DProduct dp on d.id =dp.did where PName='" & Replace(strProName, "'", "''") & "' and mp.DProcedure=D.Name) " _
                    & "                union all   " _
                    & "select mp.DProcedure,mp.Otime ,mp.id,TeethCount  from mechanic m join " _
                   & " mprocedure mp  on m.id=mp.mid  join (select TeethCount,mid,mpid from mddetail Where mid =" & intMID & " " _
                   & " and proname='" & Replace(strProName, "'", "''") & "') dd on dd.mid=mp.mid and mp.id=dd.mpid " _
                    & " where  1>0 and mp.mid = " & intMID & " " _
                    & " order by mp.id "
            dtbPro = DataS(SQL)
            For j = 0 To dtbPro.Rows.Count - 1
                ' Step j goes to column (j+1)*2+1 and its time to the next column. Step 0 lands in
                ' 工序1 (index 3) and 时间1 (index 4), step 1 in indexes 5 and 6. A 51st step would
                ' address a column past index 102 and raise an error.
                dgvDetail.Rows(i).Cells((j + 1) * 2 + 1).Value = dtbPro.Rows(j)("DProcedure")

                dgvDetail.Rows(i).Cells((j + 1) * 2 + 2).Value = dtbPro.Rows(j)("Otime")
                If Not IsDBNull(dtbPro.Rows(j)("TeethCount")) Then
                    If dtbPro.Rows(j)("TeethCount") <= 0 Then '黄色代表没有生产
                        dgvDetail.Rows(i).Cells((j + 1) * 2 + 1).Style.BackColor = Color.Yellow
                        dgvDetail.Rows(i).Cells((j + 1) * 2 + 1).Style.ForeColor = Color.Black

                    Else '蓝色代表在生产了,但是扫描出来的数量还没有任务数多
                        dgvDetail.Rows(i).Cells((j + 1) * 2 + 1).Style.BackColor = Color.Blue
                        dgvDetail.Rows(i).Cells((j + 1) * 2 + 1).Style.ForeColor = Color.White
                    End If
                End If
            Next
        Next
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
    End Sub
    ''' <summary>
    ''' Fills dgwOrder with every step of one order in id order: step name (Remark for redo),
    ''' receive and finish times, and a hidden TeethCount. TeethCount is used only to colour whole
    ''' rows, with the same rule as OnePageDetail. Load and clearDgw pass -1 to reset the grid.
    ''' </summary>
    Private Sub GetMIDMprocedure(ByVal MID As Integer)
        Dim SQL As String = ""
        Dim dtb As New DataTable
        Dim i As Integer = 0
        SQL = "select " _
              & " (Case when IsRedo=1 then Remark else DProcedure end ) '工序',STime '接收时间',ftime '完成时间', " _
              & " (select TeethCount from mddetail dd where dd.mid=mprocedure.mid and dd.mpid=mprocedure.id ) TeethCount " _
              & " from mprocedure  where mid =" & MID & " order by id "
        dtb = DataS(SQL)
        dgwOrder.DataSource = Nothing
        dgwOrder.DataSource = dtb
        dgwOrder.Columns("TeethCount").Visible = False
        For i = 0 To dtb.Rows.Count - 1
            If Not IsDBNull(dtb.Rows(i).Item("TeethCount")) Then
                If dtb.Rows(i).Item("TeethCount") <= 0 Then '黄色代表没有生产
                    dgwOrder.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                    dgwOrder.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                Else '蓝色代表在生产了,但是扫描出来的数量还没有任务数多
                    dgwOrder.Rows(i).DefaultCellStyle.BackColor = Color.Blue
                    dgwOrder.Rows(i).DefaultCellStyle.ForeColor = Color.White
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shows the steps of the clicked row's order in dgwOrder, using the order id that
    ''' OnePageDetail stored in the row header. Rows without a numeric header are ignored.
    ''' </summary>
    Private Sub dgvDetail_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellClick
        Try
            If dgvDetail.CurrentRow Is Nothing Then
                Exit Sub
            End If
            If dgvDetail.CurrentRow.Index < 0 Then
                Exit Sub
            End If
            If Not IsNumeric(dgvDetail.CurrentRow.HeaderCell.Value) Then
                Exit Sub
            End If
            Call GetMIDMprocedure(dgvDetail.CurrentRow.HeaderCell.Value)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSpecial", "dgvDetail_CellClick", Err.Description)
        End Try
    End Sub
    Private Sub dgvDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick
    End Sub
    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Try
            ' Exports every result row of the current filter, not just the page on screen.
            Call ExcelOutToExcel(dgvDetail)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSpecial", "btnOutput_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the visible grid headers to row 1 of a new workbook. It then reruns the filtered
    ''' query and, for each order row, its step query, so the sheet covers all pages. Grids with
    ''' fewer than two rows are not exported.
    ''' </summary>
    Public Sub ExcelOutToExcel(ByVal Dgw As DataGridView)

        If Dgw.Rows.Count < 2 Then
            Exit Sub
        Else
            Dim RndConter As Integer = 0 '可见的列数
            Dim iColCount As Integer = 0 '输出的列数
            Dim dbgk As Integer = 0 '将要输出Excel不为0的列数
            Dim al As New ArrayList '储存dgv中将输入到excel的列号
            Dim app As New Excel.Application
            Dim wkb As Excel.Workbook = app.Workbooks.Add      '新建工作簿  
            Dim sheet As Excel.Worksheet = wkb.Worksheets("Sheet1") '当前操作indexd的工作表
            app.Visible = False    '一般情况下的false (如果要生成excel文本，没必要打开excel)
            sheet.Activate() '激活名字指定的工作表，以正确创建

            Dim sqlstr As String = "" '查询的sql语句

            Dim dbt As New DataTable '记得引用ADO.NET
            Dim dbt0 As New DataTable '记得引用ADO.NET
            Dim HMID As Integer = 0 '用于存放订单当前ID！
            Dim HProName As String = ""
            Dim iMaxRow As Integer = 0
            Dim iRow As Integer = 0
            Dim iNxtRow As Integer = 0

            For ColCount = 0 To Dgw.Columns.Count - 1 '循环列
                RndConter = ColCount + 1

                ' Columns that are hidden, or 5 pixels wide or less, are left out of the header
                ' row. The data cells below are still written at fixed column numbers.
                If Dgw.Columns(ColCount).Width <= 5 Or Dgw.Columns(ColCount).Visible = False Then '此列不输出
                    Continue For
                End If

                al.Add(ColCount) '列入可见的列番号
                iColCount = iColCount + 1
                ' app.Cells addresses the active sheet, which is the one activated above.
                app.Cells(1, iColCount) = Dgw.Columns(ColCount).HeaderText '设置第一行标题
            Next
            sqlstr = "select m.factureno,toothkind,count(md.id) ProCount,m.id MID  " _
                & " from mechanic m  " _
                & " join mdetail md on m.id=md.mid   Where 1>0 " & getAllContent() _
                & " group by m.factureno,toothkind,m.id Order by MID "

            dbt = DataS(sqlstr)
            ' With no result rows, the workbook is closed without saving and Excel quits.
            If dbt.Rows.Count <= 0 Then
                wkb.Close(False)
                app.Quit()
                Exit Sub
            End If
            Try
                ProgressBar1.Visible = True
                ProgressBar1.Value = 0
                ProgressBar1.Maximum = dbt.Rows.Count
                For iRow = 0 To dbt.Rows.Count - 1  '循环行
                    ProgressBar1.Value += 1
                    ' The leading apostrophe makes Excel store the order number as text, which
                    ' keeps leading zeros.
                    app.Cells(iRow + 2, 1) = "'" & dbt.Rows(iRow)("factureno")
                    app.Cells(iRow + 2, 2) = dbt.Rows(iRow)("toothkind")
                    app.Cells(iRow + 2, 3) = dbt.Rows(iRow)("ProCount")
                    HMID = dbt.Rows(iRow)("MID")
                    HProName = dbt.Rows(iRow)("toothkind")
                    sqlstr = "select (Case when IsRedo=1 then mp.Remark else DProcedure end ) DProcedure ,mp.Otime ,mp.id" _
                        & ",null TeethCount  from mechanic m join " _
                        & " mprocedure mp  on m.id=mp.mid " _
                        & " where 1>0 " _
                        & " and mp.mid =" & HMID & " and mp.id not in (select mpid from mddetail Where mid =" & HMID & ") " _
                        & " and exists (select d.id from Dept d join DProduct dp on d.id =dp.did where PName='" & Replace(HProName, "'", "''") & "' and mp.DProcedure=D.Name) " _
                        & "                union all   " _
                        & "select mp.DProcedure,mp.Otime ,mp.id,TeethCount  from mechanic m join " _
                        & " mprocedure mp  on m.id=mp.mid  join (select TeethCount,mid,mpid from mddetail Where mid =" & HMID & " " _
                        & " and proname='" & Replace(HProName, "'", "''") & "') dd on dd.mid=mp.mid and mp.id=dd.mpid " _
                        & " where  1>0 and mp.mid = " & HMID & " " _
                        & " order by mp.id "
                    dbt0 = DataS(sqlstr)
                    For iNxtRow = 0 To dbt0.Rows.Count - 1
                        ' Column numbers follow the grid layout in Excel's 1-based numbering. Step
                        ' n (from 0) goes to column (n+2)*2 and its time to the next, so step 0
                        ' fills columns 4 and 5, under 工序1 and 时间1 when every column is exported.
                        app.Cells(iRow + 2, (iNxtRow + 2) * 2) = dbt0.Rows(iNxtRow)("DProcedure")

                        app.Cells(iRow + 2, (iNxtRow + 2) * 2 + 1) = dbt0.Rows(iNxtRow)("Otime")

                        ' Only the step-name cell is shaded, keyed on TeethCount the same way as
                        ' in the grid.
                        If Not IsDBNull(dbt0.Rows(iNxtRow)("TeethCount")) Then
                            If dbt0.Rows(iNxtRow)("TeethCount") <= 0 Then '黄色代表没有生产
                                app.Range(app.Cells(iRow + 2, (iNxtRow + 2) * 2), app.Cells(iRow + 2, (iNxtRow + 2) * 2)).Cells.Interior.Color = System.Drawing.Color.FromArgb(0, 255, 255).ToArgb

                            Else '代表在生产了,但是扫描出来的数量还没有任务数多
                                app.Range(app.Cells(iRow + 2, (iNxtRow + 2) * 2), app.Cells(iRow + 2, (iNxtRow + 2) * 2)).Cells.Interior.Color = System.Drawing.Color.FromArgb(200, 200, 0).ToArgb

                            End If
                        End If


                    Next
                Next
            Catch ex As Exception
                ' An error stops the remaining rows, but the workbook is still shown with what was
                ' written. The message gives the row and step index reached.
                MsgBox(ex.Message & "i" & iRow & "j" & iNxtRow)
            End Try
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
            app.WindowState = Excel.XlWindowState.xlMaximized

            ' Excel is left open and visible for the user. The references are then dropped and a
            ' collection is forced so the COM objects can be released.
            app.Visible = True
            app = Nothing
            wkb = Nothing
            sheet = Nothing
            GC.Collect()

        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' OnePageDetail adds the rows by hand, so the grid has no DataSource: its columns and cells are copied into a
        ' table to print. The headers name the columns; a header already taken (扫描时间) gives way to the column's name.
        Dim dtb As New DataTable
        For Each col As DataGridViewColumn In dgvDetail.Columns
            dtb.Columns.Add(If(dtb.Columns.Contains(col.HeaderText), col.Name, col.HeaderText))
        Next
        For Each row As DataGridViewRow In dgvDetail.Rows
            ' Cell values are taken in column order, matching the table columns added above. The
            ' grid's add-row is skipped.
            If Not row.IsNewRow Then dtb.Rows.Add(row.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray())
        Next
        Dim dt As New PrintDataTable(dtb, Nothing)
        dt.Print()
    End Sub

    ''' <summary>
    ''' Re-enables all four buttons, then disables First/Previous on page 1 and Next/End when the
    ''' page text equals lblCount. E.g. page 1 of 3 disables only First and Previous, and page 3 of
    ''' 3 disables only Next and End.
    ''' </summary>
    Private Sub txtCurrentPage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCurrentPage.TextChanged
        Try
            btnFirst.Enabled = True
            btnPrevious.Enabled = True
            btnNext.Enabled = True
            btnEnd.Enabled = True
            If Me.txtCurrentPage.Text = 1 Then
                btnFirst.Enabled = False
                btnPrevious.Enabled = False
            End If
            If txtCurrentPage.Text = lblCount.Text Then
                btnNext.Enabled = False
                btnEnd.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Try
            ' Moves back one page only from page 2 or higher. The text change updates the buttons
            ' before the page reloads.
            If CInt(txtCurrentPage.Text) > 1 Then
                txtCurrentPage.Text -= 1
                Call OnePageDetail(txtCurrentPage.Text, 25)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            ' Moves on only while the page is below the page count in lblCount.
            If CInt(txtCurrentPage.Text) < CInt(lblCount.Text) Then
                txtCurrentPage.Text += 1
                Call OnePageDetail(txtCurrentPage.Text, 25)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        Try
            txtCurrentPage.Text = 1
            Call OnePageDetail(txtCurrentPage.Text, 25)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Try
            ' Jumps to the page count, which OnePageDetail turns into skipping zero rows.
            txtCurrentPage.Text = lblCount.Text
            Call OnePageDetail(txtCurrentPage.Text, 25)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

  
End Class
