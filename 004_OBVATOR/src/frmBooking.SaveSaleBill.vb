' Issues stock against the requisition row at grid position Index and records it as a sale bill.
' It takes the row's item, unit conversion and warehouse from the grid and form controls, and
' checks the quantity to issue against the warehouse stock. It then asks returnSelectLst which
' batches to draw from. Inside one transaction on cnnGlobal it writes one Detail line per batch
' and lowers PJ, WareHousePJNum and the source batch row by the same base-unit amount. Finally it
' completes the Sale header (or adds to an existing sale for kind = 1), marks the requisition and
' any linked pre-issue record, and commits.
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form

    '申购出库
    Private Function SaveSaleBill(ByVal Index As Integer, Optional ByVal kind As Integer = 0, Optional ByVal SSID As Integer = 0) As Integer
        ' Number of base units in one issuing unit, read from Unit.Formula for the row's UnitID (1
        ' when Formula is null). Detail quantities stay in issuing units, while stock columns are
        ' lowered by quantity × RateNum.
        Dim RateNum As Decimal = 1   '基本单位与出售单位的换算关系个数基本=1
        Dim BillNo As String = ""
        Dim SQL As String = ""
        ' Filled by returnSelectLst as flat groups of four per batch: batch number, quantity to
        ' issue, source row ID, and a flag the loops read as 0 for a BDetail row and 1 for an
        ' OUTRefundingDetail row.
        Dim arrList As New ArrayList '可销售数量，记录集，是否可以销售
        ' Set from the WareOutKind setting to 0 (no expiry control), 1 (by expiry date) or 3 (by
        ' production date); it picks the branch of the Select Case below.
        Dim iExp As Integer = 0 '标记能否出库 此数量记录可出离期最近的数量
        ' Sale ID that every Detail line is written under as SID. For kind = 1 it is SSID;
        ' otherwise it is handed to AutoGetBillNo. It is also the value returned on success.
        Dim From As Integer = 0 '此销售单是从那个单据而来，如果只是新增则为0
        Dim WHID As Integer = 0
        Dim NeedBookingID As Integer = 0
        Dim tmpPJID As Integer = 0
        Dim strUnitID As Integer = 0
        Dim strSymbol As String
        Dim strRemark As String
        Dim strDepartment As String
        Dim strRequestPerson As String
        Dim strPJName As String
        Dim strPJModel As String
        Dim strPJUnit As String
        Dim PostilNumber As String
        ' Lets the Catch roll back only when BeginTrans has actually run, since the settings query
        ' can fail before it.
        Dim TransOpened As Boolean = False

        ' Makes row Index the current row, because every later read uses dgvResult.CurrentRow. The
        ' storage, stock, unit and PJID controls are blanked before SendOneRowTable, so nothing
        ' from a previous row remains unless it is set again.
        dgvResult.ClearSelection()
        dgvResult.Rows(Index).Selected = True
        dgvResult.CurrentCell = dgvResult.Rows(Index).Cells(0)
        cbo_Storage.SelectedIndex = -1
        cbo_Storage.Text = ""
        txt_WareHouseNum.Text = ""
        txtUnit.Text = ""
        lb_pjid.Text = ""
        SendOneRowTable(dgvResult.CurrentRow.Index)

        strDepartment = dgvResult.CurrentRow.Cells("部门").Value
        strRequestPerson = dgvResult.CurrentRow.Cells("申请人").Value
        strPJName = dgvResult.CurrentRow.Cells("申请物品").Value
        strPJModel = dgvResult.CurrentRow.Cells("规格").Value
        strPJUnit = txtUnit.Text
        Dim strWarehouseName As String = Me.cbo_Storage.Text
        NeedBookingID = dgvResult.CurrentRow.Cells("NeedbookingID").Value

        ' Warehouse ID looked up by the name now in cbo_Storage; the WareHousePJNum updates filter
        ' on it.
        WHID = GetFirstRecord("SELECT ID FROM WareHouse WHERE Name ='" & SqlText(cbo_Storage.Text) & "'", 1, 0)
        strUnitID = dgvResult.CurrentRow.Cells("UnitID").Value
        tmpPJID = dgvResult.CurrentRow.Cells("PJID").Value
        ' For example, Formula 12 gives RateNum 12, so issuing 2 units removes 24 base units from
        ' stock.
        RateNum = GetFirstRecord("SELECT ISNULL(Formula,1) FROM Unit WHERE ID = " & strUnitID & "", 1, 0)
        strSymbol = GetFirstRecord("Select Symbol From PJ where ID=" & tmpPJID, 0, 0)
        strRemark = dgvResult.CurrentRow.Cells("备注").Value

        ' Empty stock text becomes 0 so CDec below does not throw; any positive 实发 then fails the
        ' check.
        If txt_WareHouseNum.Text = "" Then txt_WareHouseNum.Text = 0
        ' The quantity to issue must not exceed the shown stock. For example, 实发 5 against 3 in
        ' stock goes to the Else branch, which returns 0 without touching the database.
        If CDec(dgvResult.CurrentRow.Cells("实发").Value) <= CDec(txt_WareHouseNum.Text) Then

            Try
                Dim rs As New ADODB.Recordset
                Dim i As Integer = 0
                Dim FirstPrice As Decimal = 0
                Dim RealOut As Decimal = 0
                Dim TotalPrice As Decimal = 0


                SQL = "select ISNULL(Value1,0),ISNULL(Value2,0) from systemset where kind ='WareOutKind'" '出库的方式独立设置，查时只能查到一个记录
                rs.Open(SQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                If rs.RecordCount > 0 Then
                    ' Value2 is tested before Value1, so when both flags are 1, production-date
                    ' order (3) wins.
                    If rs.Fields(1).Value = 1 Then
                        iExp = 3 '按生产日期
                    ElseIf rs.Fields(0).Value = 1 Then
                        iExp = 1 '按失效日期
                    Else
                        iExp = 0 '非效期管理
                    End If
                Else

                    iExp = 0 '非效期管理
                End If
                rs.Close()

                '销售单是否需要按照效期或非效期查询出可出库的数量。-1=没有表记录，表示能卖 （此数量记录可出离期最近的数量）
                returnSelectLst(tmpPJID, RateNum, dgvResult.CurrentRow.Cells("实发").Value, arrList)

                ' When no batch is returned, nothing is written and control runs to the end of the
                ' function, so the caller gets the Integer default 0, the same as on failure.
                If arrList.Count <= 0 Then

                Else
                    ' kind = 1 appends lines to the existing sale SSID. Any other kind gets a new
                    ' bill number through AutoGetBillNo, with From passed in.
                    If kind = 1 Then
                        From = SSID
                    Else
                        BillNo = AutoGetBillNo(From, 1, False)
                    End If
                    ' The transaction starts only after the bill number is obtained, so a Sale row
                    ' for From and BillNo lies outside it. That is why the Catch deletes that row
                    ' separately when kind <> 1.
                    cnnGlobal.BeginTrans() '开始事务
                    TransOpened = True
                    '开始执行分配 先不考虑按先进先出的时间的情况
                    Select Case iExp
                    Case 0
                        ' Group i occupies items 4i to 4i+3; for example, 8 items give groups 0
                        ' and 1.
                        For i = 0 To arrList.Count / 4 - 1
                            '不管是失效日期还是生产日期，只要是Index=3则都为1
                            If arrList.Item(4 * i + 3) = 0 Then
                                ' The batch price divided by its own unit's Formula is a base-unit
                                ' price, and multiplying by RateNum gives the issuing-unit price.
                                ' For example, 30 at Formula 6 is 5 per base unit, so 60 at
                                ' RateNum 12.
                                SQL = "SELECT BD.Price/U.Formula  FROM BDetail BD LEFT JOIN Unit U ON U.ID = BD.UnitID WHERE BD.ID = " & arrList.Item(4 * i + 2) & " AND Isnull(BD.PostilNumber,'') = '" & SqlText(arrList.Item(4 * i)) & "' AND CurrentNum > 0 "
                                FirstPrice = CDec(GetFirstRecord(SQL, 0, 0)) * RateNum

                                RealOut = arrList.Item(i * 4 + 1)
                                PostilNumber = arrList.Item(i * 4)

                                ' Num is in issuing units, Price and OneSum hold the unit price,
                                ' RealPrice holds the line total, BID holds the source row ID, and
                                ' Kind holds the source flag (0 here).
                                SQL = "INSERT INTO Detail (SID,Name,Type,Unit,Num,Price,ProductNum,PayPercent,OneSum,RealPrice,PostilNumber,InputRemark,PJID,UnitID,BID,Kind,ProCoder,ApplyPerson) VALUES " & _
                                        " (" & From & ",'" & SqlText(strPJName) & "','" & SqlText(strPJModel) & "','" & SqlText(strPJUnit) & "'," & RealOut & "," & FirstPrice & _
                                        ",'" & SqlText(dgvResult.CurrentRow.Cells(6).Value) & "',100," & FirstPrice & "," & RealOut * FirstPrice & _
                                        ",'" & SqlText(PostilNumber) & "'" & ",'" & SqlText(strRemark) & "'," & tmpPJID & "," & strUnitID & "," & arrList.Item(4 * i + 2) & ",0" & _
                                        ",'" & SqlText(strSymbol) & "','" & SqlText(dgvResult.CurrentRow.Cells("申请人").Value) & "')"
                                execSQL(SQL)
                                '更新PJ中的实际数量
                                SQL = "UPDATE PJ SET Num = Num - " & RealOut * RateNum & " WHERE ID = " & tmpPJID & ""
                                ' Three statements go in one batch so the product total, the
                                ' warehouse stock and the batch's remaining CurrentNum all fall by
                                ' the same base amount, RealOut × RateNum.
                                SQL = SQL & " UPDATE WareHousePJNum SET Num = Num - " & RealOut * RateNum & " WHERE PJID = " & tmpPJID & " AND WHID = " & WHID & ""
                                SQL &= " UPDATE BDetail SET CurrentNum = CurrentNum - " & RealOut * RateNum & " WHERE ID = " & arrList.Item(4 * i + 2) & ""
                                execSQL(SQL)
                                ' TotalPrice is used only by the kind = 1 header update below.
                                TotalPrice = TotalPrice + (RealOut * FirstPrice)                           '统计总额
                            Else
                                ' For a returned-stock row, the price is RPrice converted to a
                                ' base-unit price through that row's own unit Formula, then to the
                                ' issuing unit by RateNum.
                                SQL = " select  RPrice/(Select Formula from Unit where Unit.ID=OUTRefundingDetail.UnitID ) from OUTRefundingDetail Where ID=" & arrList.Item(4 * i + 2) & " AND CurrentNum > 0  "
                                FirstPrice = CDec(GetFirstRecord(SQL, 0, 0)) * RateNum                   '求基础单价
                                RealOut = arrList.Item(i * 4 + 1)                                    '求领料数量
                                PostilNumber = arrList.Item(i * 4)

                                SQL = "INSERT INTO Detail (SID,Name,Type,Unit,Num,Price,ProductNum,PayPercent,OneSum,RealPrice,PostilNumber,InputRemark,PJID,UnitID,BID,Kind,ProCoder,ApplyPerson) VALUES " & _
                                        " (" & From & ",'" & SqlText(strPJName) & "','" & SqlText(strPJModel) & "','" & SqlText(strPJUnit) & "'," & RealOut & "," & FirstPrice & _
                                        ",'" & SqlText(dgvResult.CurrentRow.Cells(6).Value) & "',100," & FirstPrice & "," & RealOut * FirstPrice & _
                                        ",'" & SqlText(PostilNumber) & "'" & ",'" & SqlText(strRemark) & "'," & tmpPJID & "," & strUnitID & "," & arrList.Item(4 * i + 2) & ",1" & _
                                        ",'" & SqlText(strSymbol) & "','" & SqlText(dgvResult.CurrentRow.Cells("申请人").Value) & "')"

                                execSQL(SQL)
                                '更新PJ中的实际数量
                                SQL = "UPDATE PJ SET Num = Num - " & RealOut * RateNum & " WHERE ID = " & tmpPJID & ""
                                SQL = SQL & " UPDATE WareHousePJNum SET Num = Num - " & RealOut * RateNum & " WHERE PJID = " & tmpPJID & " AND WHID = " & WHID & ""
                                ' AgainINNum grows in the returned row's own unit, while
                                ' CurrentNum falls in base units. For example, 24 base units at
                                ' Formula 6 add 4 to AgainINNum and subtract 24 from CurrentNum.
                                SQL &= " Update OUTRefundingDetail Set AgainINNum=AgainINNum + (" & RealOut * RateNum & " / (Select Formula From Unit where ID=(Select UnitID from OUTRefundingDetail where ID=" & arrList.Item(4 * i + 2) & "))) , CurrentNum=CurrentNum-" & RealOut * RateNum & " where ID=" & arrList.Item(4 * i + 2) & " "

                                '更新出库数量
                                execSQL(SQL)

                                TotalPrice = TotalPrice + (RealOut * FirstPrice)                           '统计总额
                            End If
                        Next i

                    Case 1
                        For i = 0 To arrList.Count / 4 - 1
                            ' Under expiry-date control, every line is priced at PJ.Price ×
                            ' RateNum whatever its source, computed before the source flag is
                            ' tested.
                            SQL = "SELECT Price * " & RateNum & " FROM PJ WHERE ID = " & tmpPJID & ""
                            FirstPrice = GetFirstRecord(SQL, 0, 0)       '求基础单价
                            RealOut = arrList.Item(i * 4 + 1)                                    '求领料数量
                            PostilNumber = arrList.Item(i * 4)

                            '不管是失效日期还是生产日期，只要是Index=3则都为1
                            If arrList.Item(4 * i + 3) = 0 Then

                                SQL = "INSERT INTO Detail (SID,Name,Type,Unit,Num,Price,ProductNum,PayPercent,OneSum,RealPrice,PostilNumber,InputRemark,PJID,UnitID,BID,Kind,ProCoder,ApplyPerson) VALUES " & _
                                        " (" & From & ",'" & SqlText(strPJName) & "','" & SqlText(strPJModel) & "','" & SqlText(strPJUnit) & "'," & RealOut & "," & FirstPrice & _
                                        ",'" & SqlText(dgvResult.CurrentRow.Cells(6).Value) & "',100," & FirstPrice & "," & RealOut * FirstPrice & _
                                        ",'" & SqlText(PostilNumber) & "'" & ",'" & SqlText(strRemark) & "'," & tmpPJID & "," & strUnitID & "," & arrList.Item(4 * i + 2) & ",0" & _
                                        ",'" & SqlText(strSymbol) & "','" & SqlText(dgvResult.CurrentRow.Cells("申请人").Value) & "')"

                                execSQL(SQL)
                                '更新PJ中的实际数量
                                SQL = "UPDATE PJ SET Num = Num - " & RealOut * RateNum & " WHERE ID = " & tmpPJID & ""
                                SQL = SQL & " UPDATE WareHousePJNum SET Num = Num - " & RealOut * RateNum & " WHERE PJID = " & tmpPJID & " AND WHID = " & WHID & ""
                                SQL &= " UPDATE BDetail SET CurrentNum = CurrentNum - " & RealOut * RateNum & " WHERE ID = " & arrList.Item(4 * i + 2) & ""
                                execSQL(SQL)

                                TotalPrice = TotalPrice + (RealOut * FirstPrice)                           '统计总额

                            Else

                                SQL = "INSERT INTO Detail (SID,Name,Type,Unit,Num,Price,ProductNum,PayPercent,OneSum,RealPrice,PostilNumber,InputRemark,PJID,UnitID,BID,Kind,ProCoder,ApplyPerson) VALUES " & _
                                        " (" & From & ",'" & SqlText(strPJName) & "','" & SqlText(strPJModel) & "','" & SqlText(strPJUnit) & "'," & RealOut & "," & FirstPrice & _
                                        ",'" & SqlText(dgvResult.CurrentRow.Cells(6).Value) & "',100," & FirstPrice & "," & RealOut * FirstPrice & _
                                        ",'" & SqlText(PostilNumber) & "'" & ",'" & SqlText(strRemark) & "'," & tmpPJID & "," & strUnitID & "," & arrList.Item(4 * i + 2) & ",1" & _
                                        ",'" & SqlText(strSymbol) & "','" & SqlText(dgvResult.CurrentRow.Cells("申请人").Value) & "')"

                                execSQL(SQL)
                                '更新PJ中的实际数量
                                SQL = "UPDATE PJ SET Num = Num - " & RealOut * RateNum & " WHERE ID = " & tmpPJID & ""
                                SQL = SQL & " UPDATE WareHousePJNum SET Num = Num - " & RealOut * RateNum & " WHERE PJID = " & tmpPJID & " AND WHID = " & WHID & ""
                                SQL &= " Update OUTRefundingDetail Set AgainINNum=AgainINNum +(" & RealOut * RateNum & " / (Select Formula From Unit where ID=(Select UnitID from OUTRefundingDetail where ID=" & arrList.Item(4 * i + 2) & "))) , CurrentNum=CurrentNum-" & RealOut * RateNum & " where ID=" & arrList.Item(4 * i + 2) & " "

                                execSQL(SQL)
                                TotalPrice = TotalPrice + (RealOut * FirstPrice)                           '统计总额
                            End If
                        Next i

                    Case 3

                    End Select

                    ' For a new bill, the header is rebuilt from the sum of RealPrice over all
                    ' Detail lines with SID = From. Sub and Priced both get that sum, Invoice
                    ' copies the row's own BillNo column, IsSell becomes 2, and the current user
                    ' and warehouse are recorded.
                    If kind <> 1 Then
                        SQL = " UPDATE S SET CName ='" & SqlText(strDepartment) & "',Person ='" & SqlText(strRequestPerson) & "',SDate =GETDATE()," & _
                                "EName ='" & SqlText(gUserName) & "',IsSell = 2,Remark ='领料审批'," & _
                                "WHID = " & WHID & "," & _
                                "Invoice = BillNo,Sub = D.A,Priced = D.A ,OTime =getdate()  " & _
                                "FROM (SELECT SID,SUM(RealPrice) A " & _
                                "FROM Detail D WHERE SID =" & From & " " & _
                                "GROUP BY SID) D " & _
                                "LEFT JOIN Sale S ON S.ID = D.SID " & _
                                "WHERE S.ID =" & From & ""
                        execSQL(SQL)
                    Else
                        ' For an existing sale, only Sub changes, increased by the total of the
                        ' lines written in this call.
                        SQL = " Update Sale Set Sub=Sub+ " & TotalPrice & _
                              " where ID=" & From & " "
                        execSQL(SQL)
                    End If
                    '更新申购单中的出库数量
                    SQL = "UPDATE NeedBooking SET Saled = 4 WHERE ID = " & NeedBookingID & ""

                    ' Sets the requisition's Saled status to 4 inside the same transaction, so it
                    ' is undone together with the stock changes if a later step fails.
                    execSQL(SQL)

                    ' Runs only when cell 18 holds a numeric value. The subquery uses "=", so if
                    ' more than one PreOutDetail row matches, SQL Server raises an error and the
                    ' whole issue is rolled back.
                    If Not (IsDBNull(dgvResult.CurrentRow.Cells(18).Value)) Then
                        If IsNumeric(dgvResult.CurrentRow.Cells(18).Value) Then
                            SQL = " Update preoutinfo Set ISout=1 where ID=(Select PreOutinfoID From PreOutDetail Where NeedBookingID = " & dgvResult.CurrentRow.Cells(18).Value & ") "
                            execSQL(SQL)
                        End If
                    End If

                    ' Reached only after every statement succeeded; the sale ID is returned to the
                    ' caller.
                    cnnGlobal.CommitTrans()  '提交事务
                    Return From

                End If


            Catch et As Exception
                ' After this handler, the function ends without a Return, so a failure also yields
                ' 0.
                If TransOpened Then cnnGlobal.RollbackTrans() '回滚事务
                If kind <> 1 Then
                    ' Removes the Sale row kept outside the transaction, matched on both ID and
                    ' BillNo.
                    modDataBase.executeSQL("DELETE FROM SALE WHERE ID = " & From & " AND BILLNO = '" & SqlText(BillNo) & "'")
                End If
                MsgBox(et.Message)
            End Try

        Else
            ' The stock check failed, so nothing has been written and no transaction was opened.
            MsgBox("【物品：" & strPJName & " ，规格型号：" & strPJModel & "】的库存不足，出库失败！")
            Return 0
        End If


    End Function

    '单引号转义，供拼接SQL文本使用
    Private Shared Function SqlText(ByVal value As Object) As String
        ' value & "" turns Nothing or DBNull into an empty string before CStr. Doubling each
        ' single quote keeps the text inside its '...' literal; for example, it's becomes it''s.
        Return Replace(CStr(value & ""), "'", "''")
    End Function

End Class
