''' <summary>
''' Shows one employee's work for a chosen day, totalled per product or per procedure, with a
''' drill-down list of the rows behind a total. On load, ReadXML reads display and filter flags from
''' set.xml, showDetailVariable adds the optional detail columns, and getNowTable picks the detail
''' table prefix; all three must run before any query. Pressing Enter in txtEID resolves the name
''' through getEmployInfo, which calls ClsDgw to fill the summary grid. Changing the date reruns
''' that query, and switching the radio buttons empties the grid. Clicking a summary row passes its
''' first cell to FilldgwDetail, which reuses the name and date range left by the last ClsDgw run.
''' </summary>
Public Class frmEmployWork
    Dim strIsShowOrderNo As String = ""
    Dim strIsShowAcceptDate As String = ""
    Dim strIsShowFinishDate As String = ""
    Dim strIsShowDeliverDate As String = ""
    Dim strIsShowCustomerNo As String = ""
    ''' <summary>
    ''' datStart and datEnd hold the bounds of the day last queried by ClsDgw. FilldgwDetail reads
    ''' them, so the detail list follows the summary grid's date, not the picker's current value.
    ''' </summary>
    Dim datStart As String = ""
    Dim datEnd As String = ""
    ''' <summary>
    ''' Table-name prefix set by getNowTable: "Temp" makes the queries join Tempmddetail, and an
    ''' empty string joins mddetail.
    ''' </summary>
    Dim NowTable As String = ""

    ''' <summary>
    ''' Rework, First, Returns and UnReturns are filter flags read from set.xml. ReworkState starts
    ''' as the configured label and is replaced by its SQL fragment the first time ClsDgw uses it.
    ''' </summary>
    Dim Rework As Boolean = False
    Dim First As Boolean = False
    Dim ReworkState As String = ""
    Dim Returns As Boolean = False
    Dim UnReturns As Boolean = False
    ''' <summary>
    ''' Set to 1 when ReadXML finds any of the four filter flags on, which makes Load show Label5.
    ''' </summary>
    Dim isSetContent As Int16 = 0

    Private Sub frmEmployWork_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmEmployWork = False
    End Sub

    Private Sub frmEmployWork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Activate()
            Me.txtEID.Focus()
            Me.txtEID.Select()
            ' ReadXML must run before showDetailVariable, which reads the strIsShow flags it sets.
            ' The default Kind of 0 adds the optional columns to dgwDetail once, and the returned
            ' SQL fragment is not used here.
            ReadXML()
            showDetailVariable()
            ClsDgw(0)
            ' getNowTable sets the table prefix that every detailed query needs. Only ClsDgw(0) runs
            ' before it, and that call uses no table.
            getNowTable()
            If isSetContent = 1 Then
                Label5.Visible = True
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmployWork", "frmEmployWork_Load", Err.Description)
        End Try
    End Sub

    Private Sub rdbProcedure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbProduct.CheckedChanged, rdbProcedure.CheckedChanged
        Try
            ' Both radio buttons share this handler, so a switch raises it twice. Acting only for
            ' the newly checked button clears the grids once. Detail 0 leaves only empty headings,
            ' so totals come back only after Enter in txtEID or a date change.
            If CType(sender, RadioButton).Checked Then
                If rdbProduct.Checked Then
                    ClsDgw(0)
                Else
                    ClsDgw(1)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub getNowTable()
        ' A SystemSet row of kind 'OpenTemp' whose first value equals 1 sends every detail query
        ' to the Temp-prefixed table.
        If GetFirstRecord("Select Value1 from SystemSet where Kind='OpenTemp'", 1, 0) = 1 Then
            NowTable = "Temp"
        Else
            NowTable = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds dgwTotal. Detail 0 gives empty headings only. Detail 1 queries the employee in
    ''' txtName for the picked day, grouped by product (Kind 0) or procedure (Kind 1), and appends a
    ''' total row.
    ''' </summary>
    Private Sub ClsDgw(ByVal Kind As Integer, Optional ByVal Detail As Integer = 0)
        'Kind=0 产品
        'Kind=1 工序
        'Detail=0 汇总Dgw
        'Detail=1 明细Dgw
        Dim sSQL As String = ""
        Dim tb As New DataTable
        ' Cleared on every call, so after a Detail 0 call FilldgwDetail has an empty range until
        ' the next Detail 1 call.
        datStart = ""
        datEnd = ""

        dgwTotal.DataSource = Nothing
        dgwDetail.Rows.Clear()

        If Detail = 0 Then
            If Kind = 0 Then
                ' Top 0 returns no rows but still sets the five column headings, so the width
                ' settings below apply and no total row is added.
                sSQL = "Select Top 0 '' '产品',0 '总颗数',0 '首次加工', 0 '外返',0 '退货'"
            Else
                sSQL = "Select Top 0 '' '工序',0 '总颗数',0 '首次加工', 0 '外返',0 '退货'"
            End If
        Else
            ' The bounds cover the whole picked day, inclusive through BETWEEN. The date text
            ' follows the current culture's short date format.
            datStart = dtpTime.Value.ToShortDateString & " 00:00:00"
            datEnd = dtpTime.Value.ToShortDateString & " 23:59:59"
            If Kind = 0 Then
                ' The inner query groups by product and teethCount and multiplies each conditional
                ' row count by teethCount; the outer query sums per product. Example: two rows of
                ' product A with teethCount 3, one with finished 2 and one with finished 5, give
                ' 总颗数 6, 首次加工 3 and 外返 3.
                sSQL = " Select ProName '产品',sum(teethCount) '总颗数',sum(FistCount) '首次加工',sum(Redo)'外返',sum(Back) '退货' From " & _
                " ( Select  ProName  , sum(teethCount) teethCount, count(case when m.finished<4 then 1 else null end ) *teethCount  FistCount, count(case when m.finished>=4 then 1 else null end ) *teethCount Redo,   count(case when isnull(m.IsCanCel,0)=1 then 1 else null end )*teethCount Back   from mechanic m join " & NowTable & "mddetail md on m.id =md.mid " & _
                "  where md.ename='" & Replace(Trim(txtName.Text), "'", "''") & "' and md.DoTime between '" & datStart & "' and '" & datEnd & "'"

                ' When both Rework and First are set, no finished condition is added, so both
                ' kinds are counted. Returns and UnReturns below follow the same rule.
                If Not (Rework And First) Then
                    If Rework = True Then
                        ' The label is overwritten with its SQL fragment, so later calls fall into
                        ' Case Else and reuse the stored fragment. A label not listed here is
                        ' appended as it stands.
                        Select Case ReworkState
                            Case "全部"
                                ReworkState = "AND (redokind = 0 OR redokind = 1) "
                            Case "返修"
                                ReworkState = "AND redokind = 0 "
                            Case "重做"
                                ReworkState = "AND redokind = 1 "
                            Case Else
                        End Select

                        sSQL += "AND finished >= 4 " & ReworkState & " "
                    End If
                    If First = True Then
                        sSQL += "AND finished < 4  "
                    End If
                End If
                If Not (Returns And UnReturns) Then
                    If Returns = True Then
                        sSQL += "AND iscancel = 1 "
                    End If
                    If UnReturns = True Then
                        sSQL += "AND Isnull(iscancel,0) = 0 "
                    End If
                End If
                ' The conditions are appended before the inner GROUP BY, so they filter the joined
                ' rows before anything is counted.
                sSQL += " group by ProName ,teethCount ) a group by ProName "
            Else
                ' Same query as the product branch, keyed on EProcedure instead of ProName.
                sSQL = " Select EProcedure '工序',sum(teethCount) '总颗数',sum(FistCount) '首次加工',sum(Redo)'外返',sum(Back) '退货' From " & _
                " ( Select  EProcedure  , sum(teethCount)  teethCount, count(case when m.finished<4 then 1 else null end ) *teethCount FistCount, count(case when m.finished>=4 then 1 else null end ) *teethCount Redo,   count(case when isnull(m.IsCanCel,0)=1 then 1 else null end )*teethCount Back   from mechanic m join " & NowTable & "mddetail md on m.id =md.mid " & _
                "  where md.ename='" & Replace(Trim(txtName.Text), "'", "''") & "' and md.DoTime between '" & datStart & "' and '" & datEnd & "'"

                If Not (Rework And First) Then
                    If Rework = True Then
                        Select Case ReworkState
                            Case "全部"
                                ReworkState = "AND (redokind = 0 OR redokind = 1) "
                            Case "返修"
                                ReworkState = "AND redokind = 0 "
                            Case "重做"
                                ReworkState = "AND redokind = 1 "
                            Case Else
                        End Select

                        sSQL += "AND finished >= 4 " & ReworkState & " "
                    End If
                    If First = True Then
                        sSQL += "AND finished < 4  "
                    End If
                End If
                If Not (Returns And UnReturns) Then
                    If Returns = True Then
                        sSQL += "AND iscancel = 1 "
                    End If
                    If UnReturns = True Then
                        sSQL += "AND Isnull(iscancel,0) = 0 "
                    End If
                End If
                sSQL += " group by EProcedure ,teethCount ) a group by EProcedure "
            End If
        End If

        If sSQL <> "" Then
            tb = DataS(sSQL)
            ' First cell of the total row: the count of distinct orders for this employee and day.
            ' It uses only the name and date conditions, not the rework or return filters. Second
            ' cell: the sum of column 1 across the data rows, so 6 and 4 give 10. The other cells
            ' stay empty.
            If tb.Rows.Count >= 1 Then
                Dim dr As DataRow = tb.NewRow
                dr(0) = "订单份数  " & GetFirstRecord("select count(distinct m.id) from mechanic m join " & NowTable & "mddetail md on m.id =md.mid " & _
                                                                   " where md.ename='" & Replace(Trim(txtName.Text), "'", "''") & "' and md.DoTime between '" & datStart & "' and '" & datEnd & "' ", 0, 0) & "份"
                dr(1) = tb.Compute("Sum([" & tb.Columns(1).ColumnName & "])", "true")
                tb.Rows.Add(dr)
            End If
            dgwTotal.DataSource = tb
        End If

        ' The five fixed widths match the five columns that every query in this method returns.
        If dgwTotal.ColumnCount > 0 Then
            dgwTotal.Columns(0).Width = 100
            dgwTotal.Columns(1).Width = 50
            dgwTotal.Columns(2).Width = 50
            dgwTotal.Columns(3).Width = 50
            dgwTotal.Columns(4).Width = 50
            dgwTotal.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            dgwTotal.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            dgwTotal.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            dgwTotal.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            dgwTotal.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
        End If
    End Sub

    ''' <summary>
    ''' EName is the text typed in txtEID. It is matched against employ.Name among records whose
    ''' Worked is '在职'. Othername goes into txtName, which every query uses as md.ename.
    ''' </summary>
    Private Sub getEmployInfo(ByVal EName As String)
        If EName = "" Then Exit Sub
        Dim Kind As Integer = 0
        Dim tb As New DataTable
        tb = DataS("Select Othername,Dept from employ where Name ='" & Replace(EName, "'", "''") & "' and Worked ='在职' ")
        If tb.Rows.Count > 0 Then
            txtDept.Text = tb.Rows(0).Item(1)
            txtName.Text = tb.Rows(0).Item(0)
        Else
            MsgBox("不存在该员工工号！")
        End If
        tb.Dispose()
        ' If no employee matched, txtName keeps its earlier text, so a name from a previous lookup
        ' is queried again.
        If txtName.Text <> "" Then
            If rdbProduct.Checked Then
                Kind = 0
            Else
                Kind = 1
            End If
            ClsDgw(Kind, 1)
        End If
    End Sub


    ' 读取设置文件
    Private Function ReadXML()

        ' Settings are read by fixed child positions under the eleventh child of the second
        ' top-level node, so inserting or reordering elements in set.xml shifts every value. A
        ' flag counts only when its text is exactly "1".
        xmlInfo.Load(Application.StartupPath & "\set.xml")

        ' 收模
        strIsShowOrderNo = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(11).InnerText
        strIsShowAcceptDate = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(12).InnerText
        strIsShowFinishDate = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(13).InnerText
        strIsShowDeliverDate = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(14).InnerText
        strIsShowCustomerNo = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(15).InnerText

        Dim strFirst As String = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(6).InnerText
        Dim strRework = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(5).InnerText
        Dim strReworkState = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(7).InnerText
        Dim strReturnState = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(9).InnerText
        Dim strUnReturnState = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(10).ChildNodes.Item(10).InnerText

        ' Any filter flag set to "1" sets isSetContent. Nothing here resets it to 0.
        If strRework = "1" Then
            Rework = True
            isSetContent = 1
        Else
            Rework = False
        End If

        If strFirst = "1" Then
            First = True
            isSetContent = 1
        Else
            First = False
        End If

        ReworkState = strReworkState

        If strReturnState = "1" Then
            isSetContent = 1
            Returns = True
        Else
            Returns = False
        End If

        If strUnReturnState = "1" Then
            UnReturns = True
            isSetContent = 1
        Else
            UnReturns = False
        End If

    End Function


    ''' <summary>
    ''' Kind 0 adds a grid column for each enabled optional field and is called once, at load. Kind
    ''' 1 only builds the SQL. Each field adds ", m.&lt;column&gt;", so the fragment can follow both
    ''' the SELECT list and the GROUP BY list. Example: with order number and customer number on, it
    ''' returns ", m.Factureno, m.CustomNum".
    ''' </summary>
    Public Function showDetailVariable(Optional ByVal Kind As Integer = 0) As String
        Dim strSql As String = ""
        ' 收模

        If strIsShowOrderNo = "1" Then
            strSql = strSql & ", m.Factureno"
            ' 弹框时，没有栏位
            If Kind = 0 Then
                dgwDetail.Columns.Add("Factureno", "订单号")
            End If
        End If

        If strIsShowAcceptDate = "1" Then
            strSql = strSql & ", m.AcceptDate"
            ' 弹框时，没有栏位
            If Kind = 0 Then
                dgwDetail.Columns.Add("AcceptDate", "收模时间")
                dgwDetail.Columns(dgwDetail.Columns.Count - 1).Width = 120
            End If
        End If

        If strIsShowFinishDate = "1" Then
            strSql = strSql & ", m.FinishDate"
            ' 弹框时，没有栏位
            If Kind = 0 Then
                dgwDetail.Columns.Add("FinishDate", "制作完成时间")
                dgwDetail.Columns(dgwDetail.Columns.Count - 1).Width = 120
            End If
        End If

        If strIsShowDeliverDate = "1" Then
            strSql = strSql & ", m.DeliverDate"
            ' 弹框时，没有栏位
            If Kind = 0 Then
                dgwDetail.Columns.Add("DeliverDate", "计划交货时间")
                dgwDetail.Columns(dgwDetail.Columns.Count - 1).Width = 120
            End If
        End If

        If strIsShowCustomerNo = "1" Then
            strSql = strSql & ", m.CustomNum"
            ' 弹框时，没有栏位
            If Kind = 0 Then
                dgwDetail.Columns.Add("CustomNum", "客户编号")
            End If
        End If

        Return strSql
    End Function


    ''' <summary>
    ''' ProOrEname is the first cell of the clicked summary row: a product name or a procedure name,
    ''' depending on the radio buttons.
    ''' </summary>
    Private Sub FilldgwDetail(ByVal ProOrEname As String)
        If ProOrEname = "" Then Exit Sub
        Dim tb As DataTable
        Dim i, j As Integer
        dgwDetail.Rows.Clear()
        Dim sSQL As String = ""
        Dim strDetailSQL As String = ""
        Dim strDetail As String = ""

        strDetail = showDetailVariable(1)

        tb = New DataTable
        If rdbProduct.Checked Then
            sSQL = " and md.ProName ='" & Replace(ProOrEname, "'", "''") & "'"
        Else
            sSQL = " and md.EProcedure ='" & Replace(ProOrEname, "'", "''") & "'"
        End If
        ' Columns are EName, ProName, summed TeethCount and EProcedure, then the optional fields
        ' in showDetailVariable's order. Cells are copied by position, so dgwDetail's columns must
        ' keep this same order.
        strDetailSQL = " select EName,ProName,sum(TeethCount),md.EProcedure " & strDetail & " from mechanic m join " & NowTable & "mddetail md on m.id =md.mid  " & _
                        "  Where md.ename='" & Replace(Trim(txtName.Text), "'", "''") & "' and md.DoTime between '" & datStart & "' and '" & datEnd & "' " & _
                        sSQL & " group by  EName,ProName,md.EProcedure  " & strDetail & ""
        tb = DataS(strDetailSQL)

        If tb.Rows.Count > 0 Then
            ' Creates all the empty rows at once, and the loops below fill them cell by cell.
            dgwDetail.Rows.Add(tb.Rows.Count)
            For i = 0 To tb.Rows.Count - 1
                For j = 0 To dgwDetail.Columns.Count - 1
                    dgwDetail.Rows.Item(i).Cells(j).Value = tb.Rows(i).Item(j)
                Next
            Next
        End If
    End Sub

    Private Sub txtEID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEID.KeyUp
        Try
            ' Only Enter starts the lookup, so typing does not query the database on each key.
            If e.KeyCode = Keys.Enter Then
                getEmployInfo(Trim(txtEID.Text))
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmployWork", "txtEID_KeyUp", Err.Description)
        End Try
    End Sub

    Private Sub dtpTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTime.ValueChanged
        Try
            Dim Kind As Integer = 0
            ' Reruns only once a name has been resolved. ClsDgw clears the detail grid, which
            ' stays empty until another summary row is clicked.
            If txtName.Text <> "" Then
                If rdbProduct.Checked Then
                    Kind = 0
                Else
                    Kind = 1
                End If
                ClsDgw(Kind, 1)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmployWork", "dtpTime_ValueChanged", Err.Description)
        End Try
    End Sub

    Private Sub dgwTotal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgwTotal.Click
        Try
            If dgwTotal.CurrentRow Is Nothing Then
                Exit Sub
            End If
            ' The last row is skipped. When data was found, that row is the appended total, whose
            ' first cell holds the order count rather than a product or procedure name.
            If dgwTotal.CurrentRow.Index < 0 Or dgwTotal.CurrentRow.Index = dgwTotal.Rows.Count - 1 Then Exit Sub
            If IsNothing(dgwTotal.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If
            If IsDBNull(dgwTotal.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If

            If dgwTotal.CurrentRow.Cells(0).Value <> "" Then
                FilldgwDetail(dgwTotal.CurrentRow.Cells(0).Value)
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmployWork", "dgwTotal_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmployWork", "btnClose_Click", Err.Description)
        End Try
    End Sub

    Private Sub txtEID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEID.TextChanged

    End Sub

    Private Sub dgwTotal_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwTotal.CellContentClick

    End Sub
End Class
