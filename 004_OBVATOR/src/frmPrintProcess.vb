Imports ADODB
''' <summary>
''' 流程打印
''' </summary>
''' <remarks></remarks>
Public Class frmPrintProcess


    ''' <summary>
    ''' Resets blnfrmPrintProcess, a flag held outside this class, each time the form closes; any
    ''' failure is shown to the user and written to the error log, as in every handler here.
    ''' </summary>
    Private Sub frmPrintProcess_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmPrintProcess = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintProcess", "frmPrintProcess_FormClosed", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form in a fixed order: export permission, default date kind, product tree,
    ''' empty grid, then the start of the range.
    ''' </summary>
    Private Sub frmPrintProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The single character at index 84 of gUserPurview must equal 1 to keep export
            ' enabled; a string shorter than 85 characters throws, which the Catch below reports.
            If gUserPurview.Substring(84, 1) <> 1 Then
                btnExport.Enabled = False
            End If
            ' Index 0 picks the first date kind; GetDetail turns the combo text into a column name
            ' and falls back to OTime for any text it does not list.
            cboDateKind.SelectedIndex = 0
            LoadProductList()
            If tvProduct.Nodes.Count > 0 Then
                tvProduct.SelectedNode = tvProduct.Nodes(0)
            End If
            radOneDay.Checked = True
            clsDgv()
            ' Subtracting Day - 1 days gives the first of the current month, keeping the time of
            ' day; on the 17th, for example, it goes back 16 days.
            dtpStart.Value = Date.Now.AddDays(-Date.Now.Day + 1)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintProcess", "frmPrintProcess_Load", Err.Description)
        End Try
    End Sub

    Private Sub clsDgv()
        ' A TOP 0 query returns column headers and no rows, so the grid shows an order-number
        ' column and seven empty procedure columns.
        dgwList.DataSource = DataS("select top 0 '' '订单号','' '工序1','' '工序2','' '工序3','' '工序4','' '工序5','' '工序6','' '工序7'")
    End Sub

    ''' <summary>
    ''' Comma-separated ID list read from Set.xml; it is pasted into the IN clauses of both
    ''' LoadProductList and GetDetail, and an empty value makes btnSearch_Click open the settings
    ''' dialog instead of searching.
    ''' </summary>
    Dim strID As String = ""
    ''' <summary>
    ''' 获取待打印工序ID串
    ''' </summary>
    ''' <param name="strID"></param>
    ''' <remarks></remarks>
    Private Sub LoadLocalSetting(ByRef strID As String)
        ' The list is the trimmed text of the 16th child of the fifth node under the document's
        ' second top-level node; with fewer than 16 children it becomes empty; a missing file
        ' throws here and is caught by the calling handler.
        xmlInfo.Load(Application.StartupPath & "\Set.xml")
        If xmlInfo.ChildNodes(1).ChildNodes(4).ChildNodes.Count < 16 Then
            strID = ""
        Else
            strID = xmlInfo.ChildNodes(1).ChildNodes(4).ChildNodes(15).InnerText.Trim
        End If
    End Sub

    ''' <summary>
    ''' 显示可打印流程
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadProductList()
        ' Builds a two-level tree with kind nodes on top and product names beneath them; with no
        ' configured IDs the tree is left empty and nothing is selected.
        Dim i As Integer = 0
        Dim iIndex As Integer = -1
        Dim dt As DataTable

        tvProduct.Nodes.Clear()

        '获取本地打印设置文件中设置好的ID
        LoadLocalSetting(strID)

        If strID.Length = 0 Then
            Exit Sub
        End If

        Dim strkind As String = ""
        Dim newNode As TreeNode
        Dim newNodeProduct As TreeNode
        Dim strSql As String = ""
        dt = New DataTable

        '获取在本地打印设置文件中设置好的打印工序对应的产品
        strSql &= "SELECT DISTINCT ISNULL(P.Kind,'') AS 'Kind',DP.PName FROM DProduct DP LEFT JOIN Product P ON P.Name = DP.PName "
        strSql &= " WHERE DID IN (" & strID & ")"
        strSql &= " ORDER BY Kind,PName "
        ' ISNULL maps products with no matching Product row to an empty kind, so they group under
        ' a node with blank text; sorting by Kind keeps each kind's rows together.
        dt = DataS(strSql)

        For i = 0 To dt.Rows.Count - 1
            ' A new top node starts on the first row or whenever Kind changes, and iIndex points
            ' at the last top node added; rows (A,p1),(A,p2),(B,p3) give A holding p1 and p2, then
            ' B holding p3.
            If iIndex = -1 Or strkind <> dt.Rows(i)("Kind") Then
                newNode = New TreeNode()
                newNode.Text = CStr(dt.Rows(i)("Kind"))
                tvProduct.Nodes.Add(newNode)
                iIndex = iIndex + 1
                strkind = CStr(dt.Rows(i)("Kind"))

                newNodeProduct = New TreeNode()
                newNodeProduct.Text = CStr(dt.Rows(i)("PName"))
                tvProduct.Nodes(iIndex).Nodes.Add(newNodeProduct)
            Else
                newNodeProduct = New TreeNode()
                newNodeProduct.Text = CStr(dt.Rows(i)("PName"))
                tvProduct.Nodes(iIndex).Nodes.Add(newNodeProduct)
            End If
        Next

        tvProduct.ExpandAll()
        If tvProduct.Nodes.Count > 0 Then
            tvProduct.SelectedNode = tvProduct.Nodes(0)
        End If
    End Sub

    ''' <summary>
    ''' Appends only checked product (second-level) nodes as quoted names with apostrophes doubled,
    ''' then drops the leading comma, so p1 and p2 checked yield 'p1','p2'; nothing checked leaves
    ''' the string empty and GetDetail skips the product filter.
    ''' </summary>
    Private Sub GetSelectedProduct(ByRef strProduct As String)
        For i As Integer = 0 To tvProduct.Nodes.Count - 1
            For j As Integer = 0 To tvProduct.Nodes(i).Nodes.Count - 1
                If tvProduct.Nodes(i).Nodes(j).Checked Then
                    strProduct &= ",'" & tvProduct.Nodes(i).Nodes(j).Text.Replace("'", "''") & "'"
                End If
            Next

        Next
        If strProduct.Length > 0 Then
            strProduct = strProduct.Substring(1, strProduct.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' 查询获取信息
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDetail()
        Dim strSql As String = ""
        Dim strResultSql As String = ""
        Dim dt As New DataTable
        Dim dtProcedure As DataTable
        Dim RowsC As Integer
        Dim strSqlSub As String = ""
        Dim BeginTime As String = ""
        Dim EndTime As String = ""
        Dim strProduct As String = ""
        Dim strDate As String = ""

        GetSelectedProduct(strProduct)

        ' One-day mode spans the whole chosen day; range mode uses the full timestamps of both
        ' pickers.
        If radOneDay.Checked Then  '查询一天
            BeginTime = dtpOneDay.Value.ToShortDateString & " 00:00:00"
            EndTime = dtpOneDay.Value.ToShortDateString & " 23:59:59"
        Else  '查询一段时间
            BeginTime = dtpStart.Value.ToString("yyyy-MM-dd HH:mm:ss")
            EndTime = dtpEnd.Value.ToString("yyyy-MM-dd HH:mm:ss")
        End If

        If cboDateKind.Text = "收模时间" Then
            strDate = "AcceptDate"
        ElseIf cboDateKind.Text = "预交货时间" Then
            strDate = "DeliverDate"
        ElseIf cboDateKind.Text = "制作完成时间" Then
            strDate = "FinishDate"
        ElseIf cboDateKind.Text = "实际发货时间" Then
            strDate = "SendTime"
        Else
            strDate = "OTime"
        End If

        ' First pass finds which procedures occur in the period; d.DOrder is selected because SQL
        ' Server needs ORDER BY columns in the list of a SELECT DISTINCT, and the result order
        ' sets the grid's column order.
        strResultSql = "SELECT DISTINCT DProcedure ,d.DOrder  " _
            & " FROM Mprocedure MP  Join Mechanic m On mp.mid =m.id  left join Dept d on MP.DProcedure =d.Name "
        strSql = " WHERE " & strDate & " BETWEEN '" & BeginTime & "' AND '" & EndTime & "'"
        strSql &= " AND  d.ID IN (" & strID & ")  "
        If strProduct.Length > 0 Then
            strSql &= " AND EXISTS (Select ToothKind  FROM MDetail WHERE ToothKind IN (" & strProduct & ") AND MP.MID = MID)"
        End If
        ' The condition text from getQueryLimitMID is appended after rewriting Mechanic.id to the
        ' alias m.id used in these queries.
        strSql &= getQueryLimitMID.Replace("Mechanic.id", "m.id")
        dtProcedure = New DataTable
        dtProcedure = DataS(strResultSql & strSql & " Order by d.DOrder ")
        '待查工序在该时间段有多少
        strSqlSub = ""
        For RowsC = 0 To dtProcedure.Rows.Count - 1
            ' Each procedure becomes one column holding the EName of that order's newest (highest
            ' ID) non-redo record for it, or an empty string when there is none, titled with the
            ' procedure name.
            strSqlSub &= ",ISNULL((Select TOP 1 EName FROM Mprocedure  WHERE MID = MP.MID AND DProcedure ='" & dtProcedure.Rows(RowsC)(0).ToString.Replace("'", "''") & "'  and Isnull(IsRedo,0)<>1 ORDER BY ID DESC),'') AS '" & dtProcedure.Rows(RowsC)(0).ToString.Replace("'", "''") & "'"
        Next
        ' With no procedures found there are no columns to build, so the grid is reset to its
        ' empty headers.
        If strSqlSub.Length > 0 Then
            strSqlSub = strSqlSub.Substring(1, strSqlSub.Length - 1)
        Else
            clsDgv()
            Exit Sub
        End If

        strResultSql = "SELECT (SELECT FactureNo FROM Mechanic WHERE ID = MID) as '订单号',"
        strResultSql &= strSqlSub
        ' The outer query yields one row per distinct MID passing the same WHERE filter, with the
        ' order number looked up from Mechanic.
        strResultSql &= " FROM (SELECT DISTINCT MID FROM Mprocedure MP  Join Mechanic m On mp.mid =m.id  left join Dept d on MP.DProcedure =d.Name  " & strSql & ") MP"
        dt = DataS(strResultSql)
        dgwList.DataSource = dt
    End Sub

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        Try
            Dim frmSet As New frmProSetting
            frmSet.ShowDialog()
            ' Rebuilding the tree after the dialog closes makes newly chosen IDs take effect.
            LoadProductList()
            If tvProduct.Nodes.Count > 0 Then
                tvProduct.SelectedNode = tvProduct.Nodes(0)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintProcess", "btnSetting_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' After the settings dialog the tree is reloaded but no search runs; the user must
            ' press search again.
            If strID.Trim.Length = 0 Then
                MsgBox("请先设置要打印的工序！")
                Dim frmSet As New frmProSetting
                frmSet.ShowDialog()
                LoadProductList()
                Exit Sub
            End If

            GetDetail()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintProcess", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ' Exports whatever the grid currently shows, including the empty header layout.
            ExcelOutToExcel(dgwList)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintProcess", "btnExport_Click", Err.Description)
        End Try
    End Sub

    Private Sub tvProduct_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProduct.AfterCheck
        Try
            ' Checking a kind node sets every product under it to the same state; each child
            ' change raises AfterCheck again, reaches Case 1 and does nothing, so the cascade
            ' stops one level down.
            Select Case e.Node.Level
                Case 0
                    Dim k As Integer = 0
                    Dim Selected As Boolean = e.Node.Checked
                    For k = 0 To e.Node.Nodes.Count - 1
                        e.Node.Nodes(k).Checked = Selected
                    Next
                Case 1
            End Select
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintProcess", "tvProduct_AfterCheck", Err.Description)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    End Sub
End Class
