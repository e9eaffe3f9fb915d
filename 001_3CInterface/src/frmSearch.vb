Imports DentalLibrary
Imports System.Drawing.Printing

''' <summary>
''' The printing methods pass data through listCardTempID, listMID, DefCard, PKC, MDetailC and
''' g_strDefCardName as well as through their parameters. So refilling, reading or using up those
''' lists in one method changes what the other methods see on their next call.
''' </summary>
Public Class frmSearch

    ''' <summary>
    ''' Captions for row 1 of the Excel sheet, one entry per sheet column in order. ExportToExcel
    ''' writes to fixed column numbers that index into this order, such as 6 for area, 15 for sex
    ''' and 17 to 48 for tooth positions. Inserting or moving an entry therefore moves the caption
    ''' away from the data written under it.
    ''' </summary>
    Private ArrHeader As New ArrayList
    ''' <summary>
    ''' Settings store for this form. Load reads the saved values through Get3CCardKind_LocalSetting
    ''' and LoadPrinterName. Each change handler below writes its own value back at once, so there
    ''' is no separate save step.
    ''' </summary>
    Private local As New LocalSet
    ''' <summary>
    ''' Set to "one" by PrintCard. Inside PrintDefCardF the parameter of the same name hides this
    ''' field.
    ''' </summary>
    Dim strPrintRange As String = ""
    ''' <summary>
    ''' Comma-separated, quoted product-name list built by GetProduct_Searched during PrintCard.
    ''' pdocDefCard_PrintPage passes it to PrintDefCardF as strToothKind, so it stays empty until
    ''' PrintCard has run at least once.
    ''' </summary>
    Dim strProductList As String = ""
    ''' <summary>
    ''' Printer chosen in the local settings, loaded last in form load. When it is not empty,
    ''' pdocDefCard_PrintPage assigns it to pdocDefCard before each page is drawn.
    ''' </summary>
    Dim PrinterName As String = ""

    ''' <summary>
    ''' Builds the caption list and the fifteen unbound grid columns first, so a scanned order
    ''' number can add rows before any search has been run. It then copies the saved settings onto
    ''' the controls.
    ''' </summary>
    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            AddHeaderText()
            SetHeaderText()
            Call GetDataBaseSetting()
            Call getPar()

            ' These defaults are passed to Get3CCardKind_LocalSetting and then applied to the
            ' controls. Whatever they hold after that call is what the form shows.
            Dim cardFormat As String = ""
            Dim blnAutoPrint As Boolean = False
            Dim blnPreView As Boolean = False
            Dim intDateKindIndex As Integer = 1
            Dim intDateRange As Integer = 1

            local.Get3CCardKind_LocalSetting(cardFormat, blnAutoPrint, blnPreView, intDateRange, intDateKindIndex)
            ' The card kind is set before the check boxes. Changing a CheckBox.Checked value
            ' raises CheckedChanged, whose handler saves cboCardKind.Text together with both check
            ' states, so setting the text first keeps the loaded card kind in that write.
            cboCardKind.Text = cardFormat
            chkAutoPrint.Checked = blnAutoPrint
            chkPreView.Checked = blnPreView
            ' Changing SelectedIndex raises cboDateKind_SelectedIndexChanged, which saves the same
            ' index straight back. An index the combo cannot hold throws
            ' ArgumentOutOfRangeException, which the Catch below reports.
            cboDateKind.SelectedIndex = intDateKindIndex
            ' A stored range of 1 selects the from/to pickers and any other value selects the
            ' single day. radOne_CheckedChanged saves "1" for radSomeDays and "0" for radOne, so
            ' the value survives a restart. Checking a button here also runs that handler, which
            ' enables the matching date pickers.
            If intDateRange = 1 Then
                radSomeDays.Checked = True
            Else
                radOne.Checked = True
            End If

            local.LoadPrinterName(PrinterName)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Runs one query for all orders whose chosen date falls in the selected range and binds the
    ''' DataTable straight to the grid, replacing the unbound columns. The query returns its columns
    ''' in the same order as SetHeaderText's columns: mark, order number, password, patient, area,
    ''' hospital, doctor, two blank placeholders, color, ship time, sex, age, tooth positions and
    ''' ID. Because of that, ExportToExcel and PrintCardMID can read cells by index whether the rows
    ''' came from a search or from scanning.
    ''' </summary>
    Private Sub GetOrders()
        Dim strSQL As String = ""
        Dim dt As New DataTable
        Dim strExportFieldValue As String = ""

        Dim strStartDate As String = ""
        Dim strEndDate As String = ""

        ' Both modes cover whole days, from 00:00:00 on the first day to 23:59:59 on the last, so
        ' the end date is inclusive. The one-day text uses the machine's short date format, while
        ' the range text uses yyyy-MM-dd.
        If radOne.Checked = True Then
            strStartDate = dtpOneDay.Value.ToShortDateString & " 00:00:00"
            strEndDate = dtpOneDay.Value.ToShortDateString & " 23:59:59"
        Else
            strStartDate = dtpStart.Value.ToString("yyyy-MM-dd 00:00:00")
            strEndDate = dtpEnd.Value.ToString("yyyy-MM-dd 23:59:59")
        End If

        ' Index 0 filters on AcceptDate, 1 on DeliverDate and 2 on SendTime. Any other index,
        ' including -1 when nothing is selected, falls back to SendTime and also selects index 2.
        ' That selection raises the combo's change handler and saves 2 as the setting.
        Select Case cboDateKind.SelectedIndex
            Case 0
                strExportFieldValue = " M.AcceptDate"
            Case 1
                strExportFieldValue = " M.DeliverDate"
            Case 2
                strExportFieldValue = " SendTime"
            Case Else
                cboDateKind.SelectedIndex = 2
                strExportFieldValue = " SendTime"
        End Select

        Dim strPass As String = ""

        ' The password column is built from DeliverDate when rdbFuXin is checked and from
        ' InputDate otherwise. GetOrderByFactureNo applies the same rule.
        If Me.rdbFuXin.Checked = True Then
            strPass = "M.DeliverDate"
        Else
            strPass = "M.InputDate"
        End If

        ' CONVERT style 112 renders the date as yyyymmdd and right(...,6) keeps the last six
        ' characters, yymmdd. The literal '√' gives every row the selected mark, so all rows start
        ' included in both export and printing.
        strSQL = "SELECT DISTINCT '√' as '制卡',M.FactureNo '用户名',right(CONVERT(varchar(10)," & strPass & ",112),6) '密码' , PName '患者姓名',"
        strSQL += " Area '患者地区',HName '客户编号-医疗机构',DName'医生姓名', "
        strSQL += " '' as '标准名称', "
        strSQL += " '' as '支架',MD.Color '产品颜色',SendTime '出货日期及时间',M.psex '性别',M.page '年龄',dbo.getpos(MID) '牙位',M.ID "
        ' The derived table groups the qualifying detail rows by order number and keeps MAX(M.ID).
        ' When several Mechanic records share an order number, only the one with the highest ID is
        ' listed; the outer joins then bring that record's detail rows back. DISTINCT merges
        ' detail rows that show identical values, so one record still yields several rows when,
        ' for example, its details have different colors.
        strSQL += " FROM (select MAX(M.ID) 'ID',M.FactureNo FROM MDetail MD LEFT JOIN Mechanic M ON M.ID = MD.MID"
        strSQL += " WHERE " & strExportFieldValue & " BETWEEN '" & strStartDate & "' AND '" & strEndDate & "' "

        ' A detail row qualifies only if its ToothKind is the name of a product that has an entry
        ' in StandardName. Unlike GetOrderByFactureNo, there is no IsSupport filter here, so an
        ' order containing only support products is still listed.
        strSQL += " AND EXISTS (SELECT P.Name FROM StandardName S LEFT JOIN Product P ON P.ID = S.ProductID WHERE MD.ToothKind = P.Name ) "
        strSQL += " GROUP BY M.FactureNo) I LEFT JOIN MDetail MD ON MD.MID = I.ID"
        strSQL += " LEFT JOIN Mechanic M ON M.ID = MD.MID "

        ' The same date and product filters are applied again to the outer rows. The chosen
        ' record's detail rows that fall outside the range, or whose product has no standard name,
        ' are left out of the grid too.
        strSQL += " WHERE  " & strExportFieldValue & " BETWEEN '" & strStartDate & "' AND '" & strEndDate & "' "
        strSQL += " AND EXISTS (SELECT P.Name FROM StandardName S LEFT JOIN Product P ON P.ID = S.ProductID WHERE MD.ToothKind = P.Name ) "
        dt = New DataTable
        dt = GetData(strSQL)
        ' The old DataSource and columns are removed before binding so that the columns come only
        ' from the new DataTable. lstOrder is emptied because it tracks only scanned rows. The
        ' next scan then finds it empty and rebuilds the unbound columns, dropping these search
        ' results.
        dgwList.DataSource = Nothing
        dgwList.Columns.Clear()
        lstOrder.Items.Clear()

        dgwList.DataSource = dt
        ' Sorting is switched off for the fourteen visible columns so rows stay in query order.
        ' The last column, the ID, is hidden but still present, so its cell 14 remains readable by
        ' the export and print code.
        dgwList.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(7).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(8).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(9).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(10).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(11).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(12).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(13).SortMode = DataGridViewColumnSortMode.NotSortable
        dgwList.Columns(dgwList.Columns.Count - 1).Visible = False
    End Sub

    ''' <summary>
    ''' Looks up one order number and appends one row to the unbound grid, copying the first result
    ''' row cell by cell. The query mirrors GetOrders but matches on FactureNo instead of a date
    ''' range, and it only counts products whose StandardName entry has IsSupport = 0. Only
    ''' dt.Rows(0) is used, so any further rows that DISTINCT leaves, such as a second color, are
    ''' ignored.
    ''' </summary>
    Private Sub GetOrderByFactureNo(ByVal FactureNo As String)
        Dim strSQL As String = ""
        Dim dt As New DataTable
        Dim strPass As String = ""

        If Me.rdbFuXin.Checked = True Then
            strPass = "M.DeliverDate"
        Else
            strPass = "M.InputDate"
        End If

        strSQL = "SELECT DISTINCT "
        ' CONVERT style 120 into varchar(10) keeps yyyy-mm-dd. Removing the hyphens gives
        ' yyyymmdd, and SUBSTRING from position 3 for 6 characters yields yymmdd, the same six
        ' digits GetOrders produces with style 112.
        strSQL += " '√' as '制卡',M.FactureNo '用户名',SUBSTRING(REPLACE(CONVERT(VARCHAR(10)," & strPass & ",120),'-',''),3,6) '密码' , "
        strSQL += " PName '患者姓名', Area '患者地区',HName '客户编号-医疗机构',DName'医生姓名',  '' as '标准名称',  '' as '支架',MD.Color '产品颜色',"
        strSQL += " SendTime '出货日期及时间',M.psex '性别',M.page '年龄',dbo.getpos(MID) '牙位',M.ID  FROM "
        strSQL += " (select MAX(M.ID) 'ID',M.FactureNo "
        ' Single quotes are doubled so an order number containing one stays inside the SQL
        ' literal; for example, AB'1 is sent as 'AB''1'.
        strSQL += " FROM MDetail MD LEFT JOIN Mechanic M ON M.ID = MD.MID WHERE FactureNo ='" & FactureNo.Replace("'", "''") & "' "
        strSQL += " AND EXISTS (SELECT P.Name FROM StandardName S LEFT JOIN Product P ON P.ID = S.ProductID WHERE MD.ToothKind = P.Name AND IsSupport =0)  "
        strSQL += " GROUP BY M.FactureNo) I "
        strSQL += " LEFT JOIN MDetail MD ON MD.MID = I.ID LEFT JOIN Mechanic M ON M.ID = MD.MID "
        strSQL += " WHERE I.FactureNo ='" & FactureNo.Replace("'", "''") & "' "
        strSQL += " AND EXISTS (SELECT P.Name FROM StandardName S LEFT JOIN Product P ON P.ID = S.ProductID WHERE MD.ToothKind = P.Name AND IsSupport =0) ORDER BY M.ID DESC"
        dt = GetData(strSQL)
        ' When nothing qualifies, the message is shown and neither the grid nor lstOrder changes.
        ' This keeps the one-to-one pairing between them that mnuRemove_Click depends on.
        If dt.Rows.Count <= 0 Then
            MsgBox("未检索到订单或订单中没有可导出的产品，请重新确认！" & vbCr & "可以点击下方【产品设置】按钮 查看导出产品设置信息", MsgBoxStyle.Information, "提示")
            Return
        End If

        ' Rows.Add(1) inserts a blank row just above the grid's new-record row, so Rows.Count - 2
        ' addresses it. The copy expects the fifteen unbound columns from SetHeaderText, in the
        ' same order as the query's columns. txtOrderNo_KeyUp makes sure of this by rebuilding the
        ' columns whenever lstOrder is empty.
        dgwList.Rows.Add(1)

        For column As Integer = 0 To dgwList.Columns.Count - 1
            dgwList.Rows(dgwList.Rows.Count - 2).Cells(column).Value = dt.Rows(0).Item(column)
        Next column

        ' The order number is added to lstOrder right after its grid row, so list index n and grid
        ' row n describe the same order. Selecting the text lets the next scan replace it.
        lstOrder.Items.Add(FactureNo)
        txtOrderNo.Focus()
        txtOrderNo.SelectAll()

    End Sub

    ''' <summary>
    ''' Starts a visible Excel instance with one new workbook and writes the captions to row 1. It
    ''' then writes one sheet row for each grid row not marked ×. Grid columns go to sheet columns
    ''' through a fixed map. Grid columns 8 and 13 instead trigger extra queries, keyed by the
    ''' hidden ID in cell 14, that fill the spare product-name columns and the tooth-position
    ''' columns.
    ''' </summary>
    Private Sub ExportToExcel()
        ' A count below 2 means the grid holds only its new-record row, so the method returns
        ' before any Excel instance is started.
        If dgwList.Rows.Count < 2 Then Return
        Dim intRowTemp As Integer = 0
        Dim intColTemp As Integer = 0
        Dim intRowIndex As Integer = 0
        Dim xlsFileName As ArrayList = New ArrayList
        Dim x As Integer = 0
        Dim xlsApp As Excel.Application = New Excel.Application
        Dim xlsBooks1 As Excel.Workbook = xlsApp.Workbooks.Add
        ' The first sheet of the new workbook receives everything. Excel is made visible straight
        ' away, so the user watches the rows fill in.
        Dim xlsBoooksheet As Excel.Worksheet = xlsBooks1.Worksheets(1)
        xlsBoooksheet.Name = "用户列表"
        xlsApp.Visible = True
        xlsBoooksheet.Activate()
        Dim sqlCommand As String = ""
        Dim rsProduct As DataTable = New DataTable
        Dim xlsRow As Integer = 0

        ' Captions go across row 1 starting at column 1; the 52 entries fill columns 1 to 52.
        For intRowTemp = 0 To ArrHeader.Count - 1
            xlsApp.Cells(1, intRowTemp + 1) = ArrHeader(intRowTemp).ToString
        Next intRowTemp

        ' intRowIndex is the sheet row, starting at the header row 1. It advances only for
        ' exported rows, so skipped × rows leave no gaps; grid marks √, ×, √ become sheet rows 2
        ' and 3.
        intRowIndex = 1
        For intRowTemp = 0 To dgwList.Rows.Count - 2
            If dgwList.Rows(intRowTemp).Cells(0).Value = "×" Then Continue For
            intRowIndex += 1

            For intColTemp = 0 To dgwList.Columns.Count - 1

                ' Grid columns 1 to 3 land in sheet columns 1 to 3, because Excel columns are
                ' 1-based and grid column 0, the mark, is never written. Area goes to column 6,
                ' and hospital and doctor go to 8 and 9, leaving 4, 5, 7 and 10 for the support
                ' products found under case 8. The leading apostrophe makes Excel store the value
                ' as text, so a password such as 012345 keeps its leading zero.
                Select Case intColTemp
                    Case 1, 2, 3
                        xlsApp.Cells(intRowIndex, intColTemp) = "'" & dgwList.Rows(intRowTemp).Cells(intColTemp).Value
                    Case 4
                        xlsApp.Cells(intRowIndex, 6) = "'" & dgwList.Rows(intRowTemp).Cells(intColTemp).Value
                    Case 5, 6
                        ' Continue For here moves to the next column of the inner loop, not the
                        ' next grid row. A DBNull cell therefore leaves only that one sheet cell
                        ' empty, and the same holds for every other Continue For in this Select.
                        If IsDBNull(dgwList.Rows(intRowTemp).Cells(intColTemp).Value) Then Continue For
                        If dgwList.Rows(intRowTemp).Cells(intColTemp).Value IsNot Nothing Then
                            xlsApp.Cells(intRowIndex, intColTemp + 3) = "'" & dgwList.Rows(intRowTemp).Cells(intColTemp).Value
                        End If
                    Case 7
                        ' Column 7 is the blank standard-name placeholder from the query and is
                        ' never exported.
                        Continue For
                    Case 8
                        ' The support cell's own value is not used. Instead, this record's
                        ' products whose StandardName entry has IsSupport = 1 are looked up by the
                        ' ID in hidden cell 14. The first four standard names fill sheet columns
                        ' 4, 5, 7 and 10 in that order, and a fifth or later one is dropped. With
                        ' no result, the loop moves on to the next grid column.
                        sqlCommand = " select S.StandardName from mdetail MD  LEFT JOIN Product P ON P.Name = MD.ToothKind LEFT JOIN StandardName S ON P.ID = S.ProductID  where IsSupport = 1 And mid =  " & dgwList.Rows(intRowTemp).Cells(14).Value
                        rsProduct = GetData(sqlCommand)
                        If rsProduct.Rows.Count <= 0 Then Continue For

                        For xlsRow = 0 To rsProduct.Rows.Count - 1
                            Select Case xlsRow
                                Case 0
                                    xlsApp.Cells(intRowIndex, 4) = rsProduct.Rows(xlsRow).Item(0).ToString
                                Case 1
                                    xlsApp.Cells(intRowIndex, 5) = rsProduct.Rows(xlsRow).Item(0).ToString
                                Case 2
                                    xlsApp.Cells(intRowIndex, 7) = rsProduct.Rows(xlsRow).Item(0).ToString
                                Case 3
                                    xlsApp.Cells(intRowIndex, 10) = rsProduct.Rows(xlsRow).Item(0).ToString
                            End Select
                        Next xlsRow

                    Case 9
                        If IsDBNull(dgwList.Rows(intRowTemp).Cells(intColTemp).Value) Then Continue For
                        If dgwList.Rows(intRowTemp).Cells(intColTemp).Value IsNot Nothing Then
                            ' The product color goes under the 产品颜色 caption in sheet column 11.
                            xlsApp.Cells(intRowIndex, 11) = "'" & dgwList.Rows(intRowTemp).Cells(intColTemp).Value
                        End If
                    Case 10
                        If IsDBNull(dgwList.Rows(intRowTemp).Cells(intColTemp).Value) Then Continue For
                        If dgwList.Rows(intRowTemp).Cells(intColTemp).Value IsNot Nothing Then
                            ' Only the date part of the ship time is written, in the short date
                            ' format, and without an apostrophe, so Excel may store it as a date
                            ' rather than as text.
                            xlsApp.Cells(intRowIndex, 12) = Convert.ToDateTime(dgwList.Rows(intRowTemp).Cells(intColTemp).Value).ToShortDateString
                        End If
                    Case 11, 12
                        If IsDBNull(dgwList.Rows(intRowTemp).Cells(intColTemp).Value) Then Continue For
                        If dgwList.Rows(intRowTemp).Cells(intColTemp).Value IsNot Nothing Then
                            ' 性别 (11) goes under the 性别 header (column 15), 年龄 (12) under 年龄 (column 14).
                            xlsApp.Cells(intRowIndex, 26 - intColTemp) = "'" & dgwList.Rows(intRowTemp).Cells(intColTemp).Value
                        End If

                    Case 13
                        ' The tooth-position cell only serves as a presence check. The positions
                        ' themselves come from a query of this record's non-support products with
                        ' their TPosition, and each standard name is written into the sheet column
                        ' for its position code.
                        If IsDBNull(dgwList.Rows(intRowTemp).Cells(13).Value) Then Continue For
                        If dgwList.Rows(intRowTemp).Cells(13).Value IsNot Nothing Then
                            sqlCommand = "select S.StandardName ,TPosition "
                            sqlCommand &= " FROM MDetail MD LEFT JOIN Product P ON P.Name = MD.ToothKind LEFT JOIN StandardName S ON P.ID = S.ProductID"
                            sqlCommand += " WHERE MID =  " & dgwList.Rows(intRowTemp).Cells(14).Value & " AND S.IsSupport = 0"
                            rsProduct = GetData(sqlCommand)

                            For xlsRow = 0 To rsProduct.Rows.Count - 1
                                ' Codes 11 to 18 fill columns 25 to 32, and codes 21 to 28 fill
                                ' columns 24 down to 17, so the upper block spans columns 17 to
                                ' 32. Codes 31 to 38 fill columns 41 to 48, and codes 41 to 48
                                ' fill columns 40 down to 33. For example, code 21 goes to column
                                ' 24 under 左上1 and code 48 goes to column 33 under 左下8. A code
                                ' outside these 32 writes nothing, and a second product on the
                                ' same code overwrites the first.
                                Select Case rsProduct.Rows(xlsRow).Item(1)
                                    Case 18
                                        xlsApp.Cells(intRowIndex, 32) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 17
                                        xlsApp.Cells(intRowIndex, 31) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 16
                                        xlsApp.Cells(intRowIndex, 30) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 15
                                        xlsApp.Cells(intRowIndex, 29) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 14
                                        xlsApp.Cells(intRowIndex, 28) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 13
                                        xlsApp.Cells(intRowIndex, 27) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 12
                                        xlsApp.Cells(intRowIndex, 26) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 11
                                        xlsApp.Cells(intRowIndex, 25) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 21
                                        xlsApp.Cells(intRowIndex, 24) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 22
                                        xlsApp.Cells(intRowIndex, 23) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 23
                                        xlsApp.Cells(intRowIndex, 22) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 24
                                        xlsApp.Cells(intRowIndex, 21) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 25
                                        xlsApp.Cells(intRowIndex, 20) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 26
                                        xlsApp.Cells(intRowIndex, 19) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 27
                                        xlsApp.Cells(intRowIndex, 18) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 28
                                        xlsApp.Cells(intRowIndex, 17) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 31
                                        xlsApp.Cells(intRowIndex, 41) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 32
                                        xlsApp.Cells(intRowIndex, 42) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 33
                                        xlsApp.Cells(intRowIndex, 43) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 34
                                        xlsApp.Cells(intRowIndex, 44) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 35
                                        xlsApp.Cells(intRowIndex, 45) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 36
                                        xlsApp.Cells(intRowIndex, 46) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 37
                                        xlsApp.Cells(intRowIndex, 47) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 38
                                        xlsApp.Cells(intRowIndex, 48) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 41
                                        xlsApp.Cells(intRowIndex, 40) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 42
                                        xlsApp.Cells(intRowIndex, 39) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 43
                                        xlsApp.Cells(intRowIndex, 38) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 44
                                        xlsApp.Cells(intRowIndex, 37) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 45
                                        xlsApp.Cells(intRowIndex, 36) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 46
                                        xlsApp.Cells(intRowIndex, 35) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 47
                                        xlsApp.Cells(intRowIndex, 34) = rsProduct.Rows(xlsRow).Item(0)
                                    Case 48
                                        xlsApp.Cells(intRowIndex, 33) = rsProduct.Rows(xlsRow).Item(0)
                                End Select
                            Next xlsRow
                        End If
                End Select
            Next intColTemp

            ' The export runs on the UI thread, so DoEvents lets the form repaint and handle input
            ' between grid rows.
            Application.DoEvents()
        Next intRowTemp

        ' Excel is left open and maximized for the user to save or edit. Only this method's
        ' references are dropped before the collection, and the workbook stays open in Excel.
        xlsApp.WindowState = Excel.XlWindowState.xlMaximized
        xlsApp.Visible = True
        xlsApp = Nothing
        xlsBooks1 = Nothing
        xlsBoooksheet = Nothing
        GC.Collect()

        ' With auto print on, cards follow the export straight away. PrintCard takes only the rows
        ' marked √, while the export skips only the rows marked ×.
        If chkAutoPrint.Checked = True Then
            PrintCard()
        End If

    End Sub

    ''' <summary>
    ''' Appends rather than replaces, so each call adds another full set of 52 captions; form load
    ''' calls it once. The last caption carries a trailing tab character, which becomes part of that
    ''' cell's text.
    ''' </summary>
    Private Sub AddHeaderText()
        ArrHeader.Add("用户名")
        ArrHeader.Add("密码")
        ArrHeader.Add("患者姓名")
        ArrHeader.Add("品名材料-备用1")
        ArrHeader.Add("品名材料-备用2")
        ArrHeader.Add("患者地区")
        ArrHeader.Add("品名材料-备用3")
        ArrHeader.Add("客户编号-医疗机构")
        ArrHeader.Add("医生姓名")
        ArrHeader.Add("品名材料-备用4")
        ArrHeader.Add("产品颜色")
        ArrHeader.Add("出货日期及时间")
        ArrHeader.Add("材料批号-其他")
        ArrHeader.Add("年龄")
        ArrHeader.Add("性别")
        ArrHeader.Add("国籍")
        ArrHeader.Add("左上8")
        ArrHeader.Add("左上7")
        ArrHeader.Add("左上6")
        ArrHeader.Add("左上5")
        ArrHeader.Add("左上4")
        ArrHeader.Add("左上3")
        ArrHeader.Add("左上2")
        ArrHeader.Add("左上1")
        ArrHeader.Add("右上1")
        ArrHeader.Add("右上2")
        ArrHeader.Add("右上3")
        ArrHeader.Add("右上4")
        ArrHeader.Add("右上5")
        ArrHeader.Add("右上6")
        ArrHeader.Add("右上7")
        ArrHeader.Add("右上8")
        ArrHeader.Add("左下8")
        ArrHeader.Add("左下7")
        ArrHeader.Add("左下6")
        ArrHeader.Add("左下5")
        ArrHeader.Add("左下4")
        ArrHeader.Add("左下3")
        ArrHeader.Add("左下2")
        ArrHeader.Add("左下1")
        ArrHeader.Add("右下1")
        ArrHeader.Add("右下2")
        ArrHeader.Add("右下3")
        ArrHeader.Add("右下4")
        ArrHeader.Add("右下5")
        ArrHeader.Add("右下6")
        ArrHeader.Add("右下7")
        ArrHeader.Add("右下8")
        ArrHeader.Add("备用字段49")
        ArrHeader.Add("金属批号")
        ArrHeader.Add("烤瓷批号" & vbTab)
        ArrHeader.Add("塑料批号")
    End Sub

    ''' <summary>
    ''' Resets the grid to fifteen empty, unbound text columns in the query's column order, with ID
    ''' hidden. Any DataSource and any rows left by a search are discarded. Form load calls it, and
    ''' so does the first scan after the list has been emptied.
    ''' </summary>
    Private Sub SetHeaderText()
        dgwList.DataSource = Nothing
        dgwList.Rows.Clear()
        dgwList.Columns.Clear()

        dgwList.Columns.Add("制卡", "制卡")
        dgwList.Columns.Add("用户名", "用户名")
        dgwList.Columns.Add("密码", "密码")
        dgwList.Columns.Add("患者姓名", "患者姓名")
        dgwList.Columns.Add("患者地区", "患者地区")
        dgwList.Columns.Add("客户编号-医疗机构", "客户编号-医疗机构")
        dgwList.Columns.Add("医生姓名", "医生姓名")
        dgwList.Columns.Add("标准名称", "标准名称")
        dgwList.Columns.Add("支架", "支架")
        dgwList.Columns.Add("产品颜色", "产品颜色")
        dgwList.Columns.Add("出货日期及时间", "出货日期及时间")
        dgwList.Columns.Add("性别", "性别")
        dgwList.Columns.Add("年龄", "年龄")
        dgwList.Columns.Add("牙位", "牙位")
        dgwList.Columns.Add("ID", "ID")
        dgwList.Columns("ID").Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds both print lists from scratch, using only the rows marked √. listCardTempID
    ''' receives the raw ID cell values for PrintDefCardF, and listMID receives their string forms
    ''' for NewForCard. PrintDefCardF also calls this after its last card, so listCardTempID is full
    ''' again when a later print pass starts from the same grid.
    ''' </summary>
    Private Sub PrintCardMID()
        Dim sqlCommand As String = ""
        Dim intIndex As Integer = 0

        listCardTempID.Clear()
        listMID.Clear()

        ' Stops at Rows.Count - 2 so the new-record row, whose cells are empty, is never read.
        For intIndex = 0 To dgwList.Rows.Count - 2
            If dgwList.Rows(intIndex).Cells(0).Value = "√" Then
                listCardTempID.Add(dgwList.Rows(intIndex).Cells(14).Value)
                listMID.Add(dgwList.Rows(intIndex).Cells(14).Value.ToString)
            End If
        Next intIndex
    End Sub

    ''' <summary>
    ''' Fills the card-format combo with the tb_mb names whose mblx is 1, then adds the 点击此处刷新
    ''' entry, which cboCardKind_SelectedIndexChanged treats as a request to reload. With no names
    ''' found the combo stays empty, so the next drop-down tries again.
    ''' </summary>
    Private Sub GetCardKind()
        Dim dtCardKind As New DataTable
        Dim sqlCardkInd As String = "SELECT DISTINCT Kind FROM PrintSetting"
        sqlCardkInd = "select mbname from tb_mb where mblx=1"
        dtCardKind = GetData(sqlCardkInd)
        cboCardKind.Items.Clear()

        Dim i As Integer = 0

        If dtCardKind.Rows.Count > 0 Then
            For i = 0 To dtCardKind.Rows.Count - 1
                cboCardKind.Items.Add(dtCardKind.Rows(i).Item(0))
            Next

            cboCardKind.Items.Add("点击此处刷新")
        End If
    End Sub

    ''' <summary>
    ''' Draws up to DefCard.intCardCount cards on the page in e, stacking them BasicInterval apart.
    ''' Each card takes the first ID in listCardTempID, calls getMItemInfo for it, draws from
    ''' MDetailC and removes the ID. HasMorePages stays True while IDs remain, so the printing
    ''' engine asks for another page, which starts with the next ID. Without a card format, a fixed
    ''' layout in bFont is drawn from LeftSite and TopSite; with one, each field is drawn only when
    ''' its PKC flag is 1, at PKC's coordinates.
    ''' </summary>
    Sub PrintDefCardF(ByRef e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal listFID As ArrayList = Nothing, Optional ByVal blnHaveCardFormat As Boolean = False, _
                        Optional ByVal strPrintRange As String = "one", Optional ByVal intCardSite As Integer = 0, Optional ByVal strToothKind As String = "", Optional ByVal strCardName As String = "")


        Dim i As Integer
        Dim aFont As Font
        Dim bFont As Font
        Dim cFont As Font
        Dim dFont As Font
        Dim eFont As Font
        Dim BasicInterval, TopSite, LeftSite, LineSite As Integer
        Dim g As Graphics

        Dim myPen, myPen0 As Pen
        Dim strBasicFontName, strBasicFontName1, strCustomNum, str70, str71 As String
        Dim aFontStyle As FontStyle

        Dim strCpName As String
        Dim strCPos, strCPos_1, str, strProductKind, strProNo, strProPos As String

        Dim intSpace As Integer

        Dim RecordIndexCount As Integer
        Dim x As Integer
        Dim arrProductKind As ArrayList, arrMyProductKind As ArrayList
        Dim myProductKind As String, arrProNormal As String()
        Dim intCountID, intOneCardProductID As Integer
        Dim dt1 As DataTable
        Dim dblMS As Double
        Dim sqlcommand As String
        Dim ex As Exception

        Try
            g = e.Graphics

            strBasicFontName = "宋体"
            strBasicFontName1 = "文鼎CS大黑"
            ' bFont, 8-point bold, drives the fixed layout: most of its offsets are multiples of
            ' bFont.Height plus small constants, so changing this font moves every default field.
            myPen = New Pen(Color.Black, 0.1)
            myPen0 = New Pen(Color.Black, 1)
            aFont = New Font(strBasicFontName, 20, FontStyle.Bold)
            bFont = New Font(strBasicFontName, 8, FontStyle.Bold)
            cFont = New Font(strBasicFontName, 7)
            dFont = New Font(strBasicFontName1, 8, FontStyle.Bold)
            eFont = New Font(strBasicFontName, 8, FontStyle.Bold)

            ' DefCard spacing and origin are multiplied by 3.94 before use, and the assignment to
            ' Integer rounds the result; an intCardInterv of 30 gives 118.2, which becomes 118.
            ' Custom-format fields add TopSite to their Y but take their X from PKC as it stands,
            ' without LeftSite.
            BasicInterval = DefCard.intCardInterv * 3.94
            TopSite = DefCard.intCardTop * 3.94
            LeftSite = DefCard.intCardLeft * 3.94

            strCpName = ""
            str70 = ""
            str71 = ""
            strCPos = ""
            strCPos_1 = ""
            str = ""
            strProPos = ""
            intSpace = 130
            LineSite = -66
            aFontStyle = FontStyle.Regular
            ' A page that starts with an empty shared list falls back to listFID, the list the
            ' caller supplied.
            If listCardTempID.Count = 0 Then listCardTempID = listFID


            arrProductKind = New ArrayList
            dt1 = New DataTable
            strBasicFontName = ""
            intCountID = 0

            strCustomNum = "YYYY-MM-DD"
            ' The allowed format names are the distinct Kind values in PrintSetting. With none
            ' defined, the page ends with nothing drawn and HasMorePages keeps its default of
            ' False.
            dt1 = GetData("select Distinct Kind from PrintSetting order by Kind")
            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    arrProductKind.Add(dt1.Rows(i).Item("Kind"))
                Next
            Else
                MsgBox("请先定义卡片格式！", MsgBoxStyle.Information, "系统提示")
                Return
            End If

            ' Each pass fills card slot i. Running out of IDs part-way ends the job on this page
            ' and points the shared list back at listFID.
            For i = 0 To DefCard.intCardCount - 1
                If listCardTempID.Count <= 0 Then
                    e.HasMorePages = False
                    listCardTempID = listFID
                    Return
                End If

                ' strBasicFontName holds the card format name from here on, and that name is what
                ' gets checked against PrintSetting below. With no name from getCardFormat, or
                ' with a nonzero intCardSite, the name is chosen by the rules that follow;
                ' otherwise a non-empty strCardName replaces it.
                strBasicFontName = getCardFormat(1, "")
                If strBasicFontName = "" Or intCardSite <> 0 Then
                    If intCardSite = 0 Then
                        ' With intCardSite 0, the format is the SystemSet CardPrintKind entry
                        ' whose Value2 is one of this record's product kinds. ReadCardDef is
                        ' called only when that name differs from g_strDefCardName, so consecutive
                        ' cards with the same format skip the call. A blank result leaves
                        ' blnHaveCardFormat as passed in.
                        If g_strDefCardName <> GetFirstRecord("select Value1 from SystemSet where Kind='CardPrintKind' and Value2 in (select ToothKind from MDetail where MID=" & listCardTempID(0) & ")") Then
                            g_strDefCardName = GetFirstRecord("select Value1 from SystemSet where Kind='CardPrintKind' and Value2 in (select ToothKind from MDetail where MID=" & listCardTempID(0) & ")")
                            ReadCardDef("", g_strDefCardName)
                            If g_strDefCardName <> "" Then blnHaveCardFormat = True

                        End If
                    Else

                        ' A nonzero intCardSite fixes the format by position: 1 selects 格式0 and
                        ' any other nonzero value selects 格式1. Either way, the card is then drawn
                        ' with the custom format.
                        If intCardSite = 1 Then
                            g_strDefCardName = "格式0"
                        Else
                            g_strDefCardName = "格式1"
                        End If
                        ReadCardDef("", g_strDefCardName)
                        blnHaveCardFormat = True
                    End If
                Else
                    If strCardName <> "" Then
                        strBasicFontName = strCardName
                        ReadCardDef("", strCardName)
                    End If
                End If

                ' A name that is not one of the PrintSetting kinds stops this page and the whole
                ' job, leaving the remaining IDs in the list.
                If arrProductKind.IndexOf(strBasicFontName) < 0 Then
                    MsgBox("指定的卡片格式不存在，请重新指定！", MsgBoxStyle.Information, "系统提示")
                    e.HasMorePages = False
                    Return
                End If
                RecordIndexCount = 0
                ' RecordIndexCount is 1 when rdbChenDu is checked and 0 otherwise; it is passed on
                ' to getMItemInfo together with the position and tooth-kind arguments.
                If rdbChenDu.Checked = True Then RecordIndexCount = 1
                getMItemInfo(listCardTempID(0), intCardSite, strToothKind, RecordIndexCount)
                ' With no record data, or no product kinds in it, control jumps to step2. The ID
                ' is removed without drawing anything, so slot i stays blank and the next ID lands
                ' in the following slot.
                If IsNothing(MDetailC) Then GoTo step2
                If MDetailC.listTKindP.Count = 0 Then GoTo step2

                ' A nonzero intCardSite also draws MDetailC.img at its own size at the card's
                ' origin. When there is no image, only the image is skipped.
                If intCardSite <> 0 Then
                    If MDetailC.img Is Nothing Then GoTo step1
                    g.DrawImage(MDetailC.img, New Rectangle(LeftSite, TopSite + i * BasicInterval, MDetailC.img.Width, MDetailC.img.Height))
                End If
step1:

                ' Once filled from getCardFormat(0, ""), strCardName keeps that value for the
                ' remaining cards of this call, because the parameter variable itself is
                ' overwritten.
                If strCardName = "" Then strCardName = getCardFormat(0, "")

                ' The PrintCardPlus row for this format supplies Value1 as intCountID, which
                ' controls the cross lines in the fixed layout, and Value4 as the date pattern
                ' strCustomNum. When no row is found, the values from the previous card, or 0 and
                ' YYYY-MM-DD, carry over.
                dt1 = GetData("select Isnull(Value1,0) Value1,Isnull(Value4,'') Value4 from SystemSet where Kind='PrintCardPlus'and Value2='" & strCardName.Replace("'", "''") & "'")
                If dt1.Rows.Count > 0 Then
                    intCountID = dt1.Rows(0).Item("Value1")
                    strCustomNum = dt1.Rows(0).Item("Value4")
                End If

                ' Every field below follows one pattern. Without a format it is drawn at a fixed
                ' offset, or not at all. With a format it is drawn only when PKC.Is…Print is 1.
                ' The text is the custom label str…Content, or the built-in label, followed by the
                ' value when Is…Exist is 1, and the bare value otherwise. It is placed at X =
                ' PKC.int…X and Y = TopSite + PKC.int…Y + i * BasicInterval.
                strCpName = "编号:" & MDetailC.strFactureNo

                If Not blnHaveCardFormat Then
                    g.DrawString(strCpName, bFont, Brushes.Black, LeftSite, TopSite + i * BasicInterval - (5 + bFont.Height) * 1)
                Else
                    If PKC.IsFNOPrint = 1 Then
                        If PKC.IsFNOExist = 1 Then
                            If PKC.strFNOContent <> "" Then
                                strCpName = PKC.strFNOContent & MDetailC.strFactureNo
                            Else
                                strCpName = "编号:" & MDetailC.strFactureNo
                            End If
                        Else
                            strCpName = MDetailC.strFactureNo
                        End If
                        ' In VB, CInt(True) is -1, so Math.Abs gives 1, which is FontStyle.Bold;
                        ' False gives 0, which is FontStyle.Regular. Every PKC font below uses
                        ' this conversion.
                        g.DrawString(strCpName, New Font(PKC.strFNOFont, CType(PKC.decFNOSize, Single), CType(Math.Abs(CInt(PKC.blnFNOBold)), FontStyle)), Brushes.Black, PKC.intFNOX, TopSite + PKC.intFNOY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If MDetailC.strHospitalName <> "" Then strCpName = "医院:" & MDetailC.strHospitalName
                If Not blnHaveCardFormat Then
                    g.DrawString(strCpName, bFont, Brushes.Black, LeftSite, TopSite + i * BasicInterval)
                Else
                    If PKC.IsHNamePrint = 1 Then
                        If PKC.IsHNameExist = 1 Then
                            If PKC.strHNameContent <> "" Then
                                strCpName = PKC.strHNameContent & MDetailC.strHospitalName
                            Else
                                strCpName = "医院:" & MDetailC.strHospitalName
                            End If
                        Else
                            strCpName = MDetailC.strHospitalName
                        End If
                        g.DrawString(strCpName, New Font(PKC.strHNameFont, CType(PKC.decHNameSize, Single), CType(Math.Abs(CInt(PKC.blnHNameBold)), FontStyle)), Brushes.Black, PKC.intHNameX, TopSite + PKC.intHNameY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If MDetailC.strDocName <> "" Then strCpName = "医生:" & MDetailC.strDocName
                ' The fixed layout has no doctor field; only a custom format prints it.
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsDNamePrint = 1 Then
                        If PKC.IsDNameExist = 1 Then
                            If PKC.strDNameContent <> "" Then
                                strCpName = PKC.strDNameContent & MDetailC.strDocName
                            Else
                                strCpName = "医生:" & MDetailC.strDocName
                            End If
                        Else
                            strCpName = MDetailC.strDocName
                        End If
                        g.DrawString(strCpName, New Font(PKC.strDNameFont, CType(PKC.decDNameSize, Single), CType(Math.Abs(CInt(PKC.blnDNameBold)), FontStyle)), Brushes.Black, PKC.intDNameX, TopSite + PKC.intDNameY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If MDetailC.strPName <> "" Then strCpName = "患者:" & MDetailC.strPName
                If Not blnHaveCardFormat Then
                    g.DrawString(strCpName, bFont, Brushes.Black, LeftSite, TopSite + i * BasicInterval + (5 + bFont.Height) * 1)
                Else
                    If PKC.IsPNamePrint = 1 Then
                        If PKC.IsPNameExist = 1 Then
                            If PKC.strPNameContent <> "" Then
                                strCpName = PKC.strPNameContent & MDetailC.strPName
                            Else
                                strCpName = "患者:" & MDetailC.strPName
                            End If
                        Else
                            strCpName = MDetailC.strPName
                        End If
                        g.DrawString(strCpName, New Font(PKC.strPNameFont, CType(PKC.decPNameSize, Single), CType(Math.Abs(CInt(PKC.blnPNameBold)), FontStyle)), Brushes.Black, PKC.intPNameX, TopSite + PKC.intPNameY + i * BasicInterval)
                    End If
                End If
                strCpName = ""
                If MDetailC.strColor <> "" Then strCpName = "颜色:" & MDetailC.strColor
                If Not blnHaveCardFormat Then
                    g.DrawString(strCpName, bFont, Brushes.Black, LeftSite + 100, TopSite + i * BasicInterval + (5 + bFont.Height) * 1)
                Else
                    If PKC.IsColorPrint = 1 Then
                        If PKC.IsColorExist = 1 Then
                            If PKC.strColorContent <> "" Then
                                strCpName = PKC.strColorContent & MDetailC.strColor
                            Else
                                strCpName = "颜色:" & MDetailC.strColor
                            End If
                        Else
                            strCpName = MDetailC.strColor
                        End If
                        g.DrawString(strCpName, New Font(PKC.strColorFont, CType(PKC.decColorSize, Single), CType(Math.Abs(CInt(PKC.blnColorBold)), FontStyle)), Brushes.Black, PKC.intColorX, TopSite + PKC.intColorY + i * BasicInterval)
                    End If
                End If

                ' Both dates go through strCardTime with the strCustomNum pattern read from
                ' PrintCardPlus. The first uses MDetailC.datGDate and the second
                ' MDetailC.datFDate.
                strCpName = "收模日期:" & strCardTime(MDetailC.datGDate, strCustomNum)
                If Not blnHaveCardFormat Then
                    g.DrawString(strCpName, bFont, Brushes.Black, LeftSite + bFont.Height * 3 + 100, TopSite + i * BasicInterval + (5 + bFont.Height) * 1)
                Else
                    If PKC.IsGetDatePrint = 1 Then
                        If PKC.IsGetDateExist = 1 Then
                            If PKC.strGetDateContent <> "" Then
                                strCpName = PKC.strGetDateContent & strCardTime(MDetailC.datGDate, strCustomNum)
                            Else
                                strCpName = "收模日期:" & strCardTime(MDetailC.datGDate, strCustomNum)
                            End If
                        Else
                            strCpName = strCardTime(MDetailC.datGDate, strCustomNum)
                        End If
                        g.DrawString(strCpName, New Font(PKC.strGetDateFont, CType(PKC.decGetDateSize, Single), CType(Math.Abs(CInt(PKC.blnGetDateBold)), FontStyle)), Brushes.Black, PKC.intGetDateX, TopSite + PKC.intGetDateY + i * BasicInterval)
                    End If
                End If

                strCpName = "出厂日期:" & strCardTime(MDetailC.datFDate, strCustomNum)
                If Not blnHaveCardFormat Then
                    g.DrawString(strCpName, bFont, Brushes.Black, LeftSite + bFont.Height * 3 + 100, TopSite + i * BasicInterval + (5 + bFont.Height) * 1)
                Else
                    If PKC.IsSendDatePrint = 1 Then
                        If PKC.IsSendDateExist = 1 Then
                            If PKC.strSendDateContent <> "" Then
                                strCpName = PKC.strSendDateContent & strCardTime(MDetailC.datFDate, strCustomNum)
                            Else
                                strCpName = "出厂日期:" & strCardTime(MDetailC.datFDate, strCustomNum)
                            End If
                        Else
                            strCpName = strCardTime(MDetailC.datFDate, strCustomNum)
                        End If
                        g.DrawString(strCpName, New Font(PKC.strSendDateFont, CType(PKC.decSendDateSize, Single), CType(Math.Abs(CInt(PKC.blnSendDateBold)), FontStyle)), Brushes.Black, PKC.intSendDateX, TopSite + PKC.intSendDateY + i * BasicInterval)
                    End If
                End If

                ' intSpace and LineSite are reset for each card because the custom-format branch
                ' below overwrites them with absolute positions.
                intSpace = 130
                LineSite = -66
                If Not blnHaveCardFormat Then
                    g.DrawString("牙位:", bFont, Brushes.Black, LeftSite + bFont.Height * 3 + 100, TopSite + i * BasicInterval)
                    If intCountID <> 0 Then
                        g.DrawLine(myPen0, LeftSite + bFont.Height * 3 + 5 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 3 + 15 + LineSite, LeftSite + bFont.Height * 3 + 105 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 3 + 15 + LineSite)
                        g.DrawLine(myPen0, LeftSite + bFont.Height * 3 + 55 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 4 + 5 + 1 + LineSite, LeftSite + bFont.Height * 3 + 55 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 4 - 15 + 1 + LineSite)
                    End If

                    ' ResetPos and ChrToPos are called on MDetailC.strAllTPos, and the strings
                    ' they leave are drawn around the cross. By their coordinates, str70 sits
                    ' upper left, str71 & str upper right, strCPos & strProPos lower right, and
                    ' strCPos_1 lower left. Each X is pulled back by 3 units per character, so
                    ' longer text starts further left.
                    ResetPos(listCardTempID(0), "", MDetailC.strAllTPos)
                    ChrToPos(MDetailC.strAllTPos, str70, str71, strCPos, strCPos_1, str, strProPos, "", "", "", "", 0)
                    intSpace += 2
                    If str70 <> "" Then
                        g.DrawString(str70, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, LeftSite + bFont.Height * 3 + 30 - str70.Length * 3 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 3 + 3 + LineSite)
                    End If
                    If str71 & str <> "" Then
                        g.DrawString(str71 & str, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, LeftSite + bFont.Height * 3 + 80 - str71.Length * 3 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 3 + 3 + LineSite)
                    End If
                    If strCPos & strProPos <> "" Then
                        g.DrawString(strCPos & strProPos, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, LeftSite + bFont.Height * 3 + 80 - strCPos.Length * 3 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 3 + 5 + cFont.Height + LineSite)
                    End If
                    If strCPos_1 <> "" Then
                        g.DrawString(strCPos_1, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, LeftSite + bFont.Height * 3 + 30 - strCPos_1.Length * 3 + intSpace, TopSite + i * BasicInterval + (5 + bFont.Height) * 3 + 5 + cFont.Height + LineSite)
                    End If
                Else
                    If PKC.IsProPosPrint = 1 Then
                        If PKC.IsProPosExist = 1 Then
                            If PKC.strProPosContent <> "" Then
                                g.DrawString(PKC.strProPosContent, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, PKC.intProPosX, TopSite + PKC.intProPosY + i * BasicInterval)
                            Else
                                g.DrawString("牙位:", New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, PKC.intProPosX, TopSite + PKC.intProPosY + i * BasicInterval)
                            End If
                        End If
                        ' In a custom format the cross follows the tooth-position label. Its X is
                        ' the label's X plus 35 plus twice the height difference between the label
                        ' font and bFont; with heights 16 and 12, that is X + 43. LineSite becomes
                        ' an absolute Y for the label row.
                        intSpace = PKC.intProPosX + 35 + (New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)).Height - bFont.Height) * 2
                        LineSite = TopSite + PKC.intProPosY - 5
                        If strCardName = "" Then strCardName = getCardFormat(0, "")
                        ' The cross is skipped only when PrintCardPlus Value1 reads exactly "0".
                        If GetFirstRecord("select Value1 from SystemSet where Kind='PrintCardPlus'and Value2='" & strCardName.Replace("'", "''") & "'", 1) = "0" Then
                        Else
                            g.DrawLine(myPen0, 10 + intSpace, i * BasicInterval + LineSite + 10, 110 + intSpace, i * BasicInterval + LineSite + 10)
                            g.DrawLine(myPen0, 60 + intSpace, i * BasicInterval + 20 + LineSite, 60 + intSpace, i * BasicInterval + LineSite)
                        End If

                        ResetPos(listCardTempID(0), "", MDetailC.strAllTPos)
                        ChrToPos(MDetailC.strAllTPos, str70, str71, strCPos, strCPos_1, str, strProPos, "", "", "", "", 0)
                        intSpace -= 4
                        If str70 <> "" Then g.DrawString(str70, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, bFont.Height * 3 - str70.Length * 3 + intSpace, i * BasicInterval + LineSite)
                        If str71 & str <> "" Then g.DrawString(str71 & str, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, bFont.Height * 3 + 50 - str71.Length * 3 + intSpace, i * BasicInterval + LineSite)
                        If strCPos & strProPos <> "" Then g.DrawString(strCPos & strProPos, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, bFont.Height * 3 + 50 - strCPos.Length * 3 + intSpace, i * BasicInterval + 2 + cFont.Height + LineSite)
                        If strCPos_1 <> "" Then g.DrawString(strCPos_1, New Font(PKC.strProPosFont, CType(PKC.decProPosSize, Single), CType(Math.Abs(CInt(PKC.blnProPosBold)), FontStyle)), Brushes.Black, bFont.Height * 3 - strCPos_1.Length * 3 + intSpace, i * BasicInterval + 2 + cFont.Height + LineSite)
                    End If
                End If

                ' Product names are gathered in first-seen order with duplicates removed, both as
                ' a list and as a comma-joined string, while strProNo counts units across all
                ' products.
                strProductKind = ""
                arrMyProductKind = New ArrayList
                intOneCardProductID = 0

                strProNo = 0

                For x = 0 To MDetailC.listTKindP.Count - 1
                    myProductKind = MDetailC.listTKindP(x)

                    ' With intPrintOtherName set to 1, each product is replaced by its OtherName.
                    ' A product with no OtherName becomes "" and is left out of the names, though
                    ' its positions still count toward strProNo.
                    If DefCard.intPrintOtherName = 1 Then myProductKind = GetFirstRecord("select OtherName from Product where Name='" & myProductKind.Replace("'", "''") & "' and OtherName<>''")

                    If arrMyProductKind.IndexOf(myProductKind) < 0 And myProductKind <> "" Then
                        If strProductKind = "" Then
                            strProductKind = myProductKind
                        Else
                            strProductKind = strProductKind & "," & myProductKind
                        End If
                        arrMyProductKind.Add(myProductKind)
                    End If

                    ' strProNo is a String, but + with a number adds numerically, and each detail
                    ' contributes the number of comma-separated entries in its positions.
                    ' Positions "11,12" and "21" give 2 + 1 = 3, printed as 3.
                    strProNo = strProNo + MDetailC.listTPos(x).ToString.Split(",").Length
                Next x

                If Not blnHaveCardFormat Then
                    g.DrawString("产品名称:" & strProductKind, bFont, Brushes.Black, New RectangleF(LeftSite, TopSite + i * BasicInterval + (5 + bFont.Height) * 2, 320, bFont.Height * 2 + 5))
                Else
                    If PKC.IsProKindPrint = 1 Then
                        If PKC.IsProKindExist = 1 Then
                            If PKC.strProKindContent <> "" Then
                                g.DrawString(PKC.strProKindContent, New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX, TopSite + PKC.intProKindY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                            Else
                                g.DrawString("产品名称:", New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX, TopSite + PKC.intProKindY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                            End If

                            ' When the label is printed, the value is shifted right by 4.6 times
                            ' the label font's height, rounded to an Integer; a height of 14 gives
                            ' 64.4, which becomes 64. Without a label the shift stays 0 and the
                            ' value starts at the field's X.
                            intOneCardProductID = CType(New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)).Height * 4.6, Integer)
                        End If


                        ' intProCardPrint picks the layout. 0 draws the joined names in a box 320
                        ' wide; 1 draws one name per line, each a font height lower; 2 sizes the
                        ' box width as intProCardOneLine font heights, five lines tall; 3 draws
                        ' only the first name.
                        If DefCard.intProCardPrint = 0 Then
                            g.DrawString(strProductKind, New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX + intOneCardProductID, TopSite + PKC.intProKindY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                        ElseIf DefCard.intProCardPrint = 1 Then
                            For x = 0 To arrMyProductKind.Count - 1
                                g.DrawString(arrMyProductKind(x), New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)), Brushes.Black, PKC.intProKindX + intOneCardProductID, TopSite + PKC.intProKindY + i * BasicInterval + x * New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)).Height)
                            Next x
                        ElseIf DefCard.intProCardPrint = 2 Then
                            g.DrawString(strProductKind, New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX + intOneCardProductID, TopSite + PKC.intProKindY + i * BasicInterval, DefCard.intProCardOneLine * New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)).Height, bFont.Height * 5 + 5))
                        ElseIf DefCard.intProCardPrint = 3 Then
                            g.DrawString(arrMyProductKind(0), New Font(PKC.strProKindFont, CType(PKC.decProKindSize, Single), CType(Math.Abs(CInt(PKC.blnProKindBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX + intOneCardProductID, TopSite + PKC.intProKindY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                        End If
                    End If
                End If

                If Not blnHaveCardFormat Then
                    g.DrawString("义齿数量:" & strProNo, bFont, Brushes.Black, New RectangleF(LeftSite, TopSite + i * BasicInterval + (5 + bFont.Height) * 2, 320, bFont.Height * 2 + 5))
                Else
                    If PKC.IsCountIDPrint = 1 Then
                        If PKC.IsCountIDExist = 1 Then
                            If PKC.strCountIDContent <> "" Then
                                g.DrawString(PKC.strCountIDContent, New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX, TopSite + PKC.intCountIDY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                            Else
                                g.DrawString("义齿数量:", New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX, TopSite + PKC.intCountIDY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                            End If
                            ' The label shift is recomputed only when this label prints. Otherwise
                            ' the count keeps whatever shift the product-name section left in
                            ' intOneCardProductID.
                            intOneCardProductID = CType(New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)).Height * 4.6, Integer)
                        End If

                        If DefCard.intProCardPrint = 0 Then
                            g.DrawString(strProNo, New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX + intOneCardProductID, TopSite + PKC.intCountIDY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                        ElseIf DefCard.intProCardPrint = 1 Then
                            For x = 0 To arrMyProductKind.Count - 1
                                ' In layout 1 each line shows the unit count of listTPos at the
                                ' same index as the product name on that line.
                                g.DrawString(CStr(MDetailC.listTPos(x).ToString.Split(",").Length), New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)), Brushes.Black, PKC.intCountIDX + intOneCardProductID, TopSite + PKC.intCountIDY + i * BasicInterval + x * New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)).Height)
                            Next x
                        ElseIf DefCard.intProCardPrint = 2 Then
                            g.DrawString(strProNo, New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX + intOneCardProductID, TopSite + PKC.intCountIDY + i * BasicInterval, DefCard.intProCardOneLine * New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)).Height, bFont.Height * 5 + 5))
                        ElseIf DefCard.intProCardPrint = 3 Then
                            g.DrawString(CStr(MDetailC.listTPos(0).ToString.Split(",").Length), New Font(PKC.strCountIDFont, CType(PKC.decCountIDSize, Single), CType(Math.Abs(CInt(PKC.blnCountIDBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX + intOneCardProductID, TopSite + PKC.intCountIDY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                        End If

                    End If
                End If
                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsAreaPrint = 1 Then
                        If PKC.IsAreaExist = 1 Then
                            If PKC.strAreaContent <> "" Then
                                strCpName = PKC.strAreaContent & MDetailC.strAreaName
                            Else
                                strCpName = "地区:" & MDetailC.strAreaName
                            End If
                        Else
                            strCpName = MDetailC.strAreaName
                        End If
                        g.DrawString(strCpName, New Font(PKC.strAreaFont, CType(PKC.decAreaSize, Single), CType(Math.Abs(CInt(PKC.blnAreaBold)), FontStyle)), Brushes.Black, PKC.intAreaX, TopSite + PKC.intAreaY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsSalesManPrint = 1 Then
                        If PKC.IsSalesManExist = 1 Then
                            If PKC.strSalesManContent <> "" Then
                                strCpName = PKC.strSalesManContent & MDetailC.strSaleMan
                            Else
                                strCpName = "业务员:" & MDetailC.strSaleMan
                            End If
                        Else
                            strCpName = MDetailC.strSaleMan
                        End If
                        g.DrawString(strCpName, New Font(PKC.strSalesManFont, CType(PKC.decSalesManSize, Single), CType(Math.Abs(CInt(PKC.blnSalesManBold)), FontStyle)), Brushes.Black, PKC.intSalesManX, TopSite + PKC.intSalesManY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsMaterialPrint = 1 Then
                        If PKC.IsMaterialExist = 1 Then
                            If PKC.strMaterialContent <> "" Then
                                strCpName = PKC.strMaterialContent & MDetailC.strMaterial
                            Else
                                strCpName = "主体材料:" & MDetailC.strMaterial
                            End If
                        Else
                            strCpName = MDetailC.strMaterial
                        End If
                        g.DrawString(strCpName, New Font(PKC.strMaterialFont, CType(PKC.decMaterialSize, Single), CType(Math.Abs(CInt(PKC.blnMaterialBold)), FontStyle)), Brushes.Black, PKC.intMaterialX, TopSite + PKC.intMaterialY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCardRemarkPrint = 1 Then
                        If PKC.IsCardRemarkExist = 1 Then
                            If PKC.strCardRemarkContent <> "" Then
                                strCpName = PKC.strCardRemarkContent & MDetailC.strRemark
                            Else
                                strCpName = "备注:" & MDetailC.strRemark
                            End If
                        Else
                            strCpName = MDetailC.strRemark
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCardRemarkFont, CType(PKC.decCardRemarkSize, Single), CType(Math.Abs(CInt(PKC.blnCardRemarkBold)), FontStyle)), Brushes.Black, PKC.intCardRemarkX, TopSite + PKC.intCardRemarkY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsSerialPrint = 1 Then
                        If PKC.IsSerialExist = 1 Then
                            If PKC.strSerialContent <> "" Then
                                strCpName = PKC.strSerialContent & listCardTempID(0)
                            Else
                                strCpName = "NO:" & listCardTempID(0)
                            End If
                        Else
                            strCpName = listCardTempID(0)
                        End If
                        g.DrawString(strCpName, New Font(PKC.strSerialFont, CType(PKC.decSerialSize, Single), CType(Math.Abs(CInt(PKC.blnSerialBold)), FontStyle)), Brushes.Black, PKC.intSerialX, TopSite + PKC.intSerialY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsUserDefPrint = 1 Then
                        g.DrawString(PKC.strUserDefContent, New Font(PKC.strUserDefFont, CType(PKC.decUserDefSize, Single), CType(Math.Abs(CInt(PKC.blnUserDefBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intUserDefX, TopSite + PKC.intUserDefY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCardBarPrint = 1 Then
                        e.Graphics.DrawImage(Code128Contents.MakeBarcodeImage(MDetailC.strFactureNo, 1, True, 20), PKC.intCardBarX, TopSite + PKC.intCardBarY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsBoxNumPrint = 1 Then
                        If PKC.IsBoxNumExist = 1 Then
                            If PKC.strBoxNumContent <> "" Then
                                strCpName = PKC.strBoxNumContent & MDetailC.strBoxNum
                            Else
                                strCpName = "盒号:" & MDetailC.strBoxNum
                            End If
                        Else
                            strCpName = MDetailC.strBoxNum
                        End If
                        g.DrawString(strCpName, New Font(PKC.strBoxNumFont, CType(PKC.decBoxNumSize, Single), CType(Math.Abs(CInt(PKC.blnBoxNumBold)), FontStyle)), Brushes.Black, PKC.intBoxNumX, TopSite + PKC.intBoxNumY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCompanyNamePrint = 1 Then
                        If PKC.IsCompanyNameExist = 1 Then
                            ' Both branches give the same result: only g_strCaption is printed,
                            ' without a prefix, whatever the Exist flag says.
                            strCpName = g_strCaption
                        Else
                            strCpName = g_strCaption
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCompanyNameFont, CType(PKC.decCompanyNameSize, Single), CType(Math.Abs(CInt(PKC.blnCompanyNameBold)), FontStyle)), Brushes.Black, PKC.intCompanyNameX, TopSite + PKC.intCompanyNameY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCompanyAddressPrint = 1 Then
                        If PKC.IsCompanyAddressExist = 1 Then
                            If PKC.strCompanyAddressContent <> "" Then
                                strCpName = PKC.strCompanyAddressContent & g_strAddress
                            Else
                                strCpName = "生产地址:" & g_strAddress
                            End If
                        Else
                            strCpName = g_strAddress
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCompanyAddressFont, CType(PKC.decCompanyAddressSize, Single), CType(Math.Abs(CInt(PKC.blnCompanyAddressBold)), FontStyle)), Brushes.Black, PKC.intCompanyAddressX, TopSite + PKC.intCompanyAddressY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCompanyphonePrint = 1 Then
                        If PKC.IsCompanyphoneExist = 1 Then
                            If PKC.strCompanyphoneContent <> "" Then
                                strCpName = PKC.strCompanyphoneContent & g_strCompanyPhone
                            Else
                                strCpName = "电话:" & g_strCompanyPhone
                            End If
                        Else
                            strCpName = g_strCompanyPhone
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCompanyphoneFont, CType(PKC.decCompanyphoneSize, Single), CType(Math.Abs(CInt(PKC.blnCompanyphoneBold)), FontStyle)), Brushes.Black, PKC.intCompanyphoneX, TopSite + PKC.intCompanyphoneY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCompanyFaxPrint = 1 Then
                        If PKC.IsCompanyFaxExist = 1 Then
                            If PKC.strCompanyFaxContent <> "" Then
                                strCpName = PKC.strCompanyFaxContent & g_strCompanyFax
                            Else
                                strCpName = "传真:" & g_strCompanyFax
                            End If
                        Else
                            strCpName = g_strCompanyFax
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCompanyFaxFont, CType(PKC.decCompanyFaxSize, Single), CType(Math.Abs(CInt(PKC.blnCompanyFaxBold)), FontStyle)), Brushes.Black, PKC.intCompanyFaxX, TopSite + PKC.intCompanyFaxY + i * BasicInterval)
                    End If
                End If

                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsProNormalPrint = 1 Then

                        ' strProductKind is reused here to hold MDetailC.strMDRemark, which is
                        ' split at commas. Layout 0 prints the whole text and layout 1 prints one
                        ' piece per line; layouts 2 and 3 print only the label.
                        strProductKind = MDetailC.strMDRemark
                        arrProNormal = strProductKind.Split(",")
                        If PKC.IsProNormalExist = 1 Then
                            If PKC.strProNormalContent <> "" Then
                                g.DrawString(PKC.strProNormalContent, New Font(PKC.strProNormalFont, CType(PKC.decProNormalSize, Single), CType(Math.Abs(CInt(PKC.blnProNormalBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProNormalX, TopSite + PKC.intProNormalY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                            Else
                                g.DrawString("产品标准:", New Font(PKC.strProNormalFont, CType(PKC.decProNormalSize, Single), CType(Math.Abs(CInt(PKC.blnProNormalBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProNormalX, TopSite + PKC.intProNormalY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                            End If


                            intOneCardProductID = CType(New Font(PKC.strProNormalFont, CType(PKC.decProNormalSize, Single), CType(Math.Abs(CInt(PKC.blnProNormalBold)), FontStyle)).Height * 4.6, Integer)
                        End If


                        If DefCard.intProCardPrint = 0 Then
                            g.DrawString(strProductKind, New Font(PKC.strProNormalFont, CType(PKC.decProNormalSize, Single), CType(Math.Abs(CInt(PKC.blnProNormalBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intProNormalX + intOneCardProductID, TopSite + PKC.intProNormalY + i * BasicInterval, 320, bFont.Height * 2 + 5))
                        ElseIf DefCard.intProCardPrint = 1 Then
                            For x = 0 To arrProNormal.Length - 1
                                g.DrawString(arrProNormal(x), New Font(PKC.strProNormalFont, CType(PKC.decProNormalSize, Single), CType(Math.Abs(CInt(PKC.blnProNormalBold)), FontStyle)), Brushes.Black, PKC.intProNormalX + intOneCardProductID, TopSite + PKC.intProNormalY + i * BasicInterval + x * New Font(PKC.strProNormalFont, CType(PKC.decProNormalSize, Single), CType(Math.Abs(CInt(PKC.blnProNormalBold)), FontStyle)).Height)
                            Next x
                        End If
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsMaterialInfoPrint = 1 Then
                        ' Each material row is drawn in three 100-wide columns at X, X+100 and
                        ' X+200, row x at base + (x+1)*(size+5), plus size*0.6 when the header and
                        ' underline are drawn. With size 8, row 0 sits 13 + 4.8 = 17.8 units below
                        ' the base under the header, or 13 without it.
                        dblMS = 0
                        dt1 = New DataTable
                        sqlcommand = "select Material,Provider,CNum1 from CertificateMaterial where MID=" & listCardTempID(0)
                        dt1 = GetData(sqlcommand)
                        If dt1.Rows.Count > 0 Then
                            If PKC.IsMaterialInfoExist = 1 Then
                                g.DrawString("材料名称", New Font(PKC.strMaterialInfoFont, CType(PKC.decMaterialInfoSize, Single), CType(Math.Abs(CInt(PKC.blnMaterialInfoBold)), FontStyle)), Brushes.Black, PKC.intMaterialInfoX, TopSite + PKC.intMaterialInfoY + i * BasicInterval)
                                g.DrawString("生产厂家", New Font(PKC.strMaterialInfoFont, CType(PKC.decMaterialInfoSize, Single), CType(Math.Abs(CInt(PKC.blnMaterialInfoBold)), FontStyle)), Brushes.Black, PKC.intMaterialInfoX + 100, TopSite + PKC.intMaterialInfoY + i * BasicInterval)
                                g.DrawString("批号", New Font(PKC.strMaterialInfoFont, CType(PKC.decMaterialInfoSize, Single), CType(Math.Abs(CInt(PKC.blnMaterialInfoBold)), FontStyle)), Brushes.Black, PKC.intMaterialInfoX + 200, TopSite + PKC.intMaterialInfoY + i * BasicInterval)

                                g.DrawLine(myPen0, PKC.intMaterialInfoX, TopSite + PKC.intMaterialInfoY + i * BasicInterval + PKC.decMaterialInfoSize + 3, PKC.intMaterialInfoX + 300, TopSite + PKC.intMaterialInfoY + i * BasicInterval + PKC.decMaterialInfoSize + 3)

                                dblMS = 0.6
                            End If
                            For x = 0 To dt1.Rows.Count - 1
                                If Not IsDBNull(dt1.Rows(x).Item(0)) Then
                                    strCpName = dt1.Rows(x).Item(0)
                                Else
                                    strCpName = ""
                                End If
                                g.DrawString(strCpName, New Font(PKC.strMaterialInfoFont, CType(PKC.decMaterialInfoSize, Single), CType(Math.Abs(CInt(PKC.blnMaterialInfoBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intMaterialInfoX, CDbl(TopSite + PKC.intMaterialInfoY + i * BasicInterval + (x + 1) * (PKC.decMaterialInfoSize + 5)) + CDbl(PKC.decMaterialInfoSize) * dblMS, 100, PKC.decMaterialInfoSize + 5))

                                If Not IsDBNull(dt1.Rows(x).Item(1)) Then
                                    strCpName = dt1.Rows(x).Item(1)
                                Else
                                    strCpName = ""
                                End If
                                g.DrawString(strCpName, New Font(PKC.strMaterialInfoFont, CType(PKC.decMaterialInfoSize, Single), CType(Math.Abs(CInt(PKC.blnMaterialInfoBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intMaterialInfoX + 100, CDbl(TopSite + PKC.intMaterialInfoY + i * BasicInterval + (x + 1) * (PKC.decMaterialInfoSize + 5)) + CDbl(PKC.decMaterialInfoSize) * dblMS, 100, PKC.decMaterialInfoSize + 5))

                                If Not IsDBNull(dt1.Rows(x).Item(2)) Then
                                    strCpName = dt1.Rows(x).Item(2)
                                Else
                                    strCpName = ""
                                End If
                                g.DrawString(strCpName, New Font(PKC.strMaterialInfoFont, CType(PKC.decMaterialInfoSize, Single), CType(Math.Abs(CInt(PKC.blnMaterialInfoBold)), FontStyle)), Brushes.Black, New RectangleF(PKC.intMaterialInfoX + 200, CDbl(TopSite + PKC.intMaterialInfoY + i * BasicInterval + (x + 1) * (PKC.decMaterialInfoSize + 5)) + CDbl(PKC.decMaterialInfoSize) * dblMS, 100, PKC.decMaterialInfoSize + 5))

                            Next x
                        End If
                    End If
                End If


                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsHospitalRemarkPrint = 1 Then
                        ' The hospital remark is the first value returned for the hospital named
                        ' on this Mechanic record; an empty result prints an empty string.
                        strCpName = GetFirstRecord("select Distinct Remark from Hospital  where Name in (select HName from Mechanic where ID=" & listCardTempID(0) & ")")
                        g.DrawString(strCpName, New Font(PKC.strHospitalRemarkFont, CType(PKC.decHospitalRemarkSize, Single), CType(Math.Abs(CInt(PKC.blnHospitalRemarkBold)), FontStyle)), Brushes.Black, PKC.intHospitalRemarkX, TopSite + PKC.intHospitalRemarkY + i * BasicInterval)
                    End If
                End If

                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCardSafeDatePrint = 1 Then
                        If PKC.IsCardSafeDateExist = 1 Then
                            If PKC.strCardSafeDateContent <> "" Then
                                ' The shelf-life date is today plus the day count stored in the
                                ' ProSafeDate setting, formatted with strCustomNum; 365 gives the
                                ' date one year of days ahead. Text that CDec cannot convert
                                ' raises an error that ends the page in the Catch. A custom label
                                ' gets a full-width colon appended.
                                strCpName = PKC.strCardSafeDateContent & "：" & strCardTime(Now.AddDays(CDec(GetFirstRecord("select Value1 from SystemSet  where Kind='ProSafeDate'", 1))), strCustomNum)
                            Else
                                strCpName = "保质期至：" & strCardTime(Now.AddDays(CDec(GetFirstRecord("select Value1 from SystemSet  where Kind='ProSafeDate'", 1))), strCustomNum)
                            End If
                        Else
                            strCpName = strCardTime(Now.AddDays(CDec(GetFirstRecord("select Value1 from SystemSet  where Kind='ProSafeDate'", 1))), strCustomNum)
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCardSafeDateFont, CType(PKC.decCardSafeDateSize, Single), CType(Math.Abs(CInt(PKC.blnCardSafeDateBold)), FontStyle)), Brushes.Black, PKC.intCardSafeDateX, TopSite + PKC.intCardSafeDateY + i * BasicInterval)
                    End If
                End If

                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsHospitalTelPrint = 1 Then
                        If PKC.IsHospitalTelExist = 1 Then
                            If PKC.strHospitalTelContent <> "" Then
                                strCpName = PKC.strHospitalTelContent
                            Else
                                strCpName = "医院电话:"
                            End If
                        Else
                            strCpName = ""
                        End If
                        ' The label, or an empty string when Exist is not 1, is followed by the
                        ' Tel of the hospital named on this Mechanic record.
                        strCpName = strCpName & GetFirstRecord("select Distinct Tel from Hospital  where Name in (select HName from Mechanic where ID=" & listCardTempID(0) & ")")
                        g.DrawString(strCpName, New Font(PKC.strHospitalTelFont, CType(PKC.decHospitalTelSize, Single), CType(Math.Abs(CInt(PKC.blnHospitalTelBold)), FontStyle)), Brushes.Black, PKC.intHospitalTelX, TopSite + PKC.intHospitalTelY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCapNo0Print = 1 Then
                        If PKC.IsCapNo0Exist = 1 Then
                            If PKC.strCapNo0Content <> "" Then
                                strCpName = PKC.strCapNo0Content & g_strCapNo0
                            Else
                                strCpName = "工商注册号:" & g_strCapNo0
                            End If
                        Else
                            strCpName = g_strCapNo0
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCapNo0Font, CType(PKC.decCapNo0Size, Single), CType(Math.Abs(CInt(PKC.blnCapNo0Bold)), FontStyle)), Brushes.Black, PKC.intCapNo0X, TopSite + PKC.intCapNo0Y + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCapNo1Print = 1 Then
                        If PKC.IsCapNo1Exist = 1 Then
                            If PKC.strCapNo1Content <> "" Then
                                strCpName = PKC.strCapNo1Content & g_strCapNo1
                            Else
                                strCpName = "生产许可证号:" & g_strCapNo1
                            End If
                        Else
                            strCpName = g_strCapNo1
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCapNo1Font, CType(PKC.decCapNo1Size, Single), CType(Math.Abs(CInt(PKC.blnCapNo1Bold)), FontStyle)), Brushes.Black, PKC.intCapNo1X, TopSite + PKC.intCapNo1Y + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCapNo2Print = 1 Then
                        If PKC.IsCapNo2Exist = 1 Then
                            If PKC.strCapNo2Content <> "" Then
                                strCpName = PKC.strCapNo2Content & g_strCapNo2
                            Else
                                strCpName = "医疗器械许可号:" & g_strCapNo2
                            End If
                        Else
                            strCpName = g_strCapNo2
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCapNo2Font, CType(PKC.decCapNo2Size, Single), CType(Math.Abs(CInt(PKC.blnCapNo2Bold)), FontStyle)), Brushes.Black, PKC.intCapNo2X, TopSite + PKC.intCapNo2Y + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsWebsitePrint = 1 Then
                        If PKC.IsWebsiteExist = 1 Then
                            strCpName = g_strAD
                        Else
                            ' Without the Exist flag, the first three characters of g_strAD are
                            ' dropped. A value shorter than three characters throws, which ends
                            ' the page through the Catch.
                            strCpName = g_strAD.Substring(3, g_strAD.Length - 3)
                        End If
                        g.DrawString(strCpName, New Font(PKC.strWebsiteFont, CType(PKC.decWebsiteSize, Single), CType(Math.Abs(CInt(PKC.blnWebsiteBold)), FontStyle)), Brushes.Black, PKC.intWebsiteX, TopSite + PKC.intWebsiteY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCapADPrint = 1 Then
                        If PKC.IsCapADExist = 1 Then
                            If PKC.strCapADContent <> "" Then
                                strCpName = PKC.strCapADContent & g_strFAD
                            Else
                                strCpName = "宣传口号:" & g_strFAD
                            End If
                        Else
                            strCpName = g_strFAD
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCapADFont, CType(PKC.decCapADSize, Single), CType(Math.Abs(CInt(PKC.blnCapADBold)), FontStyle)), Brushes.Black, PKC.intCapADX, TopSite + PKC.intCapADY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCustomNumPrint = 1 Then
                        If PKC.IsCustomNumExist = 1 Then
                            If PKC.strCustomNumContent <> "" Then
                                strCpName = PKC.strCustomNumContent & MDetailC.strCustomNum
                            Else
                                strCpName = "客户单号:" & MDetailC.strCustomNum
                            End If
                        Else
                            strCpName = MDetailC.strCustomNum
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCustomNumFont, CType(PKC.decCustomNumSize, Single), CType(Math.Abs(CInt(PKC.blnCustomNumBold)), FontStyle)), Brushes.Black, PKC.intCustomNumX, TopSite + PKC.intCustomNumY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsProRegNumPrint = 1 Then
                        ' Looks up the distinct registration numbers of this record's products. A
                        ' label is added only when Exist is 1; otherwise the raw value prints.
                        strProductKind = GetFirstRecord("select Distinct ProRegNum from Product  where Name in (select ToothKind from MDetail where MID=" & listCardTempID(0) & ")", 0, 1)
                        If PKC.IsProRegNumExist = 1 Then
                            If PKC.strProRegNumContent <> "" Then
                                strProductKind = PKC.strProRegNumContent & strProductKind
                            Else
                                strProductKind = "产品注册证号：" & strProductKind
                            End If
                        End If
                        g.DrawString(strProductKind, New Font(PKC.strProRegNumFont, CType(PKC.decProRegNumSize, Single), CType(Math.Abs(CInt(PKC.blnProRegNumBold)), FontStyle)), Brushes.Black, PKC.intProRegNumX, TopSite + PKC.intProRegNumY + i * BasicInterval + x * New Font(PKC.strProRegNumFont, CType(PKC.decProRegNumSize, Single), CType(Math.Abs(CInt(PKC.blnProRegNumBold)), FontStyle)).Height)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsAnnexPrint = 1 Then
                        If PKC.IsAnnexExist = 1 Then
                            If PKC.strAnnexContent <> "" Then
                                strCpName = PKC.strAnnexContent & MDetailC.strAnnex
                            Else
                                strCpName = "随单附件:" & MDetailC.strAnnex
                            End If
                        Else
                            strCpName = MDetailC.strAnnex
                        End If
                        g.DrawString(strCpName, New Font(PKC.strAnnexFont, CType(PKC.decAnnexSize, Single), CType(Math.Abs(CInt(PKC.blnAnnexBold)), FontStyle)), Brushes.Black, PKC.intAnnexX, TopSite + PKC.intAnnexY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsNumPrint = 1 Then
                        If PKC.IsNumExist = 1 Then
                            If PKC.strNumContent <> "" Then
                                ' The inspector number is the name of the employ row whose
                                ' othername equals the logged-in gUserName, with quotes doubled
                                ' for the SQL.
                                strCpName = PKC.strNumContent & GetFirstRecord("select name from employ where othername ='" & gUserName.Replace("'", "''") & "' ")
                            Else
                                strCpName = "质检工号:" & GetFirstRecord("select name from employ where othername ='" & gUserName.Replace("'", "''") & "' ")
                            End If
                        Else
                            strCpName = GetFirstRecord("select name from employ where othername ='" & gUserName.Replace("'", "''") & "' ")
                        End If
                        g.DrawString(strCpName, New Font(PKC.strNumFont, CType(PKC.decNumSize, Single), CType(Math.Abs(CInt(PKC.blnNumBold)), FontStyle)), Brushes.Black, PKC.intNumX, TopSite + PKC.intNumY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCProKindPrint = 1 Then
                        If PKC.IsCProKindExist = 1 Then
                            If PKC.strCProKindContent <> "" Then
                                strCpName = PKC.strCProKindContent & MDetailC.strProKind
                            Else
                                strCpName = "订单类型:" & MDetailC.strProKind
                            End If
                        Else
                            strCpName = MDetailC.strProKind
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCProKindFont, CType(PKC.decCProKindSize, Single), CType(Math.Abs(CInt(PKC.blnCProKindBold)), FontStyle)), Brushes.Black, PKC.intCProKindX, TopSite + PKC.intCProKindY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsMQualityPrint = 1 Then
                        If PKC.IsMQualityExist = 1 Then
                            If PKC.strMQualityContent <> "" Then
                                strCpName = PKC.strMQualityContent & MDetailC.strMQuality
                            Else
                                strCpName = "试戴类型:" & MDetailC.strMQuality
                            End If
                        Else
                            strCpName = MDetailC.strMQuality
                        End If
                        g.DrawString(strCpName, New Font(PKC.strMQualityFont, CType(PKC.decMQualitySize, Single), CType(Math.Abs(CInt(PKC.blnMQualityBold)), FontStyle)), Brushes.Black, PKC.intMQualityX, TopSite + PKC.intMQualityY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCPayKindPrint = 1 Then
                        If PKC.IsCPayKindExist = 1 Then
                            If PKC.strCPayKindContent <> "" Then
                                strCpName = PKC.strCPayKindContent & MDetailC.strCPayKind
                            Else
                                strCpName = "付款类型:" & MDetailC.strCPayKind
                            End If
                        Else
                            strCpName = MDetailC.strCPayKind
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCPayKindFont, CType(PKC.decCPayKindSize, Single), CType(Math.Abs(CInt(PKC.blnCPayKindBold)), FontStyle)), Brushes.Black, PKC.intCPayKindX, TopSite + PKC.intCPayKindY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsFnoMaterialPrint = 1 Then
                        ' An order with no batch number gets one from AutoIndexCustomNum, and it
                        ' is written to the Mechanic record before printing. Later prints of the
                        ' same order then reuse that stored number.
                        If Trim(MDetailC.strFnoMaterial) = "" Then
                            MDetailC.strFnoMaterial = AutoIndexCustomNum("", "1")
                            ExecSql("update mechanic set Material='" & MDetailC.strFnoMaterial.Replace("'", "''") & "' where ID=" & listCardTempID(0))
                        End If
                        If PKC.IsFnoMaterialExist = 1 Then
                            If PKC.strFnoMaterialContent <> "" Then
                                strCpName = PKC.strFnoMaterialContent & MDetailC.strFnoMaterial
                            Else
                                strCpName = "订单批号:" & MDetailC.strFnoMaterial
                            End If
                        Else
                            strCpName = MDetailC.strFnoMaterial
                        End If
                        g.DrawString(strCpName, New Font(PKC.strFnoMaterialFont, CType(PKC.decFnoMaterialSize, Single), CType(Math.Abs(CInt(PKC.blnFnoMaterialBold)), FontStyle)), Brushes.Black, PKC.intFnoMaterialX, TopSite + PKC.intFnoMaterialY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsCustomerNoPrint = 1 Then
                        If PKC.IsCustomerNoExist = 1 Then
                            If PKC.strCustomerNoContent <> "" Then
                                strCpName = PKC.strCustomerNoContent & g_CustomerNo
                            Else
                                strCpName = "公司编码:" & g_CustomerNo
                            End If
                        Else
                            strCpName = g_CustomerNo
                        End If
                        g.DrawString(strCpName, New Font(PKC.strCustomerNoFont, CType(PKC.decCustomerNoSize, Single), CType(Math.Abs(CInt(PKC.blnCustomerNoBold)), FontStyle)), Brushes.Black, PKC.intCustomerNoX, TopSite + PKC.intCustomerNoY + i * BasicInterval)
                    End If
                End If

                strCpName = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsPassWordPrint = 1 Then
                        If PKC.IsPassWordExist = 1 Then
                            If PKC.strPassWordContent <> "" Then
                                strCpName = PKC.strPassWordContent & MDetailC.strPassWord
                            Else
                                strCpName = "密码:" & MDetailC.strPassWord
                            End If
                        Else
                            strCpName = MDetailC.strPassWord
                        End If
                        g.DrawString(strCpName, New Font(PKC.strPassWordFont, CType(PKC.decPassWordSize, Single), CType(Math.Abs(CInt(PKC.blnPassWordBold)), FontStyle)), Brushes.Black, PKC.intPassWordX, TopSite + PKC.intPassWordY + i * BasicInterval)
                    End If
                End If

step2:
                ' The ID for this slot is removed whether or not it was drawn. After the last one,
                ' the format name is cleared and PrintCardMID refills listCardTempID from the
                ' grid, so the next print of the same selection, for example the real print after
                ' a preview, starts with all IDs again.
                listCardTempID.RemoveAt(0)
                If listCardTempID.Count = 0 Then
                    e.HasMorePages = False
                    g_strDefCardName = ""
                    PrintCardMID()
                    Return
                Else
                    e.HasMorePages = True
                End If
            Next i
        Catch ex
            ' An error ends the page with a message. The failing ID is not removed, and
            ' HasMorePages keeps the value an earlier card on this page set, so printing may
            ' continue on a new page that starts with that ID again.
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try

    End Sub

    ''' <summary>
    ''' Builds a SQL-ready list of the product names whose StandardName entry has IsSupport = 0.
    ''' Each name is quoted with its quotes doubled, so names A and B'C give 'A','B''C'; with no
    ''' rows the result is an empty string.
    ''' </summary>
    Private Function GetProduct_Searched() As String
        Dim rsProduct As New DataTable
        Dim xlsRow As Integer = 0
        Dim strSQL As String = ""
        Dim strResult As String = ""
        strSQL = "SELECT P.Name FROM StandardName S LEFT JOIN Product P ON P.ID = S.ProductID WHERE S.IsSupport = 0"
        rsProduct = GetData(strSQL)

        For xlsRow = 0 To rsProduct.Rows.Count - 1
            If strResult = "" Then
                strResult = "'" & rsProduct.Rows(xlsRow).Item(0).ToString.Replace("'", "''") & "'"
            Else
                strResult = strResult & ",'" & rsProduct.Rows(xlsRow).Item(0).ToString.Replace("'", "''") & "'"
            End If
        Next xlsRow
        Return strResult
    End Function

    Private Sub PrintCard()

        strPrintRange = "one"
        ' A count of 1 or less means only the new-record row exists.
        If dgwList.Rows.Count <= 1 Then
            MsgBox("不能打印空结果！", MsgBoxStyle.Information, "系统提示")
            Return
        End If

        If cboCardKind.Text.Trim = "" Then
            MsgBox("请选择要打印的卡片格式！", MsgBoxStyle.Information, "系统提示")
            Return
        End If

        ' The print lists are rebuilt from the current grid marks on every call. Nothing is
        ' printed when no row is marked √.
        Call getPar()
        PrintCardMID()
        If listCardTempID.Count <= 0 Then Return
        strProductList = GetProduct_Searched()
        ' The card name is taken from the combo text, and the PrintPreTest dialog is used when
        ' preview is on.
        Call NewForCard(listMID, PrintPreTest, cboCardKind.Text.Trim, Nothing)
    End Sub

    ''' <summary>
    ''' Prints cards through a DentalLibrary ClassAddControl for the given IDs. It reads the printer
    ''' and a fallback card format from set.xml beside the executable and sets the shared template
    ''' ID, operator and printer on ClassAddControl. It then copies the IDs into the control's
    ''' MidList and MidListCopy and either previews then prints, or prints directly. Errors are
    ''' shown with the method name appended.
    ''' </summary>
    Sub NewForCard(ByVal MidlistForthis As List(Of String), ByVal printPreview As PrintPreviewDialog, Optional ByVal cardName As String = "", Optional ByVal noToothkind As List(Of String) = Nothing)
        Try
            Dim xmlfile As New DentalLibrary.xmlfile.SaveXmlFile(Application.StartupPath & "\set.xml")
            Dim i As Integer
            Dim proindex As String = ""
            Dim pp As New Printing.PrinterSettings
            Dim printname As String = ""
            Dim MyPrintFORextr As New ClassAddControl
            Dim proindexint As New Integer
            proindexint = 1
            MyPrintFORextr.MidList = New List(Of String)
            ' The CardPrint node of the InPut section names the printer. When it is blank, the new
            ' PrinterSettings keep the system default printer and ClassAddControl's shared printer
            ' name is left as it was.
            printname = xmlfile.ReadXmlNodeValue("InPut", "CardPrint")
            If printname.Trim <> "" Then
                pp.PrinterName = printname
                DentalLibrary.ClassAddControl.printername = printname
                MyPrintFORextr.MyPrintD.PrinterSettings = pp
            End If
            If cardName = "" Then
                cardName = xmlfile.ReadXmlNodeValue("InPut", "CardFormat")
            End If
            ' An empty name, from both the argument and set.xml, stops here before anything is
            ' printed.
            If cardName = "" Then
                MsgBox("未指定卡片格式")
                Return
            End If

            ' The template ID is looked up from tb_mb by the card name, with quotes doubled, and
            ' stored in ClassAddControl's shared MBid for the print run.
            DentalLibrary.ClassAddControl.MBid = GetFirstRecord("select mbid from tb_mb where mbname ='" & cardName.Replace("'", "''") & "'", 1)
            i = 0
            MyPrintFORextr.ishaveprice = 1
            ' The tooth-kind list is replaced only when one is supplied; PrintCard passes Nothing,
            ' so the control's existing list is kept.
            If Not IsNothing(noToothkind) Then
                MyPrintFORextr.HaveToothKind.Clear()
                MyPrintFORextr.HaveToothKind = noToothkind
            End If
            ' Both lists are cleared and refilled with the same IDs in the same order, so
            ' leftovers from a previous run cannot be printed again.
            MyPrintFORextr.MidList.Clear()
            MyPrintFORextr.MidListCopy.Clear()
            For i = 0 To MidlistForthis.Count - 1
                MyPrintFORextr.MidList.Add(MidlistForthis.Item(i))
                MyPrintFORextr.MidListCopy.Add(MidlistForthis.Item(i))
            Next
            DentalLibrary.ClassAddControl.NowOperator = modPra.gUserName
            MyPrintFORextr.my()
            printPreview.Document = MyPrintFORextr.MyPrintD

            ' With preview on, the dialog renders the document first, and printing follows unless
            ' the dialog returns Cancel. my() is called again before Print, repeating the
            ' preparation done before the preview. Without preview, my() runs and the document
            ' prints at once.
            If chkPreView.Checked = True Then
                If printPreview.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    MyPrintFORextr.my()
                    MyPrintFORextr.MyPrintD.Print()
                End If
            Else
                MyPrintFORextr.my()
                MyPrintFORextr.MyPrintD.Print()
            End If

            ' The ID lists are emptied once printing has been started or the preview cancelled.
            MyPrintFORextr.MidList.Clear()
            MyPrintFORextr.MidListCopy.Clear()
        Catch ex As Exception
            MsgBox(ex.Message & "| NewForCard")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product settings dialog modally. The order queries read StandardName, so changes
    ''' made there apply to the next search or scan.
    ''' </summary>
    Private Sub btnProduct_Click(sender As Object, e As EventArgs) Handles btnProduct.Click
        Try
            Dim frmAdd As New frmProductSet
            frmAdd.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons and reads radOne's state each time rather than the sender's.
    ''' One-day mode enables only the single picker and saves "0"; range mode enables the start and
    ''' end pickers and saves "1", the value form load maps back to radSomeDays.
    ''' </summary>
    Private Sub radOne_CheckedChanged(sender As Object, e As EventArgs) Handles radOne.CheckedChanged, radSomeDays.CheckedChanged
        Try
            If radOne.Checked = True Then
                dtpOneDay.Enabled = True
                dtpStart.Enabled = False
                dtpEnd.Enabled = False
                local.Save3CCardSetting_DateKind("0")
            Else
                dtpOneDay.Enabled = False
                dtpStart.Enabled = True
                dtpEnd.Enabled = True
                local.Save3CCardSetting_DateKind("1")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            GetOrders()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try
            ExportToExcel()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub cboCardKind_DropDown(sender As Object, e As EventArgs) Handles cboCardKind.DropDown
        Try
            ' The format list is loaded only when the combo is empty, so opening it again keeps
            ' its entries until the refresh entry is chosen.
            If cboCardKind.Items.Count = 0 Then GetCardKind()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub cboCardKind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCardKind.SelectedIndexChanged
        Try
            ' Choosing the refresh entry reloads the list and saves nothing. Any other choice
            ' saves the format together with the current auto-print and preview states as "1" or
            ' "0".
            If cboCardKind.Text = "点击此处刷新" Then
                GetCardKind()

            Else
                Dim strAutoPrint As String
                If chkAutoPrint.Checked Then
                    strAutoPrint = "1"
                Else
                    strAutoPrint = "0"
                End If

                Dim streview As String
                If chkPreView.Checked Then
                    streview = "1"
                Else
                    streview = "0"
                End If
                local.Save3CCardSetting(cboCardKind.Text, strAutoPrint, streview)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Every change saves the combo text and both check states together, so the stored settings
    ''' always reflect all three controls.
    ''' </summary>
    Private Sub chkAutoPrint_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoPrint.CheckedChanged
        Try
            Dim strAutoPrint As String
            If chkAutoPrint.Checked Then
                strAutoPrint = "1"
            Else
                strAutoPrint = "0"
            End If

            Dim streview As String
            If chkPreView.Checked Then
                streview = "1"
            Else
                streview = "0"
            End If
            local.Save3CCardSetting(cboCardKind.Text, strAutoPrint, streview)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same three-value save as the auto-print handler, so either box changing stores the
    ''' whole set.
    ''' </summary>
    Private Sub chkPreView_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreView.CheckedChanged
        Try
            Dim strAutoPrint As String
            If chkAutoPrint.Checked Then
                strAutoPrint = "1"
            Else
                strAutoPrint = "0"
            End If

            Dim streview As String
            If chkPreView.Checked Then
                streview = "1"
            Else
                streview = "0"
            End If
            local.Save3CCardSetting(cboCardKind.Text, strAutoPrint, streview)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            PrintCard()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every page of pdocDefCard. It sets g_strDefCardName to the combo text and passes
    ''' ReadCardDef's result for an empty name as blnHaveCardFormat. listCardTempID is passed as
    ''' both the shared list and its own fallback, with strProductList as the tooth-kind argument.
    ''' An empty combo stops the page with a message.
    ''' </summary>
    Private Sub pdocDefCard_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles pdocDefCard.PrintPage
        Try
            If cboCardKind.Text.Trim.Length = 0 Then
                MsgBox("请选择制卡的格式！", MsgBoxStyle.Information, "系统提示")
                Return
            End If
            g_strDefCardName = cboCardKind.Text

            If PrinterName <> "" Then
                pdocDefCard.PrinterSettings.PrinterName = PrinterName
            End If

            PrintDefCardF(e, listCardTempID, ReadCardDef("", ""), "one", 0, strProductList, "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try

    End Sub

    Private Sub cboDateKind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDateKind.SelectedIndexChanged
        Try
            ' The index, including -1 when the selection is cleared, is saved straight to the
            ' local settings.
            local.Save3CCardSetting_DateStandard(cboDateKind.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' A right-click flips a row's mark between √ and × and recolors the cell. A mark that is
    ''' neither becomes √. The mark decides whether the row is exported and whether PrintCardMID
    ''' picks it for printing.
    ''' </summary>
    Private Sub dgwList_CellMouseUp(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                                    Handles dgwList.CellMouseUp
        Try
            If e.Button <> MouseButtons.Right Then Return
            ' Rejects the column-header row (-1) and the new-record row. Column -1 is accepted, so
            ' a right-click on the row header also toggles the mark.
            If e.RowIndex < 0 Or e.RowIndex > dgwList.Rows.Count - 2 _
                            Or e.ColumnIndex < -1 Or e.ColumnIndex > dgwList.Columns.Count - 1 Then

                Return
            End If

            Select Case dgwList.Rows(e.RowIndex).Cells(0).Value
                Case "√"
                    dgwList.Rows(e.RowIndex).Cells(0).Value = "×"
                    dgwList.Rows(e.RowIndex).Cells(0).Style.BackColor = Color.BurlyWood
                Case "×"
                    dgwList.Rows(e.RowIndex).Cells(0).Value = "√"
                    dgwList.Rows(e.RowIndex).Cells(0).Style.BackColor = Color.White
                Case Else
                    dgwList.Rows(e.RowIndex).Cells(0).Value = "√"
                    dgwList.Rows(e.RowIndex).Cells(0).Style.BackColor = Color.White
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try

    End Sub

    ''' <summary>
    ''' Enter adds the typed order number. The first scan into an empty list rebuilds the unbound
    ''' columns, discarding any search results. A number already in lstOrder is ignored, so the same
    ''' order is never listed twice.
    ''' </summary>
    Private Sub txtOrderNo_KeyUp(sender As Object, e As KeyEventArgs) Handles txtOrderNo.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Return
            If txtOrderNo.Text.Trim.Length = 0 Then Return
            If lstOrder.Items.Count = 0 Then SetHeaderText()
            If lstOrder.Items.IndexOf(txtOrderNo.Text.Trim) > -1 Then Return
            GetOrderByFactureNo(txtOrderNo.Text.Trim)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub mnuRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles mnuRemove.Click
        Try
            If lstOrder.SelectedIndex < 0 Then Return
            Dim intSelectedIndex As Integer = lstOrder.SelectedIndex
            ' The grid row is removed at the same index as the selected list entry. This relies on
            ' each scan adding exactly one grid row and one list entry in the same position.
            dgwList.Rows.RemoveAt(intSelectedIndex)
            lstOrder.Items.RemoveAt(intSelectedIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try

    End Sub

    Private Sub mnuClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles mnuClear.Click
        Try
            ' Empties both the grid rows and the scan list together, so the next scan rebuilds the
            ' columns.
            dgwList.Rows.Clear()
            lstOrder.Items.Clear()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub Panel3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles Panel3.Resize
        Try
            ' Keeps 290 units of the panel for the other controls; a 500-high panel gives the
            ' group box 210. Heights of 290 or less leave the box unchanged.
            If Panel3.Height <= 290 Then Return
            GroupBox1.Height = Panel3.Height - 290
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub GroupBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles GroupBox1.Resize
        Try
            ' Keeps 58 units of the group box for its own frame; the 210-high box from the panel
            ' example leaves the list 152. Heights of 58 or less leave the list unchanged.
            If GroupBox1.Height <= 58 Then Return
            lstOrder.Height = GroupBox1.Height - 58

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub
End Class
