Imports DentalLibrary
Imports DentalLibrary.order
Imports DentalLibrary.current

Partial Public Class frmNewSearch
    Inherits System.Windows.Forms.Form

    Private Sub cboxSalesmanSqlCondition_Dropdown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxSalesmanSqlCondition.DropDown
        Dim index As Integer = 0
        Dim arr As New ArrayList
        index = 0
        ' Cleared before every refill so repeated drop-downs do not duplicate entries.
        Me.cboxSalesmanSqlCondition.Items.Clear()
        ' The list is reread from the database each time the drop-down opens, so new salesmen
        ' appear without reopening the form.
        arr = New current.CurrentDB(connectionInit).getSalesmans
        For index = 0 To arr.Count - 1
            Me.cboxSalesmanSqlCondition.Items.Add(arr(index))
        Next
    End Sub

    Private Sub cboxBoxNOSqlCondition_Dropdown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxBoxNOSqlCondition.DropDown
        Dim index As Integer = 0
        Dim arr As New ArrayList
        index = 0
        Me.cboxBoxNOSqlCondition.Items.Clear()
        ' Same refill-on-open pattern as the salesman list.
        arr = New current.CurrentDB(connectionInit).getBoxNos
        For index = 0 To arr.Count - 1
            Me.cboxBoxNOSqlCondition.Items.Add(arr(index))
        Next
    End Sub

    Private Sub cboxCustomerTypeSqlConidition_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxCustomerTypeSqlConidition.DropDown
        Dim index As Integer = 0
        Dim arr As New ArrayList
        index = 0
        Me.cboxCustomerTypeSqlConidition.Items.Clear()
        ' Same refill-on-open pattern.
        arr = New current.CurrentDB(connectionInit).getCustomerType
        For index = 0 To arr.Count - 1
            Me.cboxCustomerTypeSqlConidition.Items.Add(arr(index))
        Next
    End Sub

    '获取当前的sql条件
    Public Function addSqlCondition() As String
        ' Builds a WHERE fragment in which each condition starts with "AND ". The aliases e, h and
        ' mp belong to the query the caller joins it into.
        Dim strSqlCondition As String = "" '保存sql条件
        Dim strcboxArea As String = cboxAreaSqlCondition.Text
        Dim strcboxHospital As String = cboxHospitalSqlCondition.Text
        Dim strcboxDoctor As String = cboxDoctorSqlCondition.Text
        Dim strtxtPatient As String = txtPatientSqlCondition.Text
        Dim strcboxCustomerType As String = cboxCustomerTypeSqlConidition.Text
        Dim strDate As String = ""
        Dim strcboxDept As String = cboxDeptSqlCondition.Text
        Dim strcboxSalesman As String = cboxSalesmanSqlCondition.Text
        Dim strcboxBoxNO As String = cboxBoxNOSqlCondition.Text

        strDate = ""
        ' The date field is chosen by which of the first five combo items the text equals, so the
        ' item order must stay acquisition, delivery, finish, send, count.
        Select Case cboxSqlByDate.Text
            Case cboxSqlByDate.Items(0).ToString
                strDate = "e.acceptdate"
            Case cboxSqlByDate.Items(1).ToString
                strDate = "e.deliverdate"
            Case cboxSqlByDate.Items(2).ToString
                strDate = "e.finishdate"
            Case cboxSqlByDate.Items(3).ToString
                strDate = "e.sendtime"
            Case cboxSqlByDate.Items(4).ToString
                strDate = "e.countdate"
        End Select
        ' The date range is always added, using the dateFrom and dateTo strings that the date
        ' handlers below keep up to date.
        strSqlCondition += "AND " & strDate & " BETWEEN '" & dateFrom & "' AND '" & dateTo & "' "
        '区域
        If strcboxArea <> "" Then
            ' Substring match with apostrophes doubled and spaces turned into % wildcards; "a b"
            ' becomes LIKE '%a%b%', matching both words in order with anything between.
            strSqlCondition += "AND e.area LIKE '%" & strcboxArea.Replace("'", "''").Replace(" ", "%") & "%' "
        End If
        '医院
        If strcboxHospital <> "" Then
            strSqlCondition += "AND e.hname LIKE '%" & strcboxHospital.Replace("'", "''").Replace(" ", "%") & "%' "
        End If
        '医生
        If strcboxDoctor <> "" Then
            strSqlCondition += "AND e.dname LIKE '%" & strcboxDoctor.Replace("'", "''").Replace(" ", "%") & "%' "
        End If
        '患者姓名
        If strtxtPatient <> "" Then
            strSqlCondition += "AND e.pname LIKE '%" & strtxtPatient.Replace("'", "''").Replace(" ", "%") & "%' "
        End If
        '客户类别
        If strcboxCustomerType <> "" Then
            strSqlCondition += "AND h.cuskind LIKE '%" & strcboxCustomerType.Replace("'", "''").Replace(" ", "%") & "%'"
        End If
        '部门
        If strcboxDept <> "" Then
            strSqlCondition += "AND mp.dname LIKE '%" & strcboxDept.Replace("'", "''").Replace(" ", "%") & "%' "
        End If
        '业务员
        If strcboxSalesman <> "" Then
            strSqlCondition += "AND e.sendman LIKE '%" & strcboxSalesman.Replace("'", "''").Replace(" ", "%") & "%'"
        End If
        If strcboxBoxNO <> "" Then
            strSqlCondition += "AND e.boxno LIKE '%" & strcboxBoxNO.Replace("'", "''").Replace(" ", "%") & "%'"
        End If

        ' Each pair of opposite checkboxes filters only when exactly one is ticked; both ticked or
        ' neither ticked adds nothing.
        If (Not (chkPersonal.Checked = True And chkCompany.Checked = True)) Then
            If chkPersonal.Checked Then
                ' Personal maps to ispersonal = 0 and company to 1, as written.
                strSqlCondition += "AND e.ispersonal = 0 "
            End If
            If chkCompany.Checked Then
                strSqlCondition += "AND e.ispersonal = 1 "
            End If
        End If


        If (Not (chkIsFinished.Checked = True And chkUnFinished.Checked = True)) Then
            If chkIsFinished.Checked Then
                ' Status values 1 and 5 both count as finished; any other value is unfinished.
                strSqlCondition += "AND (e.finished = 1 OR e.finished = 5) "
            End If
            If chkUnFinished.Checked Then
                strSqlCondition += "AND e.finished <> 1 AND e.finished <> 5 "
            End If
        End If

        If Not (chkNeedTry.Checked = True And chkNeedNotTry.Checked = True) Then
            Dim tryState As Integer = 0
            If chkNeedTry.Checked Then
                ' The first three try-state items map to 1, 2 and 3. Text matching none keeps 0,
                ' which equals the no-try filter.
                Select Case cboxTryState.Text
                    Case cboxTryState.Items(0).ToString()
                        tryState = 1
                    Case cboxTryState.Items(1).ToString()
                        tryState = 2
                    Case cboxTryState.Items(2).ToString()
                        tryState = 3
                End Select
                strSqlCondition += "AND e.trystate = " & tryState.ToString & " "
            End If
            If chkNeedNotTry.Checked Then
                strSqlCondition += "ANd e.trystate = 0 "
            End If
        End If


        If Not (chkReWork.Checked = True And chkFirst.Checked = True) Then
            Dim redoKind As Integer = 0
            ' Rework orders are finished >= 4 with redokind 0 for 返修 and 1 for 重做; first-time
            ' orders are finished < 4.
            If chkReWork.Checked Then
                Select Case cboxReWorkState.Text
                    Case "返修"
                        redoKind = 0
                    Case "重做"
                        redoKind = 1
                End Select
                strSqlCondition += "AND e.finished >= 4 AND e.redokind = " & redoKind.ToString & " "
            End If
            If chkFirst.Checked = True Then
                strSqlCondition += "AND e.finished < 4 "
            End If

        End If

        If (Not (chkReturns.Checked = True And chkUnReturns.Checked = True)) Then
            If chkReturns.Checked Then
                strSqlCondition += "AND e.iscancel = 1 "
            End If
            If chkUnReturns.Checked Then
                ' Not returned also covers a NULL IsCancel.
                strSqlCondition += "AND (e.IsCancel=0 or e.IsCancel is null) "
            End If
        End If

        If Not (chkIsDeliver.Checked = True And chkUnDeliver.Checked = True) Then
            If chkIsDeliver.Checked = True Then
                ' needsend above 1 counts as delivered; 1 or less counts as undelivered.
                strSqlCondition += "AND e.needsend > 1 "
            End If
            If chkUnDeliver.Checked Then
                strSqlCondition += "AND e.needsend <= 1 "
            End If
        End If

        If Not (chkIsFree.Checked = True And chkIsNotFree.Checked = True) Then
            If chkIsFree.Checked = True Then
                strSqlCondition += "AND e.isfree = 1 "
            End If
            If chkIsNotFree.Checked Then
                strSqlCondition += "AND e.isfree = 0 "
            End If
        End If

        ' Accurate mode applies only with a non-empty list and particular mode off. It returns
        ' just the list condition, dropping the date range and every filter built above.
        ' Particular mode likewise returns only its exact matches, and ticking both modes falls
        ' back to the normal condition.
        If chkAccurateSearch.Checked And lsbAccurateInfo.Items.Count > 0 And chkParticularSearch.Checked = False Then
            Return getAccurateSqlCondition()
        ElseIf chkParticularSearch.Checked And chkAccurateSearch.Checked = False Then
            Return getParticularSqlCondition()
        End If

        Return strSqlCondition
    End Function

    Private Sub chkNeedTry_OnCheck(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNeedTry.CheckedChanged
        ' Enabling the combo also defaults it to its first item, so addSqlCondition then filters
        ' on try state 1 rather than 0.
        If chkNeedTry.Checked Then
            cboxTryState.Enabled = True
            If cboxTryState.Text = "" Then
                cboxTryState.Text = cboxTryState.Items(0)
            End If

        Else
            cboxTryState.Enabled = False
        End If
    End Sub
    Private Sub chkReWork_OnCheck(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReWork.CheckedChanged
        ' Defaults to the first item so a rework search has a defined redo kind.
        If chkReWork.Checked Then
            cboxReWorkState.Enabled = True
            If cboxReWorkState.Text = "" Then
                cboxReWorkState.Text = cboxReWorkState.Items(0)
            End If
        Else
            cboxReWorkState.Enabled = False
        End If
    End Sub
    '右键菜单-高级搜索设置
    Private Sub butSearchSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opened modeless; the search form stays usable.
        Dim f As New frmNewSearchSet
        f.Show()
    End Sub

    '关闭窗体时
    Private Sub frmNewSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing is not cancelled. The flag is cleared so the menu can open the search form
        ' again.
        Me.Hide()
        blnfrmNewSearch = False
    End Sub


    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The grids track the window size with fixed margins. The statistics grid sits right below
        ' the order grid, leaving room for the bottom panel's height.
        orderInfoGrid.Width = Me.Size.Width - 210
        orderInfoGrid.Height = Me.Size.Height - 290
        orderInfoStatGrid.Width = Me.Size.Width - 210
        panelBottom.Left = Me.Size.Width - panelBottom.Size.Width - 55
        panelBottom.Top = Me.Size.Height - panelBottom.Size.Height - 250
        orderInfoStatGrid.Top = orderInfoGrid.Top + orderInfoGrid.Height + panelBottom.Height
    End Sub

#Region "关于时间"
    '选择日期
    Private Sub radioByOneDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioByOneDay.CheckedChanged
        ' Range mode enables the from and to pickers; otherwise only the single-day picker is
        ' enabled.
        If radioByFromTo.Checked Then
            dateFromDateTimePicker.Enabled = True
            dateToDateTimePicker.Enabled = True
            dateByOneDateTimePicker.Enabled = False

        Else
            dateFromDateTimePicker.Enabled = False
            dateToDateTimePicker.Enabled = False
            dateByOneDateTimePicker.Enabled = True
        End If
        ' Range mode keeps minutes. Single-day mode uses the day and the next day, both at
        ' midnight, so BETWEEN covers the whole chosen day.
        If radioByFromTo.Checked = True And radioByOneDay.Checked = False Then
            dateFrom = Format(dateFromDateTimePicker.Value, "yyyy-MM-dd HH:mm")
            dateTo = Format(dateToDateTimePicker.Value, "yyyy-MM-dd HH:mm")
        ElseIf radioByFromTo.Checked = False And radioByOneDay.Checked = True Then
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        Else
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        End If
    End Sub
    Private Sub dateByOneDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dateByOneDateTimePicker.ValueChanged
        ' Every picker change recomputes both bounds, so dateFrom and dateTo always match the
        ' current mode, whichever picker moved.
        If radioByFromTo.Checked = True And radioByOneDay.Checked = False Then
            dateFrom = Format(dateFromDateTimePicker.Value, "yyyy-MM-dd HH:mm")
            dateTo = Format(dateToDateTimePicker.Value, "yyyy-MM-dd HH:mm")
        ElseIf radioByFromTo.Checked = False And radioByOneDay.Checked = True Then
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        Else
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        End If
    End Sub

    Private Sub dateFromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dateFromDateTimePicker.ValueChanged
        If radioByFromTo.Checked = True And radioByOneDay.Checked = False Then
            dateFrom = Format(dateFromDateTimePicker.Value, "yyyy-MM-dd HH:mm")
            dateTo = Format(dateToDateTimePicker.Value, "yyyy-MM-dd HH:mm")
        ElseIf radioByFromTo.Checked = False And radioByOneDay.Checked = True Then
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        Else
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        End If
    End Sub
    Private Sub dateToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dateToDateTimePicker.ValueChanged
        If radioByFromTo.Checked = True And radioByOneDay.Checked = False Then
            dateFrom = Format(dateFromDateTimePicker.Value, "yyyy-MM-dd HH:mm")
            dateTo = Format(dateToDateTimePicker.Value, "yyyy-MM-dd HH:mm")
        ElseIf radioByFromTo.Checked = False And radioByOneDay.Checked = True Then
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        Else
            dateFrom = Format(dateByOneDateTimePicker.Value, "yyyy-MM-dd")
            dateTo = Format(dateByOneDateTimePicker.Value.AddDays(1), "yyyy-MM-dd")
        End If
    End Sub


#End Region

    '导出到Excel
    Private Sub butExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExport.Click
        ' The export settings are a comma list of indexes into OrderColumns.columnInfoAll, giving
        ' which columns are written and in what order.
        visableColumns = DentalLibrary.current.Settings.getOrderExportSettings.Split(","c)
        '加载数据

        Dim orderDB As New OrderDB(connectionInit)
        Dim row As Integer = 1
        Dim col As Integer = 0
        Dim index As Integer = 0
        Dim i As Integer = 0
        Dim strbuff As String = addSqlConditionForExport
        Dim needToExport As Boolean = False
        ' Exports only when the grid has rows besides its header and the export condition is
        ' non-empty; otherwise the click does nothing.
        If (orderInfoGrid.Rows.Count > 1 And (strbuff <> "")) Then
            needToExport = True
        End If

        If (needToExport) Then
            Try
                ' Excel is started through COM and made visible while the cells are filled.
                Dim exportApp As New Excel.ApplicationClass
                exportApp.Application.Workbooks.Add(True)
                exportApp.Visible = True
                Me.Cursor = Cursors.WaitCursor

                '表头

                For col = 0 To visableColumns.Length - 1
                    ' Row 1 holds the captions of the chosen columns.
                    exportApp.Cells(1, col + 1) = DentalLibrary.order.OrderColumns.columnInfoAll(CInt(visableColumns(col))).ToString()
                Next
                exportApp.Range(exportApp.Cells(1, 1), exportApp.Cells(1, visableColumns.Length)).Font.Bold = True
                Dim haspText As Boolean = False
                Dim orderDetail As order.OrderDetail
                ' One OrderDetail per matching order; each of its products becomes one sheet row,
                ' and row runs across all orders starting from 2.
                Dim arr As ArrayList = orderDB.selectExportOrdersInfoList(strbuff, "")
                For index = 0 To arr.Count - 1
                    orderDetail = CType(arr(index), order.OrderDetail)
                    haspText = False
                    Dim productDetailArray As ArrayList = orderDetail.getOrderProductArr

                    For i = 0 To productDetailArray.Count - 1
                        row = row + 1
                        Dim productDetail As order.ProductDetail = CType(productDetailArray(i), order.ProductDetail)
                        Dim strAllDetails() As String = New order.OrderColumns().orderDetailAll(orderDetail, productDetail)
                        For col = 0 To visableColumns.Length - 1

                            ' Subtotal, quantity, unit price and metal price are written as
                            ' numbers, with empty values written as 0. Every other value is
                            ' prefixed with an apostrophe so Excel keeps it as text, including
                            ' leading zeros.
                            If order.OrderColumns.columnInfoAll(CInt(visableColumns(col))).ToString() = "小计" Or order.OrderColumns.columnInfoAll(CInt(visableColumns(col))).ToString() = "数量" Or order.OrderColumns.columnInfoAll(CInt(visableColumns(col))).ToString() = "单价" Or order.OrderColumns.columnInfoAll(CInt(visableColumns(col))).ToString() = "金属价格" Then
                                If (strAllDetails(CInt(visableColumns(col))) = "") Then
                                    exportApp.Cells(row, col + 1) = 0
                                Else
                                    exportApp.Cells(row, col + 1) = strAllDetails(CInt(visableColumns(col)))
                                End If

                            Else
                                exportApp.Cells(row, col + 1) = "'" + strAllDetails(CInt(visableColumns(col)))
                            End If
                        Next

                        ' When no chosen column is of product type "P", every product row of an
                        ' order would be identical, so only the first product is written.
                        For col = 0 To visableColumns.Length - 1
                            If order.OrderColumns.columnInfoAll(CInt(visableColumns(col))).getDetailType = "P" Then
                                haspText = True
                                Exit For
                            End If
                        Next

                        If (haspText = False) Then
                            Exit For
                        End If
                    Next

                Next
                Me.Cursor = Cursors.Default
                ' Only the reference is dropped; the Excel window stays open for the user.
                exportApp = Nothing
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.ToString())
            Finally
                ' Forces a collection after the reference has been dropped, on success and on
                ' failure.
                GC.Collect()
            End Try
        End If
    End Sub

    '将统计结果导出到Excel
    Private Sub butExportStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportStat.Click
        Try
            Dim row As Integer = 0
            Dim col As Integer = 0
            Dim exportApp As New Excel.ApplicationClass
            exportApp.Application.Workbooks.Add(True)
            exportApp.Visible = True

            Me.Cursor = Cursors.WaitCursor

            '表头
            For col = 0 To orderInfoStatGrid.ColumnsCount - 1
                ' Row 0 of the statistics grid holds the headers; the apostrophe keeps them as
                ' text.
                exportApp.Cells(1, col + 1) = "'" & orderInfoStatGrid(0, col).Value.ToString()
            Next

            exportApp.Range(exportApp.Cells(1, 1), exportApp.Cells(1, Me.orderInfoStatGrid.ColumnsCount)).WrapText = True
            exportApp.Range(exportApp.Cells(1, 1), exportApp.Cells(1, Me.orderInfoStatGrid.ColumnsCount)).Font.Bold = True
            '冻结首列首行
            exportApp.ActiveWindow.SplitRow = 1
            exportApp.ActiveWindow.SplitColumn = 1
            exportApp.ActiveWindow.FreezePanes = True


            ' Grid rows 1 to RowsCount-1 go to sheet rows 2 onward. Numeric cells are written as
            ' numbers, except in the first column, which is always text.
            For row = 0 To orderInfoStatGrid.RowsCount - 2
                For col = 0 To orderInfoStatGrid.ColumnsCount - 1
                    If IsNumeric(orderInfoStatGrid(row + 1, col).Value.ToString()) And col <> 0 Then
                        exportApp.Cells(row + 2, col + 1) = orderInfoStatGrid(row + 1, col).Value.ToString()

                    Else
                        exportApp.Cells(row + 2, col + 1) = "'" + orderInfoStatGrid(row + 1, col).Value.ToString()
                    End If
                Next
            Next
            Me.Cursor = Cursors.Default
            exportApp = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            GC.Collect()
        End Try
    End Sub

    '获得筛选右键菜单DB
    Private Function getSetRightButtonMenuDB() As current.RightButtonMenu
        ' A new menu DB object on the shared connection is built for every call.
        Return New RightButtonMenu(connectionInit)
    End Function


#Region "转到私人/单位"
    Private Sub menuItemPersonal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemPersonal.Click
        Try
            Dim ps As SourceGrid2.Position
            ' Uses the cell under the mouse at right-click. Row 0 is the header, so nothing
            ' happens there.
            ps = Me.orderInfoGrid.MouseCellPosition
            If ps.Row > 0 Then
                Dim selectedOrderId As String = ""
                Dim isBlock As Boolean = False
                Dim row As Integer = 0
                Dim ordersList As New ArrayList

                ps = Me.orderInfoGrid.MouseCellPosition
                row = ps.Row
                ' Column 0 of the row holds the order number.
                selectedOrderId = Trim(orderInfoGrid(row, 0).Value)
                ordersList.Add(selectedOrderId)
                If MessageBox.Show("您是否要把订单" & selectedOrderId & "转到私人名下？", "确认", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
                ' True moves the order to personal; the company handler below passes False. The
                ' log entry is written whatever the result.
                isBlock = Me.getSetRightButtonMenuDB().setOrderIsPersonalOrNot(ordersList, True)
                SaveBLog("转到私人", selectedOrderId, "", "", "")
                ' Success is shown only when the call returns True; otherwise no message appears.
                If isBlock Then
                    MessageBox.Show("设置成功！")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

    End Sub

    Private Sub menuItemIsCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemIsCompany.Click
        Try
            Dim ps As SourceGrid2.Position
            ps = Me.orderInfoGrid.MouseCellPosition
            If ps.Row > 0 Then
                Dim selectedOrderId As String = ""
                Dim isBlock As Boolean = False
                Dim row As Integer = 0
                Dim ordersList As New ArrayList

                ps = Me.orderInfoGrid.MouseCellPosition
                row = ps.Row
                selectedOrderId = Trim(orderInfoGrid(row, 0).Value)
                ordersList.Add(selectedOrderId)
                If MessageBox.Show("您是否要把订单" & selectedOrderId & "转到单位名下？", "确认", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
                ' False moves the order to the company; otherwise the same as the personal
                ' handler.
                isBlock = Me.getSetRightButtonMenuDB().setOrderIsPersonalOrNot(ordersList, False)
                SaveBLog("转到单位", selectedOrderId, "", "", "")
                If isBlock Then
                    MessageBox.Show("设置成功！")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

    End Sub
#End Region


End Class
