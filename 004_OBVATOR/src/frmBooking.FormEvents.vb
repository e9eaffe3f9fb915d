'材料审批（004）的窗口事件：加载、部门树、翻页、查找、发料、预出库、排除、删除、备注、打印
Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on Load. GetDept selects a tree node whenever NeedBooking has at least one row, and
    ''' that selection raises tvSet_AfterSelect, which fills the list. When the table is empty the
    ''' tree stays empty, and the list is loaded directly further down.
    ''' </summary>
    Private Sub frmBooking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Centres the form horizontally and puts it a quarter of the way down the free height.
            ' For example, a parent height of 800 and a form height of 400 give Top = 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            lblRemind.Text = "今天是" & Now.ToString("yyyy年M月d日") & "，系统提醒您："
            ' Reads the SystemSet values (vlue2, PrintDetail, PrintTotal, IsPrintPrice) before
            ' anything else on the form uses them.
            GetVlue2()
            ResultToCBO(cboPName, "select distinct PName from NeedBooking where Isnull(PName,'')<>'' order by PName", 0)
            ResultToCBO(cboPerson, "select distinct Person from NeedBooking where Isnull(Person,'')<>'' order by Person", 0)
            GetDept()
            ' No department nodes means GetDept selected nothing, so no AfterSelect fired. Load
            ' page 1 with no department or search filter.
            If tvSet.Nodes.Count = 0 Then GetBRecord(1, 0, "")
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmBooking", "frmBooking_Load", ex.Message)
        End Try
    End Sub

    Private Sub frmBooking_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        blnBooking = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    '部门树：选中部门后只列此部门的申请
    Private Sub tvSet_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSet.AfterSelect
        Try
            ' Stores the department first because GetBRecord with intKind 1 keeps SelectNodeText
            ' and filters on n.PName unless the text is "全部". The empty strWhere drops any earlier
            ' search condition.
            SelectNodeText = e.Node.Text
            GetBRecord(1, 1, "")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnUpPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpPage.Click
        Try
            ' StrTempSQL holds the last strWhere that GetBRecord used, so a search filter stays in
            ' force while paging. GetBRecord clamps the page to 1..MaxPage, so asking for page 0
            ' stays on page 1.
            GetBRecord(intPage - 1, 1, StrTempSQL)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnDownPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownPage.Click
        Try
            GetBRecord(intPage + 1, 1, StrTempSQL)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '按条件查出的申请 ID，作为列表的附加条件
    Private Function BookingWhere(ByVal strCondition As String, ByVal ParamArray values() As Object) As String
        Dim strID As String = ""
        For Each dr As DataRow In ParamTable("select ID from NeedBooking where " & strCondition, values).Rows
            strID &= IIf(strID = "", "", ",") & CInt(dr(0))
        Next
        Return IIf(strID = "", " and 1=0", " and n.ID in (" & strID & ")")
    End Function

    '查找：申请部门、申请人、申请数量
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' A blank combo makes its "@pN=''" branch true, so that field does not filter. A
            ' non-numeric quantity passes Nothing for the "@p2 is null" branch. intKind 0 also
            ' clears the department selection.
            GetBRecord(1, 0, BookingWhere("(@p0='' or PName=@p0) and (@p1='' or Person=@p1) and (@p2 is null or AppNum=@p2)",
                                          cboPName.Text.Trim, cboPerson.Text.Trim, IIf(IsNumeric(txtAppNum.Text), Val(txtAppNum.Text), Nothing)))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '查找：物品名称、规格、类别
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Wrapping each text in % gives a substring match, and blank text becomes "%%", which
            ' matches anything. Isnull lets rows with a null WareType still match. A blank kind
            ' skips the subquery.
            GetBRecord(1, 0, BookingWhere("WareName like @p0 and Isnull(WareType,'') like @p1 and (@p2='' or PJID in (select ID from PJ where Kind=@p2))",
                                          "%" & txtName.Text.Trim & "%", "%" & txtType.Text.Trim & "%", txtKind.Text.Trim))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboPName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPName.SelectedIndexChanged
        Try
            ' The typed person is saved and written back so that it survives rebuilding the list
            ' for the chosen department.
            Dim strPerson As String = cboPerson.Text
            cboPerson.Items.Clear()
            For Each dr As DataRow In ParamTable("select distinct Person from NeedBooking where Isnull(Person,'')<>'' and PName=@p0 order by Person", cboPName.Text).Rows
                cboPerson.Items.Add(dr(0))
            Next
            cboPerson.Text = strPerson
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboPerson_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPerson.SelectedIndexChanged
        txtPerson.Text = cboPerson.Text
    End Sub

    '发货仓库：此物品在该仓库的库存（按申请单位折算）
    Private Sub cbo_Storage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Storage.SelectedIndexChanged
        Try
            ' Also sets the shared field WareName to the chosen warehouse name.
            WareName = cbo_Storage.Text
            If WareName = "" Or dgvResult.CurrentRow Is Nothing Then Exit Sub
            ' Sums this item's stock in the named warehouse and divides it by the unit's Formula,
            ' falling back to 1 when no positive Formula exists. For example, 120 in stock with
            ' Formula 12 shows 10.
            Dim objNum As Object = ParamScalar("select Isnull(sum(N.Num),0)/Isnull((select top 1 Formula from Unit where ID=@p2 and Formula>0),1) from WareHousePJNum N join Warehouse W on W.ID=N.WHID where N.PJID=@p0 and W.Name=@p1",
                                               Val(lb_pjid.Text), WareName, Val(dgvResult.CurrentRow.Cells("UnitID").Value & ""))
            txt_WareHouseNum.Text = Math.Round(CDec(IIf(objNum Is Nothing, 0, objNum)), 2)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '右键时选中所点的行，右键菜单作用于此行；所点的申请已审批（或未通过）时可以发货
    Private Sub dgvResult_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResult.CellMouseUp
        ' A negative row index is the header row.
        If e.RowIndex < 0 Then Exit Sub
        ' Right-clicking a row that is not selected replaces the selection with that row.
        ' Right-clicking inside an existing multi-row selection keeps it, so the context menu can
        ' act on all of those rows.
        If e.Button = MouseButtons.Right And Not dgvResult.Rows(e.RowIndex).Selected Then
            dgvResult.ClearSelection()
            dgvResult.Rows(e.RowIndex).Selected = True
        End If
        Dim strState As String = dgvResult.Rows(e.RowIndex).Cells("审核状态").Value & ""
        ' Sending is enabled only when the state text equals the text for state 2 or state 99.
        txtSend.Enabled = strState = ChangePJBState(2) Or strState = ChangePJBState(99)
    End Sub

    '发料：当前这一条已审批的申请出库
    Private Sub btSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSend.Click
        Try
            If dgvResult.CurrentRow Is Nothing Then Exit Sub
            ' Reloads the settings so the PrintDetail check below uses the current value.
            GetVlue2()
            If dgvResult.CurrentRow.Cells("审核状态").Value <> ChangePJBState(2) And dgvResult.CurrentRow.Cells("审核状态").Value <> ChangePJBState(99) Then
                MsgBox("当前物品未审核或审核未通过，不允许发货操作！", MsgBoxStyle.Information, "温馨提示")
                Exit Sub
            End If
            Dim intSaleID As Integer = SaveSaleBill(dgvResult.CurrentRow.Index, 0, 0)
            ' A result of zero or less means no sale bill was saved, so nothing is printed or
            ' refreshed.
            If intSaleID <= 0 Then Exit Sub
            If PrintDetail = 1 Then AutoPintBuyBill(intSaleID)
            ' Rebuilding the tree reselects the department node, which reloads the list.
            GetDept()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprint.Click
        Try
            PintSaleBillIn()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Try
            If dgvResult.SelectedRows.Count = 0 Then Exit Sub
            If MsgBox("确定要删除所选的申请吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            DeleteNeedBookind()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '排除：所选的申请不在本次列表中显示
    Private Sub menRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menRemove.Click, mnuRemove.Click
        ' Walks backwards because removing a grid row shrinks SelectedRows. Cells(15) holds the
        ' NeedBooking ID, so listBID stays in step with the grid. Only the display changes: the
        ' next GetBRecord clears and refills both.
        For iRow As Integer = dgvResult.SelectedRows.Count - 1 To 0 Step -1
            listBID.Remove(dgvResult.SelectedRows(iRow).Cells(15).Value)
            dgvResult.Rows.Remove(dgvResult.SelectedRows(iRow))
        Next
    End Sub

    '预出库：所选的已审批申请记为一份预出库单（PreOutinfo / PreOutDetail），发料时置为已出库
    Private Sub mnuPrePareOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrePareOut.Click, mnuPreOut.Click
        Try
            Dim lstID As New ArrayList
            Dim strDept As String = "", strPerson As String = ""
            For Each dgvRow As DataGridViewRow In dgvResult.SelectedRows
                ' Only state 2 passes here; unlike sending, the 99 state is refused.
                If dgvRow.Cells("审核状态").Value <> ChangePJBState(2) Then
                    MsgBox("未经审核的物品，不允许预出库！", MsgBoxStyle.Information, "温馨提示")
                    Exit Sub
                End If
                ' Cells(0) is the department. Every selected row must share it, because one
                ' PreOutinfo header carries a single department.
                If strDept <> "" And strDept <> dgvRow.Cells(0).Value & "" Then
                    MsgBox("预出库时请选择同一部门的申请单！")
                    Exit Sub
                End If
                strDept = dgvRow.Cells(0).Value & ""
                ' The person recorded is the one on the last selected row.
                strPerson = dgvRow.Cells(1).Value & ""
                lstID.Add(CInt(dgvRow.Cells(15).Value))
            Next
            ' Every check runs before any insert, so a rejected selection writes nothing.
            If lstID.Count = 0 Then Exit Sub
            ' The insert and SCOPE_IDENTITY run in one batch, returning the new header ID that
            ' each PreOutDetail row points to.
            Dim intPreID As Integer = CInt(ParamScalar("insert into PreOutinfo (dept,person,operator,outtime,ISout) values (@p0,@p1,@p2,getdate(),0) select SCOPE_IDENTITY()",
                                                       strDept, strPerson, gUserName))
            For Each intID As Integer In lstID
                ParamExecute("insert into PreOutDetail (PreOutinfoID,NeedBookingID) values (@p0,@p1)", intPreID, intID)
            Next
            showMSG("预出库成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub pdocKTJ_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocKTJ.PrintPage, pdocSendAgain.PrintPage
        ' Both documents share one drawing routine. That routine takes paper size and margins from
        ' pdoc's settings whichever document is printing.
        pdoc_PrintPage(sender, e)
    End Sub

    '备注处回车：记入当前申请
    Private Sub txtRemark_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.KeyUp
        Try
            ' Only the Enter key saves the remark. The row's ID comes from Cells(15), and the grid
            ' cell is updated to match without a reload.
            If e.KeyCode <> Keys.Enter Or dgvResult.CurrentRow Is Nothing Then Exit Sub
            ParamExecute("update NeedBooking set Remark=@p0 where ID=@p1", txtRemark.Text.Trim, Val(dgvResult.CurrentRow.Cells(15).Value & ""))
            dgvResult.CurrentRow.Cells("备注").Value = txtRemark.Text.Trim
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
