Imports DentalLibrary
Imports DentalLibrary.order
Imports System.XML
Partial Public Class frmNewSearch
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = gTop - 1
        Me.Left = gLeft - 1
        Me.Width = gWidth - 4
        Me.Height = gHeight - 47
        Dim i, j, k As Integer
        Dim arrVisableColumn As New ArrayList
        ' The saved setting is a comma-separated list of indexes into OrderColumns.columnInfoAll;
        ' the order of the list decides the left-to-right order of grid columns, and each entry
        ' must parse as an integer because it is later passed to CInt.
        Dim OrderSearchSet As String = DentalLibrary.current.Settings.getOrderSearchSettings()
        Dim arrSet As String() = OrderSearchSet.Split(CChar(","))
        ' When the character at index 28 of gUserPurview is not "1", entries "8" and "27" are
        ' filtered out. For example, "1,8,3,27,5" becomes visableColumns = {"1","3","5"};
        ' otherwise the whole list is used unchanged.
        If gUserPurview.Substring(28, 1) <> "1" Then
            For i = 0 To arrSet.Length - 1
                If arrSet(i) <> "8" And arrSet(i) <> "27" Then       '查询界面中排除"灰鼠单价"
                    arrVisableColumn.Add(arrSet(i))
                End If
            Next i
            ' visableColumns is resized to exactly the number of kept entries so that its Length
            ' can drive the column count of the grid.
            ReDim visableColumns(arrVisableColumn.Count - 1)
            For i = 0 To arrVisableColumn.Count - 1
                visableColumns(i) = CStr(arrVisableColumn(i))
            Next i
        Else
            visableColumns = arrSet
        End If

        ' Paging state starts on page 1. The link panel is filled now but stays hidden until
        ' selectButton_Click shows it after a real search.
        pc.setPageNum(1, recordsCount, eachRecords)
        paging(1, pc.getFirstPage, pc.getLastPage)
        pagingPanel.Visible = False
        ' Row 0 holds the headers and column 0 the narrow row headers; both are frozen so they
        ' stay in view while the grid scrolls.
        orderInfoGrid.FixedRows = 1
        orderInfoGrid.FixedColumns = 1
        cboxSqlByDate.Text = CStr(cboxSqlByDate.Items(0))
        ' The default date range runs from one month before now to the end of today (23:59), so
        ' orders placed later today are still included.
        dateFromDateTimePicker.Value = Format(Now.AddMonths(-1), "yyyy-MM-dd")
        dateToDateTimePicker.Value = Format(Now(), "yyyy-MM-dd 23:59")
        ' The grid is cleared and rebuilt as one row-header column plus one column per visible
        ' field. The status-image column appears only after a search, when selectButton_Click adds
        ' it.
        orderInfoGrid.Redim(0, 0)
        orderInfoGrid.ColumnsCount = visableColumns.Length + 1
        orderInfoGrid.Rows.Insert(0)
        orderInfoGrid.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        orderInfoGrid.Columns(0).Width = 5
        orderInfoGrid(0, 0) = New SourceGrid2.Cells.Real.RowHeader("")
        For j = 0 To visableColumns.Length - 1
            orderInfoGrid(0, j + 1) = _
                New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.columnInfoAll(CInt(visableColumns(j))).ToString)
        Next j

        j = 0
        ' Thirty empty placeholder rows give the grid its shape before any search has run;
        ' selectButton_Click replaces them all.
        For i = 1 To 30
            orderInfoGrid.Rows.Insert(i)
            orderInfoGrid(i, 0) = New SourceGrid2.Cells.Real.RowHeader("")
            For j = 0 To visableColumns.Length - 1
                orderInfoGrid(i, j + 1) = New SourceGrid2.Cells.Real.Cell("")
            Next j
        Next i
        ' The statistics grid starts with a default three-column layout (hospital, area, amount)
        ' and one empty row whose amount is 0. butOrderInfoStat_Click rebuilds it entirely.
        orderInfoStatGrid.Redim(0, 0)
        orderInfoStatGrid.ColumnsCount = 3
        orderInfoStatGrid.Rows.Insert(0)
        orderInfoStatGrid.Rows(0).Height = 60
        orderInfoStatGrid(0, 0) = New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.ORDER_HOSPITAL)
        orderInfoStatGrid(0, 1) = New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.ORDER_AREA)
        orderInfoStatGrid(0, 2) = New SourceGrid2.Cells.Real.ColumnHeader("金额")

        orderInfoStatGrid.Rows.Insert(1)
        orderInfoStatGrid(1, 0) = New SourceGrid2.Cells.Real.Cell("")
        orderInfoStatGrid(1, 1) = New SourceGrid2.Cells.Real.Cell("")
        orderInfoStatGrid(1, 2) = New SourceGrid2.Cells.Real.Cell("0")
        '默认为精确查询
        Me.chkAccurateSearch.Checked = True
        ' Switching the box on and then off raises CheckedChanged twice, so any handler attached
        ' to it runs, and the form ends with the box unchecked.
        Me.chkAccurateSearch.Checked = False
        '默认为个性化
        If gUserPurview.Substring(30, 1) = "1" Then
        Else
            ' The Then branch is empty: the personal and company checkboxes stay visible only when
            ' the character at index 30 of gUserPurview is "1".
            chkPersonal.Visible = False
            chkCompany.Visible = False
        End If
        '导出按钮
        If gUserPurview.Substring(84, 1) <> "1" Then
            ' Each export or report button pair stays enabled only when its own gUserPurview flag
            ' character (index 84 or 85) is "1".
            butExport.Enabled = False
            butExportStat.Enabled = False
        End If
        If gUserPurview.Substring(85, 1) <> "1" Then
            btn_goodsreport.Enabled = False
            btn_orderreport.Enabled = False
        End If
        xmlInfo.Load(Application.StartupPath & "\set.xml")
        ' The value is read by fixed child positions in set.xml, so adding or reordering elements
        ' above this node changes which text is read, or throws if a position is missing.
        strFValue1 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(0).InnerText '查询按姓名还是客户编号
    End Sub

    ''' <summary>
    ''' Relabels the ten page links pLink1..pLink10 so that link j shows page firstPage + j - 1 and
    ''' the current page is red. For example, with firstPage 11, lastPage 14 and pageNo 12, links
    ''' 1–4 show 11–14, link 2 is red and links 5–10 are hidden.
    ''' </summary>
    Private Sub paging(ByVal pageNo As Integer, ByVal firstPage As Integer, ByVal lastPage As Integer)
        Dim i, j, k As Integer
        ' Every control in the panel is scanned. Only controls whose names match pLink1..pLink10
        ' are changed, and k restarts at firstPage for each control so the page number depends
        ' only on the link's suffix.
        For i = 0 To pagingPanel.Controls.Count - 1
            k = firstPage
            For j = 1 To 10
                If pagingPanel.Controls(i).Name.Equals("pLink" + j.ToString) Then

                    pagingPanel.Controls(i).Text = CStr(k)
                    pagingPanel.Controls(i).ForeColor = Color.Blue
                    If k = pageNo Then
                        pagingPanel.Controls(i).ForeColor = Color.Red
                    End If

                    ' A link is hidden when its position is beyond the count of pages in the
                    ' current window, lastPage - firstPage + 1. It is shown again when a later
                    ' window is wide enough.
                    If j > lastPage - firstPage + 1 Then
                        pagingPanel.Controls(i).Hide()
                    Else
                        pagingPanel.Controls(i).Visible = True
                    End If

                End If
                k += 1
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Each link click uses the page number shown on the link, recalculates the page window through
    ''' pc, relabels the links and reruns the search for that page. The other nine handlers follow
    ''' the same pattern.
    ''' </summary>
    Private Sub pLink1_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink1.Click
        Dim pageNo As Integer = Integer.Parse(pLink1.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        ' The search is started through the button's click handler so that the paged query, the
        ' page label and the grid rebuild all run on one code path.
        selectButton.PerformClick()
    End Sub
    Private Sub pLink2_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink2.Click
        Dim pageNo As Integer = Integer.Parse(pLink2.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink3_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink3.Click
        Dim pageNo As Integer = Integer.Parse(pLink3.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink4_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink4.Click
        Dim pageNo As Integer = Integer.Parse(pLink4.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink5_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink5.Click
        Dim pageNo As Integer = Integer.Parse(pLink5.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink6_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink6.Click
        Dim pageNo As Integer = Integer.Parse(pLink6.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink7_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink7.Click
        Dim pageNo As Integer = Integer.Parse(pLink7.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink8_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink8.Click
        Dim pageNo As Integer = Integer.Parse(pLink8.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink9_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink9.Click
        Dim pageNo As Integer = Integer.Parse(pLink9.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub

    Private Sub pLink10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pLink10.Click
        Dim pageNo As Integer = Integer.Parse(pLink10.Text)
        pc.setPageNum(pageNo, recordsCount, eachRecords)
        paging(pageNo, pc.getFirstPage, pc.getLastPage)
        selectButton.PerformClick()
    End Sub


    ''' <summary>
    ''' Jumps to the page number typed in the text box. Any input that is not numeric, does not fit
    ''' an Integer or lies outside 1..pc.getLastPage restores the box to the current page and runs
    ''' no search.
    ''' </summary>
    Private Sub jumpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jumpButton.Click
        Dim text As String = jumpPageNoTxt.Text
        Dim pageNo As Integer = 0

        If IsNumeric(text) Then
            ' Input longer than 11 characters is cut to its first 10. A 10- or 11-digit value that
            ' still exceeds Integer.MaxValue fails TryParse below and is rejected.
            If text.Length > 11 Then
                text = text.Substring(0, 10)
            End If
            If Not Integer.TryParse(text, pageNo) Then
                jumpPageNoTxt.Text = pc.getPageNo.ToString
                Exit Sub
            End If
            pc.setPageNum(pageNo, recordsCount, eachRecords)
            ' The range check is made after setPageNum so that the last page is computed from the
            ' current recordsCount. For example, with 5 pages, typing 7 or 0 only resets the box.
            If pc.getLastPage >= pageNo And pageNo > 0 Then
                paging(pageNo, pc.getFirstPage, pc.getLastPage)
                selectButton.PerformClick()
            Else
                jumpPageNoTxt.Text = pc.getPageNo.ToString
            End If
        Else
            jumpPageNoTxt.Text = pc.getPageNo.ToString
        End If

    End Sub

    ''' <summary>
    ''' Runs the filtered order query for the current page and rebuilds orderInfoGrid. Each order
    ''' gets one row per product, or a single row when no visible column is a product ("P") field.
    ''' </summary>
    Private Sub selectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectButton.Click

        Dim db As New order.OrderDB(connectionInit)
        Dim order As order.OrderDetail
        Dim toothProduct As order.ProductDetail
        Dim arrOrder As ArrayList
        Dim arrProduct As ArrayList
        Dim strData() As String
        Dim sqlCondition As String
        Dim i, j, k As Integer
        Dim bProductPrinted As Boolean                          ' 产品标识
        Dim cell As SourceGrid2.Cells.Real.Cell
        Dim cell2 As SourceGrid2.Cells.Real.Cell
        Dim rowHeader As SourceGrid2.Cells.Real.RowHeader
        Dim cellview As SourceGrid2.VisualModels.Common
        Dim cellview2 As SourceGrid2.VisualModels.Common
        Dim rowNo As Integer = -1
        i = 0
        j = 0
        k = 0
        pagingPanel.Visible = True '显示分页信息

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        sqlCondition = addSqlCondition()
        ' The same condition string is kept for the export handlers, so an export matches the most
        ' recent search rather than any later edits to the filters.
        addSqlConditionForExport = sqlCondition '用于导出的条件
        recordsCount = db.getOrderCount(sqlCondition)
        ' The record count is refreshed before the page is recalculated, so pc can adjust the page
        ' number when the new filter returns fewer pages than before.
        pc.setPageNum(pc.getPageNo, recordsCount, eachRecords)
        paging(pc.getPageNo, pc.getFirstPage, pc.getLastPage)
        ' Shows the current page and the total page count, for example "3/12".
        Label1.Text = pc.getPageNo.ToString & "/" & pc.getPages.ToString
        orderInfoGrid.Redim(0, 0)
        ' The grid layout after a search is: column 0 is the row header with the order id, column
        ' 1 the order state image, and columns 2 onward the visible fields. Visible field k
        ' therefore lands in grid column k + 2.
        orderInfoGrid.ColumnsCount = visableColumns.Length + 2
        rowNo = rowNo + 1
        orderInfoGrid.Rows.Insert(rowNo)
        orderInfoGrid.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        orderInfoGrid.Columns(0).Width = 5
        rowHeader = New SourceGrid2.Cells.Real.RowHeader("")
        orderInfoGrid(0, 0) = rowHeader
        orderInfoGrid(0, 1) = New SourceGrid2.Cells.Real.ColumnHeader("")
        For j = 0 To visableColumns.Length - 1
            orderInfoGrid(0, j + 2) = _
                New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.columnInfoAll(CInt(visableColumns(j))).ToString)
        Next j
        bProductPrinted = False
        ' Only the orders for the current page are fetched, using the page number and eachRecords
        ' as the page size.
        arrOrder = db.selectOrdersInfoList(pc.getPageNo, eachRecords, sqlCondition, "")
        For i = 0 To arrOrder.Count - 1
            order = arrOrder.Item(i)
            bProductPrinted = False
            arrProduct = order.getOrderProductArr()
            For j = 0 To arrProduct.Count - 1
                Dim colNo As Integer = visableColumns.Length
                toothProduct = arrProduct.Item(j)
                strData = New OrderColumns().orderDetailAll(order, toothProduct)
                rowNo = rowNo + 1
                orderInfoGrid.Rows.Insert(rowNo)
                ' The leading spaces pad the order id inside the row header. Every product row of
                ' the same order repeats this id.
                rowHeader = New SourceGrid2.Cells.Real.RowHeader("          " & order.getOrderId())

                orderInfoGrid(rowNo, 0) = rowHeader
                cell = New SourceGrid2.Cells.Real.Cell()
                cellview = New SourceGrid2.VisualModels.Common()
                cell.VisualModel = cellview
                ' The state icon is built from the first element of getOrderFinished together with
                ' the send state of the order.
                cellview.Image = New DentalLibrary.print.OrderPrint().getOrderStateBmp(order.getOrderFinished(0), order.getOrderSendState())
                orderInfoGrid(rowNo, 1) = cell
                For k = 0 To visableColumns.Length - 1


                    ' The column whose index equals the last position of OrderColumns.columnAll is
                    ' drawn as a tooth-position image for this product instead of text.
                    If CDbl(visableColumns(k)) = OrderColumns.columnAll.Length - 1 Then
                        cell2 = New SourceGrid2.Cells.Real.Cell()
                        cellview2 = New SourceGrid2.VisualModels.Common()
                        cell2.VisualModel = cellview2
                        '生成订单另缺牙示意图 
                        cellview2.Image = New DentalLibrary.print.ToothPosition().getToothPositionBmp(toothProduct.getTNo(), toothProduct.getLostTeethPosition(connectionInit, order.getOrderId()))
                        orderInfoGrid(rowNo, k + 2) = cell2
                    Else
                        ' The strData array from orderDetailAll is indexed by the global column
                        ' index, not by k, so hidden columns are simply skipped.
                        orderInfoGrid(rowNo, k + 2) = New SourceGrid2.Cells.Real.Cell(strData(CInt(visableColumns(k))))
                    End If
                Next k
                ' If any visible column has detail type "P", every product of the order gets its
                ' own row. If none does, the loop exits after the first product and the order
                ' appears once.
                For k = 0 To visableColumns.Length - 1
                    If OrderColumns.columnInfoAll(CInt(visableColumns(k))).getDetailType = "P" Then
                        bProductPrinted = True '产品信息
                        Exit For
                    End If
                Next k
                If Not bProductPrinted Then
                    Exit For '只输出订单基本信息
                End If
            Next j
            ' Every 10th order (i = 10, 20, …, but not 0), pending UI messages are processed and
            ' columns are resized, so the form stays responsive during long pages.
            If (i Mod 10 = 0 And i \ 10 > 0) Then
                Windows.Forms.Application.DoEvents()
                orderInfoGrid.AutoSizeAll()
            End If
        Next i
        ' A final resize covers the rows added since the last multiple of 10 and the case of fewer
        ' than 11 orders.
        Windows.Forms.Application.DoEvents()
        orderInfoGrid.AutoSizeAll()
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the statistics grid for the current filter: one row per area, hospital or doctor,
    ''' then one column per product count, and finally a totals row.
    ''' </summary>
    Private Sub butOrderInfoStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOrderInfoStat.Click
        Dim db As New order.OrderDB(connectionInit)
        Dim arrOrderStat As ArrayList
        Dim orderStat As order.OrderStatDetail
        Dim sqlCondition As String
        Dim statByCustomerType As Integer
        Dim statColumnsNum As Integer
        Dim arrProduct As ArrayList
        Dim totalMney As Double = 0.0
        Dim totalMney2 As Double = 0.0
        Dim custom As SourceGrid2.Cells.Real.ColumnHeader '列头
        Dim rowNo2 As Integer
        Dim i As Integer
        Dim j As Integer
        Dim productCount() As Integer
        Dim productPrice() As Double
        sqlCondition = addSqlCondition()    '需要统计的订单条件

        totalMney = 0
        totalMney2 = 0
        statByCustomerType = 0
        statColumnsNum = 0
        rowNo2 = 0
        ' The choice is made by position in the combo list: item 0 groups by area, item 1 by
        ' hospital, and anything else by doctor.
        If cboxStatByCustomer.SelectedItem.ToString = cboxStatByCustomer.Items(0).ToString Then
            statByCustomerType = 0
        ElseIf cboxStatByCustomer.SelectedItem.ToString = cboxStatByCustomer.Items(1).ToString Then
            statByCustomerType = 1
        Else : statByCustomerType = 2
        End If
        '按客户分类统计设置
        arrProduct = db.getProdutList(sqlCondition)
        ' statColumnsNum is the number of leading label columns, and the amount column is always
        ' the last of them. Area grouping uses [area, amount]; hospital uses [hospital, area,
        ' amount]; doctor uses [doctor, hospital, area, amount].
        If statByCustomerType = 0 Then
            statColumnsNum = 2
            arrOrderStat = db.getOrderStatByArea(arrProduct, sqlCondition)
        ElseIf statByCustomerType = 1 Then
            statColumnsNum = 3
            arrOrderStat = db.getOrderStatByHospital(arrProduct, sqlCondition)
        Else
            statColumnsNum = 4
            arrOrderStat = db.getOrderStatByDoctor(arrProduct, sqlCondition)
        End If
        rowNo2 = 1
        ' productPrice and productCount hold the column totals for the totals row. Their index j
        ' matches arrProduct(j) and grid column j + statColumnsNum.
        ReDim productPrice(arrProduct.Count - 1)
        ReDim productCount(arrProduct.Count - 1)
        orderInfoStatGrid.Redim(0, 0)
        orderInfoStatGrid.FixedColumns = 1
        orderInfoStatGrid.FixedRows = 1
        ' The grid gets one column for each product after the label columns.
        orderInfoStatGrid.ColumnsCount = arrProduct.Count + statColumnsNum
        orderInfoStatGrid.Rows.Insert(0)
        i = 0
        j = 0
        ' The label header indexes are offsets from statColumnsNum. For doctor grouping (4
        ' columns), doctor goes in column 0, hospital in 1, area in 2 and amount in 3.
        If statByCustomerType = 2 Then
            custom = New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.ORDER_DOCTOR)
            custom.EnableSort = False
            orderInfoStatGrid(0, statColumnsNum - 4) = custom
            custom = New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.ORDER_HOSPITAL)
            custom.EnableSort = False
            orderInfoStatGrid(0, statColumnsNum - 3) = custom
        End If
        If statByCustomerType = 1 Then
            custom = New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.ORDER_HOSPITAL)
            custom.EnableSort = False
            orderInfoStatGrid(0, statColumnsNum - 3) = custom
        End If
        custom = New SourceGrid2.Cells.Real.ColumnHeader(OrderColumns.ORDER_AREA)
        custom.EnableSort = False
        orderInfoStatGrid(0, statColumnsNum - 2) = custom
        custom = New SourceGrid2.Cells.Real.ColumnHeader("金额")
        custom.EnableSort = False
        orderInfoStatGrid(0, statColumnsNum - 1) = custom

        orderInfoStatGrid.Rows(0).Height = 60

        For i = 0 To arrProduct.Count - 1
            custom = New SourceGrid2.Cells.Real.ColumnHeader(arrProduct(i))
            custom.WordWrap = True
            custom.EnableSort = False
            ' The column width grows in steps of 24 per three characters of the product name,
            ' using integer division. For example, 7 characters gives 24 * 2 = 48; names of up to
            ' 5 characters get 24.
            If arrProduct(i).ToString.Trim.Length > 3 Then
                orderInfoStatGrid.Columns(i + statColumnsNum).Width = 24 * (arrProduct(i).ToString.Trim.Length \ 3)
            Else
                orderInfoStatGrid.Columns(i + statColumnsNum).Width = 24
            End If
            orderInfoStatGrid(0, i + statColumnsNum) = custom
        Next i
        For i = 0 To arrOrderStat.Count - 1
            orderStat = arrOrderStat.Item(i)
            orderInfoStatGrid.Rows.Insert(i + rowNo2)
            If statByCustomerType = 2 Then
                orderInfoStatGrid(i + rowNo2, statColumnsNum - 4) = New SourceGrid2.Cells.Real.Cell(orderStat.getDoctor())
                orderInfoStatGrid(i + rowNo2, statColumnsNum - 3) = New SourceGrid2.Cells.Real.Cell(orderStat.getHospital())
            End If
            If statByCustomerType = 1 Then
                orderInfoStatGrid(i + rowNo2, statColumnsNum - 3) = New SourceGrid2.Cells.Real.Cell(orderStat.getHospital())
            End If
            orderInfoStatGrid(i + rowNo2, statColumnsNum - 2) = New SourceGrid2.Cells.Real.Cell(orderStat.getArea())
            totalMney = 0
            ' Amounts are added up only when the flag at index 28 of gUserPurview is "1".
            ' Otherwise every row amount and the grand total stay 0, while product counts are
            ' still shown.
            If gUserPurview.Substring(28, 1) = "1" Then
                For j = 0 To orderStat.getProductsPrice.Length - 1
                    productPrice(j) = productPrice(j) + orderStat.getProductsPrice()(j)
                    totalMney = totalMney + orderStat.getProductsPrice()(j)

                Next j
            End If
            orderInfoStatGrid(i + rowNo2, statColumnsNum - 1) = New SourceGrid2.Cells.Real.Cell(totalMney.ToString)
            ' Each count is added to its column total. Zero counts show as blank cells so that
            ' only the products actually ordered stand out.
            For j = 0 To orderStat.getProductsCount().Length - 1

                productCount(j) = productCount(j) + orderStat.getProductsCount()(j)

                If orderStat.getProductsCount()(j) <> 0 Then
                    orderInfoStatGrid(i + rowNo2, j + statColumnsNum) = New SourceGrid2.Cells.Real.Cell(orderStat.getProductsCount()(j))
                Else
                    orderInfoStatGrid(i + rowNo2, j + statColumnsNum) = New SourceGrid2.Cells.Real.Cell("")
                End If

            Next j
            ' Pending UI messages are processed every 10th row (10, 20, …) so the form does not
            ' freeze on large result sets.
            If (i Mod 10 = 0 And i \ 10 > 0) Then
                Windows.Forms.Application.DoEvents()
            End If
        Next i
        ' After the loop, i equals arrOrderStat.Count (also 0 when the list is empty), so the
        ' totals row goes directly below the last data row.
        orderInfoStatGrid.Rows.Insert(i + rowNo2)

        totalMney2 = 0
        ' The grand total is the sum of the per-product amount totals. It is 0 when amounts were
        ' not added up.
        For j = 0 To productPrice.Length - 1
            totalMney2 = totalMney2 + productPrice(j)
        Next j
        ' The label cells of the totals row are filled with blanks first. The amount cell is then
        ' overwritten with the grand total.
        For j = 0 To statColumnsNum - 1

            orderInfoStatGrid(i + rowNo2, j) = New SourceGrid2.Cells.Real.Cell(" ")
        Next j


        '合计项赋值
        orderInfoStatGrid(i + rowNo2, statColumnsNum - 1) = New SourceGrid2.Cells.Real.Cell(totalMney2.ToString)
        ' The totals row holds the summed count of each product across all grouped rows.
        For j = 0 To productCount.Length - 1

            orderInfoStatGrid(i + rowNo2, j + statColumnsNum) = New SourceGrid2.Cells.Real.Cell(productCount(j))
        Next j

    End Sub

    ''' <summary>
    ''' The area list is reloaded from the database every time the list opens, so newly added areas
    ''' appear without reopening the form.
    ''' </summary>
    Private Sub cboxAreaSqlCondition_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxAreaSqlCondition.DropDown
        '列出区域
        Dim db As New current.CurrentDB(connectionInit)
        Dim arrCustomer As ArrayList = New ArrayList
        Dim i As Integer = 0
        cboxAreaSqlCondition.Items.Clear()
        arrCustomer = db.getAreas
        For i = 0 To arrCustomer.Count - 1
            cboxAreaSqlCondition.Items.Add(arrCustomer(i))
        Next i
    End Sub

    ''' <summary>
    ''' Any change of area clears the hospital and doctor filters, because those lists depend on the
    ''' selected area.
    ''' </summary>
    Private Sub cboxAreaSqlCondition_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxAreaSqlCondition.TextChanged
        Me.cboxHospitalSqlCondition.Text = ""
        Me.cboxDoctorSqlCondition.Text = ""
    End Sub


    Private Sub cboxDoctorSqlCondition_Dropdown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxDoctorSqlCondition.DropDown
        '根据医院查找医生
        Dim db As New current.CurrentDB(connectionInit)
        Dim arrCustomer As ArrayList = New ArrayList
        Dim i As Integer = 0
        cboxDoctorSqlCondition.Items.Clear()
        ' Doctors are looked up by both area and hospital text. With an empty hospital the list
        ' stays empty.
        If cboxHospitalSqlCondition.Text <> "" Then
            arrCustomer = db.getDoctors(cboxAreaSqlCondition.Text, cboxHospitalSqlCondition.Text)
            For i = 0 To arrCustomer.Count - 1
                cboxDoctorSqlCondition.Items.Add(arrCustomer(i))
            Next i
        End If
    End Sub

    ''' <summary>
    ''' The department list is reloaded from the database each time it opens, replacing the previous
    ''' items.
    ''' </summary>
    Private Sub cboxDeptSqlCondition_Dropdown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxDeptSqlCondition.DropDown

        Dim db As New current.CurrentDB(connectionInit)
        Dim arrDept As ArrayList = New ArrayList
        Dim i As Integer = 0
        cboxDeptSqlCondition.Items.Clear()
        arrDept = db.getDepts
        For i = 0 To arrDept.Count - 1
            cboxDeptSqlCondition.Items.Add(arrDept(i))
        Next i
    End Sub

End Class
