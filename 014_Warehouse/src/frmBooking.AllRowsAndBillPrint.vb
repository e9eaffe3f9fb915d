' Drives the result grid of a booking form. Clicking a row clears the storage and warehouse inputs
' and then hands that row to SendOneRowTable. Two menu actions work on every grid row: bulk
' approve sends one UPDATE over the IDs in column 15 and then repaints the grid, and bulk sale
' checks each row's status and column 0 before calling SaveSaleBill once per row. The print
' routines build a detail table, either from SQL over Detail, PJ and Sale or from the selected
' grid rows, and add header variables from Sale and the systemset CapName entry. Each table
' becomes an ADO recordset through ConvertDataTableToRecordset and GetDataType, and is previewed
' with ACRptEngine.
Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form

    Private Sub dgvResult_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResult.CellMouseClick
        Try
            ' Header clicks give RowIndex -1, and an empty grid makes Rows.Count - 1 equal -1, so
            ' both cases return before any input is cleared. Or evaluates every operand, but each
            ' one is a plain comparison that cannot throw.
            If e.RowIndex < 0 Or e.RowIndex > dgvResult.Rows.Count - 1 Or dgvResult.Rows.Count - 1 < 0 Then
                Exit Sub
            End If
            ' SelectedIndex -1 followed by an empty Text clears the combo box. The inputs are
            ' reset so that values from the previous row do not remain when SendOneRowTable is
            ' called.
            cbo_Storage.SelectedIndex = -1
            cbo_Storage.Text = ""
            txt_WareHouseNum.Text = ""
            txtUnit.Text = ""
            lb_pjid.Text = ""
            SendOneRowTable(dgvResult.CurrentRow.Index)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub mnuAllAgree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllAgree.Click
        Try
            Dim i As Integer = 0
            Dim strsql As String = ""
            Dim Str As String = ""
            ' Every grid row is used, not only the selected ones. IDs 7, 9 and 12 give "7,9,12",
            ' which is pasted unquoted into the IN clause, so column 15 must hold numeric IDs.
            For i = 0 To dgvResult.Rows.Count - 1
                If Str = "" Then
                    Str = dgvResult.Rows(i).Cells(15).Value
                Else
                    Str += "," & dgvResult.Rows(i).Cells(15).Value
                End If
            Next
            ' An empty grid leaves Str empty, and returning here avoids sending "IN ()", which is
            ' invalid SQL.
            If Str = "" Then Exit Sub
            ' Single quotes in the remark and the user name are doubled so that they stay inside
            ' their literals. Every listed ID receives the same remark, Saled value, timestamp and
            ' user.
            strsql = "update NeedBooking set Remark='" & Replace(txtRemark.Text, "'", "''") & "', " _
                  & "Saled='2',RDate='" & modGlobalFunction.getDateAndTime(9, Now, 1) & "',RPerson='" & Replace(gUserName, "'", "''") & "' WHERE ID IN (" & Str & ")"

            ' The grid is repainted only when SqlCommandExecute reports success, so a failed
            ' update leaves the displayed status unchanged. Columns 8 and 11 are set locally to
            ' today and the current user, matching RDate and RPerson without a reload.
            If modGlobalFunction.SqlCommandExecute(strsql) Then
                For i = 0 To dgvResult.Rows.Count - 1
                    dgvResult.Rows(i).Cells("审核状态").Style.BackColor = Color.CornflowerBlue
                    dgvResult.Rows(i).Cells("审核状态").Value = "已审批"
                    dgvResult.Rows(i).Cells(8).Value = Date.Now.ToShortDateString
                    dgvResult.Rows(i).Cells(11).Value = gUserName
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub mnuAllSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllSale.Click
        Try
            ' GetVlue2 runs before any check, even when a check below then aborts.
            GetVlue2()
            Dim id As String
            Dim strID As String
            Dim b As Integer = 0
            For b = 0 To dgvResult.Rows.Count - 1
                ' Each row must show the status text of ChangePJBState(2) or ChangePJBState(99).
                ' The first row with any other status stops the whole batch before anything is
                ' saved.
                If dgvResult.Rows(b).Cells("审核状态").Value <> ChangePJBState(2) And dgvResult.Rows(b).Cells("审核状态").Value <> ChangePJBState(99) Then
                    MsgBox("未经审核的物品，不允许发货操作！", MsgBoxStyle.Information, "温馨提示")
                    Exit Sub
                End If
            Next

            id = ""
            ' The first row's column 0 value is the reference, and any later row that differs
            ' aborts before SaveSaleBill runs for any row.
            For b = 0 To dgvResult.Rows.Count - 1
                If id = "" Then
                    id = dgvResult.Rows(b).Cells(0).Value
                ElseIf id <> dgvResult.Rows(b).Cells(0).Value Then
                    MsgBox("批量发货时请选择同一部门的申请单！")
                    Exit Sub
                End If
            Next
            strID = ""
            ' SaveSaleBill is called once per row with two zero arguments, and its results are
            ' joined. For example, two rows returning 31 and 32 give "31,32". An exception in a
            ' later call lands in the Catch after the earlier calls have finished.
            For b = 0 To dgvResult.Rows.Count - 1
                If strID = "" Then
                    strID = SaveSaleBill(b, 0, 0)
                Else
                    strID = strID & "," & SaveSaleBill(b, 0, 0)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Previews a requisition bill for a comma list of Sale IDs. The inner query groups Detail rows
    ''' per detail ID. The outer query sums quantity, amount and requested count over rows that
    ''' share code, name, spec, unit, batch, price, remark, bill number and applicant.
    ''' </summary>
    Private Sub AutoPintBuyBill(ByVal ID As String)
        Dim SqlStr As String = ""
        Dim tmp As Data.DataTable
        Dim DtInfo As New DataTable
        Dim i As Integer = 0
        Dim Total As Decimal = 0
        Dim rsDetail As New ADODB.Recordset
        Dim a As Integer = 0
        Dim aDt As New DataTable
        Dim Symbol As String = ""
        Dim strPrice As String = "单价"
        Dim strSum As String = "sum(金额)"
        Dim strSub As String = "Sub"
        ' When IsPrintPrice is 1, price, amount and Sub become the SQL literal null, so the
        ' columns still exist for the layout but print empty.
        If IsPrintPrice = 1 Then
            strPrice = "null"
            strSum = "null"
            strSub = "null"
        End If
        aDt.TableName = "查货单据表"

        ' Symbol is either the PostilNumber column or the literal ''. It is added to the inner
        ' GROUP BY only when it is a real column, because SQL Server rejects a constant in GROUP
        ' BY.
        If chkPrintPostilNumber.Checked Then
            Symbol = "PostilNumber"
        Else
            Symbol = "''"
        End If
        SqlStr = " Select 物品编码 编码,名称,规格,单位,sum(数量) as 数量," _
                               & strPrice & " 单价," _
                               & strSum & " as 金额,批号,备注,SUM(Convert(Decimal(16,4),申请数)) 申请数量,单号,申请人 From ( "
        SqlStr = SqlStr & "SELECT PJ.Symbol 物品编码,PJ.Name 名称,PJ.Type 规格,PJ.Unit 单位, " & Symbol & " 批号,Sum(D.Num) 数量,D.Price 单价,Sum(D.RealPrice) 金额,D.InputRemark 备注,"
        ' 单号 comes from a correlated subquery on Sale for each detail row.
        SqlStr = SqlStr & " D.ProductNum 申请数,(Select BillNo From Sale where ID=D.SID) 单号 ,D.ApplyPerson 申请人"
        SqlStr = SqlStr & "  FROM Detail D LEFT JOIN PJ ON D.PJID = PJ.ID LEFT JOIN Unit U ON U.ID = D.UnitID WHERE SID IN ( " & ID & ") "
        SqlStr = SqlStr & " Group by PJ.Symbol,PJ.Name,PJ.Type,PJ.Unit,D.Price,D.InputRemark,D.SID,D.ProductNum,D.ID ,D.ApplyPerson" & IIf(Symbol <> "''", "," & Symbol, "") & ") AA  "
        SqlStr = SqlStr & " Group by 物品编码,名称,规格,单位,批号,单价,备注,单号,申请人"
        aDt = modGlobalFunction.GetDataResult(SqlStr).Tables(0)
        ' When there are no detail rows, nothing is previewed, not even the header.
        If aDt.Rows.Count <= 0 Then Exit Sub
        ' Header values are read by position: 0 CName, 1 SDate, 2 BillNo, 3 warehouse name, 4 Sub,
        ' 5 Remark, 6 EName, 7 Person. Only the first returned Sale row is used.
        SqlStr = "SELECT CName,SDate,BillNo,(SELECT Name FROM WareHouse WHERE ID = Sale.WHID)," & strSub & " Sub ,Remark,Sale.EName,Sale.Person FROM Sale WHERE Sale.ID IN ( " & ID & ")"
        DtInfo = modGlobalFunction.GetDataResult(SqlStr).Tables(0)

        ' 序号 is appended after the query columns and numbered 1 to n in result order.
        aDt.Columns.Add("序号")
        For i = 0 To aDt.Rows.Count - 1
            aDt.Rows(i)("序号") = i + 1
        Next
        Dim rp As New ACRptEngineX.ACRptEngine
        Dim dtp As New Data.DataTable
        Dim strCn As String = ""
        ' The company name is value1 of the first CapName row. Without such a row the title is
        ' only the suffix.
        SqlStr = "select value1,value2,value3 from systemset where kind='CapName'"
        dtp = modGlobalFunction.GetDataResult(SqlStr).Tables(0)
        If dtp.Rows.Count > 0 Then
            strCn = dtp.Rows(0)(0)
        End If
        rp.AddVariable("公司名称", strCn & "领料单")
        If DtInfo.Rows.Count > 0 Then
            rp.AddVariable("领料部门", DtInfo.Rows(0)(0))
            rp.AddVariable("领料人", DtInfo.Rows(0)(7))
            rp.AddVariable("NO", DtInfo.Rows(0)(2))
            rp.AddVariable("仓库", DtInfo.Rows(0)(3))
            rp.AddVariable("入库时间", DtInfo.Rows(0)(1))
            rp.AddVariable("合计", DtInfo.Rows(0)(4))
            ' The uppercase total is converted from the string form of the same Sub value printed
            ' as 合计.
            rp.AddVariable("合计大写", modGlobalFunction.ConvertToChineseNum(DtInfo.Rows(0)(4).ToString))
            rp.AddVariable("备注", DtInfo.Rows(0)(5))
            rp.AddVariable("出库员", DtInfo.Rows(0)(6))
        Else
            ' With no Sale row, only the issuer is set, and it falls back to the logged-in user.
            rp.AddVariable("出库员", gUserName)
        End If
        rp.AddDataSet("dtDetail", ConvertDataTableToRecordset(aDt))
        rp.SetReportFile(Application.StartupPath + "\report\SaleBillIn.apt")
        rp.Preview()
    End Sub
    ''' <summary>
    ''' Appends fifteen column names without clearing SgList, so callers clear it first. Otherwise
    ''' Columns.Add would meet duplicate names.
    ''' </summary>
    Private Sub FillSgList()
        SgList.Add("序号")
        SgList.Add("编码")
        SgList.Add("名称")
        SgList.Add("规格")
        SgList.Add("批号")
        SgList.Add("单位")
        SgList.Add("申请数量")
        SgList.Add("申请人")
        SgList.Add("数量")
        SgList.Add("单价")
        SgList.Add("金额")
        SgList.Add("储位")
        SgList.Add("备注")
        SgList.Add("批准文号")
        SgList.Add("注册证号")
    End Sub

    ''' <summary>
    ''' Uses the same SaleBillIn layout as AutoPintBuyBill but reads the selected grid rows instead
    ''' of saved Sale records. For that reason NO is empty and the header comes from the first
    ''' selected row and from globals.
    ''' </summary>
    Private Sub PintSaleBillIn()


        If dgvResult.SelectedRows.Count <= 0 Then Exit Sub
        Dim Sqlstr As String = ""
        Dim dt As New Data.DataTable
        Dim dt1 As New Data.DataTable
        Dim i As Integer
        Dim rppage As New ACRptEngineX.ACRptEngine
        Dim dtpage As New Data.DataTable
        Dim strCn As String = ""
        Dim amoutTotal As Double = 0
        Dim dtList As New Data.DataTable
        dtList.TableName = "查货单据表"
        Sglist.Clear()
        FillSgList()

        ' New DataColumns default to String, so GetDataType later maps every column here to
        ' adVarChar.
        For i = 0 To SgList.Count - 1
            Dim FTypeColumn As New DataColumn
            FTypeColumn.ColumnName = SgList.Item(i)
            dtList.Columns.Add(FTypeColumn)
        Next

        Dim dvr As DataRow

        For i = 0 To dgvResult.SelectedRows.Count - 1

            ' Runs one PJ lookup per selected row by PJID. A row that matches nothing is skipped,
            ' while 序号 still follows the loop index, so numbering can have gaps.
            dt = GetDataResult("Select Symbol,RegisterNo,PJ.Unit From PJ Join NeedBooking N on PJ.ID=N.PJID Where PJ.ID=" & dgvResult.SelectedRows(i).Cells("PJID").Value & "").Tables(0)

            If dt.Rows.Count > 0 Then
                dvr = dtList.NewRow
                dvr("序号") = i + 1
                dvr("编码") = dt.Rows(0)("Symbol")
                dvr("名称") = dgvResult.SelectedRows(i).Cells("申请物品").Value
                dvr("规格") = dgvResult.SelectedRows(i).Cells("规格").Value
                dvr("批号") = ""
                dvr("单位") = dt.Rows(0)("Unit")
                dvr("申请数量") = dgvResult.SelectedRows(i).Cells("申请").Value
                dvr("申请人") = dgvResult.SelectedRows(i).Cells("申请人").Value
                dvr("数量") = dgvResult.SelectedRows(i).Cells("实发").Value
                ' Price and amount stay unset when IsPrintPrice is 1. amoutTotal is still
                ' accumulated, and the header blanks the totals instead.
                If IsPrintPrice <> 1 Then
                    dvr("单价") = dgvResult.SelectedRows(i).Cells("参考单价").Value
                    ' For example, 实发 3 and 参考单价 2.5 give 金额 7.5.
                    dvr("金额") = dgvResult.SelectedRows(i).Cells("实发").Value * dgvResult.SelectedRows(i).Cells("参考单价").Value
                End If
                dvr("备注") = dgvResult.SelectedRows(i).Cells("备注").Value
                dvr("注册证号") = dt.Rows(0)("RegisterNo")
                dvr("批准文号") = dt.Rows(0)("RegisterNo")
                amoutTotal += dgvResult.SelectedRows(i).Cells("实发").Value * dgvResult.SelectedRows(i).Cells("参考单价").Value
                dtList.Rows.Add(dvr)
            End If
        Next

        Sqlstr = "select value1,value2,value3 from systemset where kind='CapName'"
        dtpage = modGlobalFunction.GetDataResult(Sqlstr).Tables(0)
        If dtpage.Rows.Count > 0 Then
            strCn = dtpage.Rows(0)(0)
        End If
        rppage.AddVariable("公司名称", strCn & "领料单")
        ' Department and applicant come from SelectedRows(0) only. The guard at the top guarantees
        ' that this row exists.
        rppage.AddVariable("领料部门", dgvResult.SelectedRows(0).Cells("部门").Value)
        rppage.AddVariable("领料人", dgvResult.SelectedRows(0).Cells("申请人").Value)

        rppage.AddVariable("NO", "")
        rppage.AddVariable("仓库", gWarehouse)
        rppage.AddVariable("入库时间", Now)

        rppage.AddVariable("出库员", gUserName)
        ' IIf evaluates both branches, so ConvertToChineseNum runs even when the empty string is
        ' the branch chosen.
        rppage.AddVariable("合计", IIf(IsPrintPrice = 1, "", amoutTotal))
        rppage.AddVariable("合计大写", IIf(IsPrintPrice = 1, "", modGlobalFunction.ConvertToChineseNum(amoutTotal)))
        rppage.AddVariable("备注", Trim(txtRemark.Text))
        rppage.AddDataSet("dtDetail", ConvertDataTableToRecordset(dtList))

        rppage.SetReportFile(Application.StartupPath + "\report\SaleBillIn.apt")
        rppage.Preview()

    End Sub


    '按查货单汇总 打印
    Private Sub AutoPintSaleTotalBill(ByVal ID As String)
        ' Prints totals for a list of Sale IDs. Lines are grouped by outbound bill number (出库单号),
        ' so each bill keeps its own lines, and the SaleBillInTotal layout is used.
        Dim SqlStr As String = ""
        Dim tmp As Data.DataTable
        Dim DtInfo As New DataTable
        Dim i As Integer = 0
        Dim rsDetail As New ADODB.Recordset
        Dim a As Integer = 0
        Dim aDt As New DataTable

        Dim amoutTotal As Decimal = 0
        SqlStr = " Select 物品编码,名称,规格,单位,sum(数量) as 数量,单价,sum(金额) as 金额,出库单号,Sum(Convert(Decimal(16,4),申请)) 申请数,申请人 From ( "
        SqlStr = SqlStr & "SELECT PJ.Symbol 物品编码,PJ.Name 名称,PJ.Type 规格,PJ.Unit 单位,Sum(D.Num) 数量,"
        SqlStr = SqlStr & "D.Price 单价,sum(D.RealPrice) 金额,D.InputRemark 备注,S.BillNo 出库单号,D.ProductNum 申请,"
        SqlStr = SqlStr & "Isnull(D.ApplyPerson,'') 申请人 "
        SqlStr = SqlStr & "FROM Detail D LEFT JOIN PJ ON D.PJID = PJ.ID LEFT JOIN Unit U ON U.ID = D.UnitID LEFT JOIN Sale S ON S.ID = D.SID "
        SqlStr = SqlStr & "WHERE SID IN ( " & ID & ")"
        SqlStr = SqlStr & " group by PJ.Symbol,PJ.name,PJ.type,PJ.Unit,D.Price,D.InputRemark,S.BillNo,D.ProductNum,D.ID,D.ApplyPerson ) AA"
        SqlStr = SqlStr & " Group by 物品编码,名称,规格,单位,单价,出库单号,申请人 "

        aDt = modGlobalFunction.GetDataResult(SqlStr).Tables(0)
        ' isnull(Sub,0) lets the loop below add every bill's Sub without meeting DBNull.
        SqlStr = "SELECT CName,SDate,BillNo,(SELECT Name FROM WareHouse WHERE ID = Sale.WHID),isnull(Sub,0) FROM Sale WHERE Sale.ID IN ( " & ID & ")"
        DtInfo = modGlobalFunction.GetDataResult(SqlStr).Tables(0)

        aDt.Columns.Add("序号")
        For i = 0 To aDt.Rows.Count - 1
            ' Index 10 is 序号 because the outer SELECT returns exactly ten columns, 0 to 9.
            ' Changing that SELECT shifts this index.
            aDt.Rows(i)(10) = i + 1
        Next
        Dim rp As New ACRptEngineX.ACRptEngine
        Dim dtp As New Data.DataTable
        Dim strCn As String = ""
        SqlStr = "select value1,value2,value3 from systemset where kind='CapName'"
        dtp = modGlobalFunction.GetDataResult(SqlStr).Tables(0)
        If dtp.Rows.Count > 0 Then
            strCn = dtp.Rows(0)(0)
        End If
        rp.AddVariable("公司名称", strCn & "领料单")
        If DtInfo.Rows.Count > 0 Then
            rp.AddVariable("领料部门", DtInfo.Rows(0)(0))
            rp.AddVariable("仓库", DtInfo.Rows(0)(3))
            rp.AddVariable("入库时间", DtInfo.Rows(0)(1))
            ' The total sums Sub over all Sale rows, so 100 and 250.5 give 350.5. Department,
            ' warehouse and date still come from the first row only.
            For i = 0 To DtInfo.Rows.Count - 1
                amoutTotal = amoutTotal + DtInfo.Rows(i)(4)
            Next
            rp.AddVariable("合计", amoutTotal)
            rp.AddVariable("合计大写", modGlobalFunction.ConvertToChineseNum(amoutTotal))
        End If

        rp.AddVariable("出库员", gUserName)
        rp.AddDataSet("dtDetail", ConvertDataTableToRecordset(aDt))
        rp.SetReportFile(Application.StartupPath + "\report\SaleBillInTotal.apt")
        rp.Preview()
    End Sub

    ''' <summary>
    ''' Builds a recordset not bound to any connection. Fields are appended before Open, with size
    ''' -1 and marked nullable, and then each DataRow is copied in through AddNew.
    ''' </summary>
    Private Function ConvertDataTableToRecordset(ByVal dt As DataTable) As ADODB.Recordset

        Dim DtColumn As DataColumn
        Dim DtRow As DataRow
        Dim rs As New ADODB.Recordset
        Dim i As Integer

        '在Recoreset中添加Field
        For Each DtColumn In dt.Columns
            'DataType 是数据库中那种Int64等类型的属性
            'FieldAttrubute 是 该字段的其他属性，如是可更新的还是可为空 或可计算的~具体查一下ado手册~
            rs.Fields.Append(DtColumn.ColumnName, GetDataType(DtColumn.DataType), -1, ADODB.FieldAttributeEnum.adFldIsNullable)
        Next

        '打开Recordset
        rs.Open()

        '写rds.Fields(i).Value
        For Each DtRow In dt.Rows
            rs.AddNew()
            For i = 0 To dt.Columns.Count - 1
                ' Fields are assigned by position, which lines up because they were appended in
                ' dt.Columns order.
                rs.Fields(i).Value = DtRow(i)
            Next
        Next
        Return rs
    End Function

    ''' <summary>
    ''' Maps a .NET column type, matched by its full name, to an ADO field type. Any type not listed
    ''' shows a message and calls Application.Exit. The function then ends without a Return, so it
    ''' yields the enum's default value 0.
    ''' </summary>
    Private Function GetDataType(ByVal dataType As System.Type) As ADODB.DataTypeEnum
        Select Case dataType.ToString
            Case "System.Boolean" : Return ADODB.DataTypeEnum.adBoolean
            Case "System.Byte" : Return ADODB.DataTypeEnum.adUnsignedTinyInt
            Case "System.Char" : Return ADODB.DataTypeEnum.adChar
            Case "System.DateTime" : Return ADODB.DataTypeEnum.adDate
            ' Decimal is mapped to adDouble, the same as Double.
            Case "System.Decimal" : Return ADODB.DataTypeEnum.adDouble
            Case "System.Double" : Return ADODB.DataTypeEnum.adDouble
            Case "System.Int16" : Return ADODB.DataTypeEnum.adSmallInt
            Case "System.Int32" : Return ADODB.DataTypeEnum.adInteger
            Case "System.Int64" : Return ADODB.DataTypeEnum.adBigInt
            Case "System.SByte" : Return ADODB.DataTypeEnum.adTinyInt
            Case "System.Single" : Return ADODB.DataTypeEnum.adSingle
            Case "System.String" : Return ADODB.DataTypeEnum.adVarChar
            Case "System.UInt16" : Return ADODB.DataTypeEnum.adUnsignedSmallInt
            Case "System.UInt32" : Return ADODB.DataTypeEnum.adUnsignedInt
            Case "System.UInt64" : Return ADODB.DataTypeEnum.adUnsignedBigInt
            ' Byte arrays map to adLongVarBinary.
            Case "System.Byte[]" : Return ADODB.DataTypeEnum.adLongVarBinary
            Case Else
                System.Windows.Forms.MessageBox.Show("没有对应的数据类型！" + dataType.ToString)
                System.Windows.Forms.Application.Exit()
        End Select
    End Function
End Class
