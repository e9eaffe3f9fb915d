Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows per list page, used both for MaxPage and for slicing the fetched rows.
    ''' </summary>
    Private Const intPageRows As Integer = 50

    '读取领料申请列表：intPage 为要显示的页（0 为当前页），intKind=1 时保留当前页的选择部门；strWhere 为附加条件
    Private Sub GetBRecord(ByVal intPage As Integer, ByVal intKind As Integer, ByVal strWhere As String)
        ' Joins each request to the PJ row with the same name and type and skips Saled '4'. The
        ' two subqueries give the latest sale date of this item to this department, and the
        ' quantity sold to this department and person since @p1 (30 days ago). Result columns 0–18
        ' are read by index below, so their order must not change.
        Dim strSQL As String = "select n.PName,n.Person,PJ.Price,WareName,WareType,n.Num,n.BDate," & _
                                "RDate,AppNum,RPerson,Saled,n.Remark,n.ID,n.RealNum, " & _
                                "(select max(SDate) from Sale,Detail where Sale.ID=Detail.SID and Detail.Name=n.WareName " & _
                                "and Detail.Type=n.WareType and CName=n.PName)," & _
                                "(select Sum(Detail.Num) from Sale,Detail where Sale.ID=Detail.SID and " & _
                                "Detail.Name=n.WareName and Detail.Type=n.WareType and CName=n.PName" & _
                                " and Person=n.Person and Sale.SDate>=@p1)," & _
                                "PJ.Num,PJ.ID,N.UnitID" & _
                                " from NeedBooking n,PJ where n.Saled<>'4' and n.WareName=PJ.Name and n.WareType=PJ.Type"
        ' Any intKind other than 1 forgets the tree selection, so loads and searches cover all
        ' departments.
        If intKind <> 1 Then SelectNodeText = ""
        If SelectNodeText <> "" And SelectNodeText <> "全部" Then strSQL &= " and n.PName=@p0"
        ' When the character at index 94 of gUserPurview is "0", kinds listed in
        ' gstrWareHouseClass are hidden. The length test keeps Substring in range.
        If gstrWareHouseClass <> "" AndAlso gUserPurview.Length > 94 AndAlso gUserPurview.Substring(94, 1) = "0" Then
            strSQL &= " and pj.kind not in (" & gstrWareHouseClass & ")"
        End If
        strSQL &= strWhere & " order by n.Saled,n.PName,n.WareName,n.WareType"
        ' Saved for the paging buttons.
        StrTempSQL = strWhere
        ' All matching rows are fetched; paging is done in memory. @p0 is passed even when the
        ' department clause was not added.
        Dim dt As DataTable = ParamTable(strSQL, SelectNodeText, Now.AddDays(-30).ToString("yyyy-MM-dd"))

        ' Rounds up, with at least one page. For example, 120 rows give (120+49)\50 = 3, and 0
        ' rows give 1.
        MaxPage = Math.Max(1, (dt.Rows.Count + intPageRows - 1) \ intPageRows)
        ' The parameter shadows the field. 0 keeps the current page, which the delete path relies
        ' on. The field is then clamped to 1..MaxPage.
        If intPage > 0 Then Me.intPage = intPage
        If Me.intPage > MaxPage Then Me.intPage = MaxPage
        If Me.intPage < 1 Then Me.intPage = 1
        lblTotal.Text = Me.intPage & "/" & MaxPage
        btnUpPage.Enabled = Me.intPage > 1
        btnDownPage.Enabled = Me.intPage < MaxPage

        listBID.Clear()
        dgvResult.Rows.Clear()
        ' Page 3 of 120 rows shows n = 100 to 119.
        For n As Integer = (Me.intPage - 1) * intPageRows To Math.Min(dt.Rows.Count, Me.intPage * intPageRows) - 1
            Dim dr As DataRow = dt.Rows(n)
            Dim m As Integer = dgvResult.Rows.Add()
            With dgvResult.Rows(m)
                ' Grid mapping: 6 ← RealNum (13), 9/10 ← the two subqueries, 12 ← state text, 13 ←
                ' PJ.Num, 15 and 18 ← request ID, 16 ← PJ.ID, 17 ← UnitID. Other code reads
                ' Cells(15) as the ID.
                .Cells(0).Value = Trim(dr(0) & "")
                .Cells(1).Value = Trim(dr(1) & "")
                .Cells(2).Value = Trim(dr(2) & "")
                .Cells(3).Value = Trim(dr(3) & "")
                .Cells(4).Value = Trim(dr(4) & "")
                .Cells(5).Value = dr(5)
                If Not IsDBNull(dr(13)) Then .Cells(6).Value = dr(13)
                If Not IsDBNull(dr(6)) Then .Cells(7).Value = getDateAndTime(11, dr(6), 1)
                If Not IsDBNull(dr(7)) Then .Cells(8).Value = getDateAndTime(11, dr(7), 1)
                If Not IsDBNull(dr(14)) Then .Cells(9).Value = dr(14)
                If Not IsDBNull(dr(15)) Then .Cells(10).Value = dr(15)
                .Cells(11).Value = Trim(dr(9) & "")
                .Cells(12).Value = ChangePJBState(dr(10))
                If Val(dr(10) & "") = 2 Then
                    .Cells(12).Style.BackColor = Color.CornflowerBlue
                ElseIf Val(dr(10) & "") = 3 Then
                    .Cells(12).Style.BackColor = Color.BurlyWood
                End If
                .Cells(13).Value = dr(16)
                .Cells(14).Value = Trim(dr(11) & "")
                .Cells(15).Value = dr(12)
                .Cells(16).Value = dr(17)
                .Cells(17).Value = dr(18)
                .Cells(18).Value = dr(12)
                ' When the requested Num exceeds PJ.Num, the actual-quantity and PJ.Num cells turn
                ' red.
                If Val(dr(5) & "") > Val(dr(16) & "") Then
                    .Cells(6).Style.BackColor = Color.Red
                    .Cells(13).Style.BackColor = Color.Red
                End If
            End With
            listBID.Add(dr(12))
        Next
        ' Shows the total over all pages, not just this page.
        lblRowsInfo.Text = "共 " & dt.Rows.Count & " 条"
    End Sub

    '当前行：kind 1 按输入修改实发数量和备注，kind 3 审核不通过
    Private Sub MRecord(ByVal intKind As Integer)
        If dgvResult.CurrentRow Is Nothing Then Exit Sub
        ' The request ID comes from Cells(15). An empty or non-positive value stops here.
        Dim intID As Integer = Val(dgvResult.CurrentRow.Cells(15).Value & "")
        If intID <= 0 Then Exit Sub
        Dim strSQL As String
        If intKind = 1 Then
            If Not IsNumeric(txtNum.Text) Then
                MsgBox("请输入正确的数量！")
                txtNum.Focus()
                Exit Sub
            End If
            ' Both statements receive the same four parameters and use only the ones they name.
            ' Kind 1 uses @p0, @p1 and @p3; kind 3 uses @p1, @p2 and @p3.
            strSQL = "update NeedBooking set Num=@p0,Remark=@p1 where ID=@p3"
        ElseIf intKind = 3 Then
            ' State 99 is the same value that the send and right-click checks accept.
            strSQL = "update NeedBooking set Saled=99,Remark=@p1,RDate=getdate(),RPerson=@p2 where ID=@p3"
        Else
            Exit Sub
        End If
        ParamExecute(strSQL, Val(txtNum.Text), txtRemark.Text, gUserName & "", intID)
        ' Updates the grid in place instead of reloading, so the page and selection are kept.
        If intKind = 1 Then
            dgvResult.CurrentRow.Cells("实发").Value = Val(txtNum.Text)
        Else
            dgvResult.CurrentRow.Cells("审核状态").Value = ChangePJBState(99)
            dgvResult.CurrentRow.Cells("审批时间").Value = Date.Now.ToShortDateString
            dgvResult.CurrentRow.Cells("审核人").Value = gUserName
        End If
        dgvResult.CurrentRow.Cells("备注").Value = txtRemark.Text
    End Sub

    '审核通过所选的申请
    Private Sub SelectAgree()
        Dim strID As String = ""
        For Each dgvRow As DataGridViewRow In dgvResult.SelectedRows
            ' Collects the numeric IDs of the selected rows as a comma list for one update
            ' statement.
            If IsNumeric(dgvRow.Cells(15).Value) Then strID &= IIf(strID = "", "", ",") & CInt(dgvRow.Cells(15).Value)
        Next
        ' With nothing selected, falls back to the current row.
        If strID = "" AndAlso dgvResult.CurrentRow IsNot Nothing AndAlso IsNumeric(dgvResult.CurrentRow.Cells(15).Value) Then strID = CInt(dgvResult.CurrentRow.Cells(15).Value)
        If strID = "" Then Exit Sub
        ParamExecute("update NeedBooking set Saled=2,RDate=getdate(),RPerson=@p0 where ID in (" & strID & ")", gUserName & "")
        For Each dgvRow As DataGridViewRow In dgvResult.Rows
            ' Compares as text. For example, with strID "5,9", a row whose ID is 9 matches "9".
            ' Cells(8) and Cells(11) are the review-date and reviewer columns filled by
            ' GetBRecord.
            If Array.IndexOf(strID.Split(","c), dgvRow.Cells(15).Value & "") < 0 Then Continue For
            dgvRow.Cells("审核状态").Style.BackColor = Color.CornflowerBlue
            dgvRow.Cells("审核状态").Value = ChangePJBState(2)
            dgvRow.Cells(8).Value = Date.Now.ToShortDateString
            dgvRow.Cells(11).Value = gUserName
        Next
    End Sub

    '把一行申请带到编辑区：物品、数量、备注、单位，以及有此物品库存的仓库和库存数（按申请单位折算）
    Private Sub SendOneRowTable(ByVal intRow As Integer)
        ' Rejects an index outside the grid.
        If intRow < 0 Or intRow > dgvResult.Rows.Count - 1 Then Exit Sub
        Dim dgvRow As DataGridViewRow = dgvResult.Rows(intRow)
        txtPerson.Text = dgvRow.Cells("申请人").Value & ""
        cboPName.Text = dgvRow.Cells("部门").Value & ""
        txtName.Text = dgvRow.Cells("申请物品").Value & ""
        txtType.Text = dgvRow.Cells("规格").Value & ""
        txtNum.Text = dgvRow.Cells("实发").Value & ""
        txtRemark.Text = dgvRow.Cells("备注").Value & ""
        lb_pjid.Text = dgvRow.Cells("PJID").Value & ""
        Dim dt As DataTable = ParamTable("select Isnull(Unit,''),Isnull(Formula,1) from Unit where ID=@p0", Val(dgvRow.Cells("UnitID").Value & ""))
        Dim decFormula As Decimal = 1
        If dt.Rows.Count > 0 Then
            txtUnit.Text = dt.Rows(0)(0)
            ' Formula is used only when positive, so the division below never divides by zero.
            If dt.Rows(0)(1) > 0 Then decFormula = dt.Rows(0)(1)
        End If
        ' Lists only warehouses that hold stock of this item, in W.ID order.
        dt = ParamTable("select W.Name,Isnull(N.Num,0) from WareHousePJNum N join Warehouse W on W.ID=N.WHID where N.PJID=@p0 and N.Num>0 order by W.ID", Val(lb_pjid.Text))
        cbo_Storage.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cbo_Storage.Items.Add(dr(0))
        Next
        If dt.Rows.Count > 0 Then
            ' Setting the index raises cbo_Storage_SelectedIndexChanged, which queries using the
            ' grid's current row. The next line then overwrites the figure with this row's first
            ' warehouse. For example, 36 in stock with Formula 12 shows 3.
            cbo_Storage.SelectedIndex = 0
            txt_WareHouseNum.Text = Math.Round(dt.Rows(0)(1) / decFormula, 2)
        End If
    End Sub
End Class
