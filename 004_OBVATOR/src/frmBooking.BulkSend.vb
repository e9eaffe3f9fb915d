' Turns the approved request rows selected in dgvResult into one outbound bill, and builds the
' date-based bill numbers. Both send handlers, the menu item and the button, take the same path.
' They check each selected row's approval status and that the item is stocked in the warehouse
' named by WareName. They require one value in column 0 across the selection, then trial the stock
' decrement inside a cnnGlobal transaction that is always rolled back. After that SaveSaleBill is
' called once per selected row, and the bill is printed according to the PrintDetail and
' PrintTotal flags before GetDept refreshes the view.
Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form

    '取得销售出账单据编号
    Private Function AutoGetSaleNo()
        Dim rs As New ADODB.Recordset
        Dim strSql As String = ""

        ' The bill number is "CK" plus a two-digit year, month and day; Mid takes characters 3–4
        ' of the four-digit year, so its last two digits.
        Dim strBillNo As String = DateTime.Now.Year.ToString
        Dim strMonth As String = DateTime.Now.Month.ToString
        Dim strDay As String = DateTime.Now.Day.ToString
        strBillNo = Mid(strBillNo, 3, 2)
        ' Month and day are zero-padded to two characters, so "3" becomes "03" and the prefix is
        ' always eight characters long.
        If strMonth.Length = 1 Then
            strMonth = "0" & strMonth
        End If
        If strDay.Length = 1 Then
            strDay = "0" & strDay
        End If
        strBillNo = "CK" & strBillNo & strMonth & strDay

        ' Looks up the newest bill with today's prefix, newest by ID rather than by number; ISNULL
        ' turns a null BillNo into an empty string, which the next branch treats like no bill at
        ' all.
        strSql = "select TOP 1 ISNULL(BillNo,'') from Sale WHERE BillNo LIKE '" & strBillNo & "%' ORDER BY ID DESC"
        rs.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If rs(0).Value = "" Then
                strBillNo = strBillNo & "001"
            Else
                '流水号自动加1
                Dim xh As String = (CInt(Mid(rs(0).Value, 9, 3)) + 1).ToString
                ' Only one- and two-digit serials are padded, so 999 + 1 becomes "1000" and is
                ' appended with four digits.
                Select Case xh.Length
                    Case 1
                        xh = "00" & xh
                    Case 2
                        xh = "0" & xh
                End Select
                strBillNo = strBillNo & xh
            End If
        Else
            strBillNo = strBillNo & "001"
        End If
        rs.Close()

        ' Without a bill for today, either branch starts the day's sequence at "001".
        AutoGetSaleNo = strBillNo
    End Function

    '全部审核
    Private Sub mnuSAllAgree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSAllAgree.Click
        Try
            ' Any exception from SelectAgree is shown to the user in a message box instead of
            ' propagating.
            SelectAgree()
        Catch exError As Exception
            MsgBox(exError.Message)
        End Try
    End Sub

    '全部发货
    Private Sub mnuSAllSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSAllSend.Click
        Try

            Dim intSaleID As Int32
            Dim strPJBillState As String = ""
            Dim intPJID As Int32          '配件ID
            Dim intPJCount As Int32       '数量
            Dim intStockCount As Decimal  '库存数量
            Dim intUnitID As Int32        '单位ID
            Dim strSql As String          '查询语句
            Dim intI, intNum As Int32
            Dim decSalePJCount As Decimal
            Dim intX, intY As Int32      '记录循环次数


            GetVlue2()
            intI = 0
            ' Holds the grid indexes of the selected rows in top-to-bottom order; later each index
            ' is passed to SaveSaleBill.
            Dim aListIndex As New ArrayList()

            '判断是否选中多个部门申请单的物品，不允许批量发货
            For intI = 0 To dgvResult.Rows.Count - 1 '判断所选的物品中是否有物品的审核状态不是已审核（2）或者未通过(99)
                If dgvResult.Rows(intI).Selected = True Then
                    aListIndex.Add(intI)
                    ' A row may be sent only when its status text equals the display text of state
                    ' 2 or of state 99; the first row failing this stops the whole send before
                    ' anything is written.
                    If (dgvResult.Rows(intI).Cells("审核状态").Value <> ChangePJBState(2)) And (dgvResult.Rows(intI).Cells("审核状态").Value <> ChangePJBState(99)) Then
                        MsgBox("未经审核的物品，不允许发货操作！", MsgBoxStyle.Information, "温馨提示")
                        Exit Sub
                    End If

                    '是否属于仓库
                    If GetDataResult("Select ID From WareHousePJNum Where PJID=" & CInt(dgvResult.Rows(intI).Cells(16).Value) & " And WHID=(Select ID From Warehouse where name='" & Replace(WareName, "'", "''") & "') ").Tables(0).Rows.Count <> 1 Then
                        MsgBox("当前发货物品中有物品不属于发货仓库，不允许发货操作！", MsgBoxStyle.Information, "温馨提示")
                        Exit Sub
                    End If
                End If
            Next


            Dim strDept As String = ""
            '一份工单分几个申请单，所以必须要同一部门的才能生成一份发货单
            '规则是：统计选择的所有子申请单编号，看是否是同一部门的，若不是则显示不属于工单中同一个部门
            '审核拟发与出库一样
            For intI = 0 To dgvResult.Rows.Count - 1
                If dgvResult.Rows(intI).Selected = True Then
                    If strDept = "" Then
                        strDept = dgvResult.Rows(intI).Cells(0).Value
                    Else
                        If strDept <> dgvResult.Rows(intI).Cells(0).Value Then
                            MsgBox("批量发货时请选择同一部门的申请单！")
                            Exit Sub
                        End If
                    End If
                End If
            Next

            'BEGIN TRANS
            cnnGlobal.BeginTrans() ' 事务开始
            '更新仓库物品数量
            strSql = ""
            For intI = 0 To dgvResult.Rows.Count - 1
                If dgvResult.Rows(intI).Selected = True Then

                    intPJID = CInt(dgvResult.Rows(intI).Cells(16).Value)
                    intUnitID = CInt(dgvResult.Rows(intI).Cells(17).Value)
                    decSalePJCount = CDec(dgvResult.Rows(intI).Cells(5).Value)

                    ' Column 5 is the quantity sent; selected rows with the same item subtract in
                    ' turn, so their total is what gets checked.
                    strSql = "update WarehousePJNum set num = num - " & decSalePJCount & " where PJID = " & intPJID & " And WHID=(Select ID From Warehouse where name='" & Replace(WareName, "'", "''") & "') "
                    execSQL(strSql)
                    ' The check reads num from the pj table for the item, not the WarehousePJNum
                    ' row just updated; GetFirstRecord's extra arguments are passed through as
                    ' they stand.
                    intStockCount = CDec(GetFirstRecord("select num from pj where id = " & intPJID & "", 1, 0))

                    ' A negative value rolls back every decrement made so far and names the row's
                    ' item (column 3) and specification (column 4) in the message.
                    If intStockCount < 0 Then
                        'ROLLBACK
                        cnnGlobal.RollbackTrans() ' 回滚事物
                        MsgBox("本次发货的【物品：" & dgvResult.Rows(intI).Cells(3).Value & "，规格型号：" & dgvResult.Rows(intI).Cells(4).Value & "】的总数量大于库存，请重新选择！")
                        Exit Sub
                    End If
                End If
            Next
            'ROLLBACK
            cnnGlobal.RollbackTrans() ' 回滚事物

            '生成出库单，并记录生成的出库单ID
            Dim arylistSaleBill, arylistSaleBillID As ArrayList
            Dim strBillID As String = ""
            arylistSaleBill = New ArrayList()
            arylistSaleBillID = New ArrayList()
            Dim intSaleBillID, intSaleBillNum, intCount As Int32
            intSaleBillNum = 0
            '创建批量发货单
            For intX = 0 To aListIndex.Count - 1
                intCount = intCount + 1

                If intX = 0 Then
                    intSaleBillID = SaveSaleBill(aListIndex.Item(intX), 0, 0)
                    If intSaleBillID = 0 Then
                        Exit For
                    End If
                    arylistSaleBillID.Add(intSaleBillID)
                Else
                    ' This tests the ID returned by the previous save, so a zero from any save
                    ' stops the remaining rows from being saved.
                    If intSaleBillID = 0 Then
                        Exit For
                    End If
                    intSaleBillID = SaveSaleBill(aListIndex.Item(intX), 1, arylistSaleBillID.Item(0))
                End If
            Next

            ' If the first save returned 0, nothing is recorded and the handler ends without
            ' printing.
            If arylistSaleBillID.Count <= 0 Then
                Exit Sub
            End If

            ' Only the first bill's ID is ever added, so this builds a single-entry list such as
            ' ",57", and the count reported below is at most 1.
            For intX = 0 To arylistSaleBillID.Count - 1
                intSaleBillNum = intSaleBillNum + 1
                strBillID = strBillID + ("," & arylistSaleBillID.Item(intX))
            Next

            '打印明细单据报表
            If PrintDetail = 1 Then
                ' Substring(1) removes the leading comma added by the loop above.
                AutoPintBuyBill(strBillID.Substring(1))
            End If

            '打印汇总单据
            If intSaleBillNum > 0 Then
                If PrintTotal = 1 Then
                    If MsgBox("共选择" & intSaleBillNum & "份申请单，" & intSaleBillNum & "份申请单已发货，是否打印汇总单据？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        AutoPintSaleTotalBill(strBillID.Substring(1))
                    End If
                End If
            End If
            ' Refreshes the grid after sending; selection filters are left as they were, unlike in
            ' the button handler.
            GetDept()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    '取得当前选定行的ID(返回字符串)，以及所选行的部门和所选择的行
    Private Sub CheckSelected(ByRef strID As String, ByRef Flag As Boolean, ByRef Dept As String, ByRef lstIndex As ArrayList)
        Dim I As Integer = 0, J As Integer = 0, H As Integer = 0
        Dim RowCount As Integer = 0, ColCount As Integer = 0
        Dim strSql As String = ""
        Dim Dt As New DataTable

        ' Counts are stored as last indexes, so an empty grid gives -1 and neither loop runs.
        RowCount = dgvResult.Rows.Count - 1
        ColCount = dgvResult.Columns.Count - 1

        For I = 0 To RowCount
            For J = 0 To ColCount
                ' A row counts as selected when any one of its cells is selected; Exit For leaves
                ' the column scan, so each row adds its column-15 ID and its index once.
                If dgvResult.Rows(I).Cells(J).Selected = True Then
                    If strID = "" Then
                        strID = dgvResult.Rows(I).Cells(15).Value
                    Else
                        strID = strID + ("," & dgvResult.Rows(I).Cells(15).Value)
                    End If
                    lstIndex.Add(I)
                    Exit For
                End If
            Next
        Next

        ' With nothing selected, Dept keeps its incoming value and lstIndex stays unchanged.
        If strID = "" Then
            Flag = True
        Else
            ' The IDs are joined directly into the IN list, so column 15 must hold numeric IDs.
            strSql = "SELECT DISTINCT PName FROM NeedBookIng WHERE ID IN (" & strID & ") "
            Dt = GetDataResult(strSql).Tables(0)
            ' Dept is filled only when every selected ID maps to one PName; mixed names reset it
            ' to "". Flag ends up True in all branches.
            If Dt.Rows.Count = 1 Then
                Flag = True
                Dept = Dt.Rows(0).Item(0)
            Else
                Flag = True
                Dept = ""
            End If
        End If
    End Sub

    '批量发货
    Private Sub txtSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSend.Click
        Try
            Dim intSaleID As Int32
            Dim strPJBillState As String = ""
            Dim intPJID As Int32          '配件ID
            Dim intPJCount As Int32       '数量
            Dim intStockCount As Decimal  '库存数量
            Dim intUnitID As Int32        '单位ID
            Dim strSql As String          '查询语句
            Dim intI, intNum As Int32
            Dim decSalePJCount As Decimal
            Dim intX, intY As Int32      '记录循环次数


            ' Mirrors the menu handler step by step; the difference is that item ID, unit and
            ' quantity are read by column name rather than by index.
            GetVlue2()
            intI = 0
            Dim aListIndex As New ArrayList()

            '判断是否选中多个部门申请单的物品，不允许批量发货
            For intI = 0 To dgvResult.Rows.Count - 1 '判断所选的物品中是否有物品的审核状态不是已审核（2）或者未通过(99)
                If dgvResult.Rows(intI).Selected = True Then
                    aListIndex.Add(intI)
                    ' Same status rule as the menu handler, with a message that also mentions the
                    ' rejected case.
                    If (dgvResult.Rows(intI).Cells("审核状态").Value <> ChangePJBState(2)) And (dgvResult.Rows(intI).Cells("审核状态").Value <> ChangePJBState(99)) Then
                        MsgBox("当前物品未审核或审核未通过，不允许发货操作！", MsgBoxStyle.Information, "温馨提示")
                        Exit Sub
                    End If

                    '是否属于仓库
                    If GetDataResult("Select ID From WareHousePJNum Where PJID=" & CInt(dgvResult.Rows(intI).Cells(16).Value) & " And WHID=(Select ID From Warehouse where name='" & Replace(WareName, "'", "''") & "') ").Tables(0).Rows.Count <> 1 Then
                        MsgBox("当前发货物品中有物品不属于发货仓库，不允许发货操作！", MsgBoxStyle.Information, "温馨提示")
                        Exit Sub
                    End If
                End If
            Next


            Dim strDept As String = ""
            '一份工单分几个申请单，所以必须要同一部门的才能生成一份发货单
            '规则是：统计选择的所有子申请单编号，看是否是同一部门的，若不是则显示不属于工单中同一个部门
            '审核拟发与出库一样
            For intI = 0 To dgvResult.Rows.Count - 1
                If dgvResult.Rows(intI).Selected = True Then
                    If strDept = "" Then
                        strDept = dgvResult.Rows(intI).Cells(0).Value
                    Else
                        If strDept <> dgvResult.Rows(intI).Cells(0).Value Then
                            MsgBox("批量发货时请选择同一部门的申请单！")
                            Exit Sub
                        End If
                    End If
                End If
            Next

            'BEGIN TRANS
            cnnGlobal.BeginTrans() ' 事务开始
            '更新仓库物品数量
            strSql = ""
            For intI = 0 To dgvResult.Rows.Count - 1
                If dgvResult.Rows(intI).Selected = True Then

                    intPJID = CInt(dgvResult.Rows(intI).Cells("PJID").Value)
                    intUnitID = CInt(dgvResult.Rows(intI).Cells("UnitID").Value)
                    ' The "实发" column holds the quantity actually sent, and that amount is
                    ' subtracted in the trial decrement.
                    decSalePJCount = CDec(dgvResult.Rows(intI).Cells("实发").Value)


                    ' This is the same trial decrement as in the menu handler, and it is undone by
                    ' the rollback after the loop.
                    strSql = "update WarehousePJNUM set num = num - " & decSalePJCount & " where PJID = " & intPJID & " And WHID=(Select ID From Warehouse where name='" & Replace(WareName, "'", "''") & "')"
                    execSQL(strSql)
                    intStockCount = CDec(GetFirstRecord("select num from pj where id = " & intPJID & "", 1, 0))

                    If intStockCount < 0 Then
                        'ROLLBACK
                        cnnGlobal.RollbackTrans() ' 回滚事物
                        MsgBox("本次发货的【物品：" & dgvResult.Rows(intI).Cells(3).Value & "，规格型号：" & dgvResult.Rows(intI).Cells(4).Value & "】的总数量大于库存，请重新选择！")
                        Exit Sub
                    End If
                End If
            Next
            'ROLLBACK
            cnnGlobal.RollbackTrans() ' 回滚事物

            '生成出库单，并记录生成的出库单ID
            Dim arylistSaleBill, arylistSaleBillID As ArrayList
            Dim strBillID As String = ""
            arylistSaleBill = New ArrayList()
            arylistSaleBillID = New ArrayList()
            Dim intSaleBillID, intSaleBillNum, intCount As Int32
            intSaleBillNum = 0
            '创建批量发货单
            For intX = 0 To aListIndex.Count - 1
                intCount = intCount + 1

                If intX = 0 Then
                    intSaleBillID = SaveSaleBill(aListIndex.Item(intX), 0, 0)
                    If intSaleBillID = 0 Then
                        Exit For
                    End If
                    arylistSaleBillID.Add(intSaleBillID)
                Else
                    If intSaleBillID = 0 Then
                        Exit For
                    End If
                    intSaleBillID = SaveSaleBill(aListIndex.Item(intX), 1, arylistSaleBillID.Item(0))
                End If
            Next

            If arylistSaleBillID.Count <= 0 Then
                Exit Sub
            End If

            For intX = 0 To arylistSaleBillID.Count - 1
                intSaleBillNum = intSaleBillNum + 1
                strBillID = strBillID + ("," & arylistSaleBillID.Item(intX))
            Next

            '打印明细单据报表
            If PrintDetail = 1 Then
                AutoPintBuyBill(strBillID.Substring(1))
            End If

            '打印汇总单据
            If intSaleBillNum > 0 Then
                If PrintTotal = 1 Then
                    If MsgBox("共选择" & intSaleBillNum & "份申请单，" & intSaleBillNum & "份申请单已发货，是否打印汇总单据？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        AutoPintSaleTotalBill(strBillID.Substring(1))
                    End If
                End If
            End If
            ' The department, person and request-number filters are cleared before GetDept
            ' reloads, so the grid is rebuilt without the earlier filter values.
            cboPName.Text = ""
            txtPerson.Text = ""
            txtAppNum.Text = ""
            GetDept()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
End Class
