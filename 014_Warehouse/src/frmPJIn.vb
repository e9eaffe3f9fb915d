' Lets a user record incoming stock from a grid of item rows plus header text boxes, either as a
' new pending entry or as edits to an existing purchase. The pre-save button checks the header
' boxes and the grid, and sums grid column 5 into a total. It rejects barcodes already in BDetail
' and invoices already in Buy, then inside one transaction writes a prepareBuy header, one
' prepareBDetail row per grid row and a QualityCheck link. SaveExistContent first runs JudeDetail,
' then updates the Buy record named by strID and its BDetail rows in one transaction.
' WareHouse_ID, BuyKind_ID and intFloatDigits are shared form state read by these methods.
Imports ADODB

Partial Public Class frmPJIn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the Buy ID that SaveExistContent edits; it is passed through CLng, so it must be
    ''' numeric text when that method runs.
    ''' </summary>
    Public strID As String  '发票ID
    ''' <summary>
    ''' Items are joined with commas and placed as-is inside an SQL IN list, so each item must
    ''' already be valid list syntax. The list must not be Nothing when the pre-save path reads its
    ''' Count.
    ''' </summary>
    Public QCNumberList As ArrayList  '检验单号
    ''' <summary>
    ''' Set True when btnpreSave_Click reaches its end without an exception and False when an
    ''' exception is caught. Validation exits and a failed QualityCheck update leave it unchanged.
    ''' </summary>
    Public IsInHouse As Boolean

    ''' <summary>
    ''' Written to the BuyKind column of both prepareBuy and Buy; GetID_BuyKind produces ids of this
    ''' kind.
    ''' </summary>
    Private BuyKind_ID As Integer
    ''' <summary>
    ''' Taken from cbo_Storage.SelectedValue and stored in prepareBuy.WHID.
    ''' </summary>
    Private WareHouse_ID As Integer
    ''' <summary>
    ''' While True, selection changes in cbo_Storage do not update WareHouse_ID.
    ''' </summary>
    Private IsWareHouseLoad As Boolean  '仓库是否已加载
    ''' <summary>
    ''' Number of decimal places used when rounding the line total in txtPrice_KeyUp.
    ''' </summary>
    Private intFloatDigits As Integer  '指定小数位数

    Friend WithEvents cboPName As System.Windows.Forms.ComboBox
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtSub As System.Windows.Forms.TextBox
    Friend WithEvents txtPriced As System.Windows.Forms.TextBox
    Friend WithEvents txtNO As System.Windows.Forms.TextBox
    Friend WithEvents ProviderJudgeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox

    '预入库
    Private Sub btnpreSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpreSave.Click
        ' The last grid row is left out everywhere in this file, so a grid with fewer than two
        ' rows has no item rows.
        If dgv_Result.Rows.Count - 2 < 0 Then
            MsgBox("请加入入库信息！")
            Exit Sub
        End If

        If txtSub.Text = "" Then
            MsgBox("请输入总价！")
            txtSub.Focus()
            Exit Sub
        ElseIf IsNumeric(txtSub.Text) = False Then
            MsgBox("请输入正确的总价！")
            txtSub.Focus()
            Exit Sub
        End If
        If txtPriced.Text = "" Then
            MsgBox("请输入已付款！")
            txtPriced.Focus()
            Exit Sub
        ElseIf IsNumeric(txtPriced.Text) = False Then
            MsgBox("请输入正确的已付款！")
            txtPriced.Focus()
            Exit Sub
        End If

        If cboPName.Text = "" Then
            MsgBox("请选择供货商名称！")
            cboPName.Focus()
            Exit Sub
        End If

        If cbo_Storage.Text = "" Then
            MsgBox("请选择入库仓库！")
            cbo_Storage.Focus()
            Exit Sub
        End If

        ' The length is measured on the text, so signs and the decimal point count too:
        ' "1234567890.12" has 13 characters and is refused.
        If txtSub.Text.Length > 12 Then
            MsgBox("输入的金额过大，请分批入库！")
            txtSub.Focus()
            Exit Sub
        End If

        If txtPriced.Text.Length > 12 Then
            MsgBox("输入的已付金额过大，请分批入库！")
            txtPriced.Focus()
            Exit Sub
        End If
        Dim TotalSub As Decimal

        Dim intID As Integer  '入库发票ID
        Dim strSQL As String
        Dim strQCNumber As String
        Dim rs As Recordset
        Dim blnInTrans As Boolean = False
        Try
            rs = New Recordset
            TotalSub = 0
            ' The stored header total comes from the grid, not from txtSub, and blank subtotal
            ' cells count as zero. For example, rows holding 10.5, blank and 4 give 14.5.
            For i = 0 To dgv_Result.Rows.Count - 2
                If IsNothing(dgv_Result.Rows.Item(i).Cells(5).Value) = True OrElse IsDBNull(dgv_Result.Rows.Item(i).Cells(5).Value) = True OrElse _
                    dgv_Result.Rows.Item(i).Cells(5).Value.ToString = "" Then
                    TotalSub = TotalSub + 0
                Else
                    TotalSub = TotalSub + CDec(dgv_Result.Rows.Item(i).Cells(5).Value.ToString)
                End If
            Next
            ' Barcodes are checked against existing BDetail rows only when g_blnSearch is False,
            ' and the first duplicate stops the save before any write.
            If g_blnSearch = False Then
                '如果有条码验证条码是否已经存在
                For i = 0 To dgv_Result.Rows.Count - 2
                    If dgv_Result.Rows.Item(i).Cells(6).Value <> "" Then
                        strSQL = "select Barcode from BDetail where Barcode = '" & Replace(CStr(dgv_Result.Rows.Item(i).Cells(6).Value), "'", "''") & "'"
                        ' One Recordset object is reused for every query, so each Open is matched
                        ' by a Close on every path before the next Open.
                        rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        If rs.RecordCount > 0 Then
                            rs.Close()
                            MsgBox("条形码【" & dgv_Result.Rows.Item(i).Cells(6).Value & "】重复，请重新添加！", MsgBoxStyle.Information, "温馨提示")
                            BarcodeTextBox.Focus()
                            Exit Sub
                        End If
                        rs.Close()
                    End If
                Next
            End If
            ' When g_blnSearch is True nothing is written, yet IsInHouse is still set True below.
            If g_blnSearch = True Then
            Else
                ' A non-blank invoice number must not already exist in Buy; this check also runs
                ' before the transaction starts.
                If Trim(txtNO.Text) <> "" Then
                    strSQL = "select * from Buy where Invoice = '" & Replace(Trim(txtNO.Text), "'", "''") & "'"
                    rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    If rs.RecordCount > 0 Then
                        rs.Close()
                        MsgBox("发票号码重复！")
                        txtNO.Focus()
                        Exit Sub
                    End If
                    rs.Close()
                End If
                ' blnInTrans records that a transaction is open, so the commit and the Catch
                ' rollback act only when BeginTrans has run.
                cnnGlobal.BeginTrans()
                blnInTrans = True
                ' Opening "top 1" just yields an updatable recordset for AddNew; the existing row
                ' it returns is not used.
                strSQL = "select top 1 * from prepareBuy"
                rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs.Fields("EName").Value = gUserName
                rs.Fields("BDate").Value = Date.Now.ToString
                rs.Fields("PName").Value = Trim(cboPName.Text)
                rs.Fields("Remark").Value = Trim(txtRemark.Text)
                rs.Fields("ProviderRemark").Value = Trim(ProviderJudgeComboBox.Text)
                rs.Fields("Sub").Value = TotalSub
                rs.Fields("isin").Value = 0
                rs.Fields("WHID").Value = WareHouse_ID
                rs.Fields("BuyKind").Value = BuyKind_ID
                If Trim(txtPriced.Text) <> "" Then
                    rs.Fields("Priced").Value = Trim(txtPriced.Text)
                End If
                If Trim(txtNO.Text) <> "" Then
                    rs.Fields("Invoice").Value = Trim(txtNO.Text)
                End If
                rs.Update()
                ' The new header ID is read after Update, and it becomes the BID of every detail
                ' row and of the QualityCheck rows.
                intID = rs.Fields("ID").Value
                rs.Close()
                strQCNumber = ""
                ' Builds the IN list text, for example items A1 and B2 give "A1,B2".
                For i = 0 To QCNumberList.Count - 1
                    If strQCNumber = "" Then
                        strQCNumber = QCNumberList.Item(i)
                    Else
                        strQCNumber = strQCNumber & "," & QCNumberList.Item(i)
                    End If
                Next

                ' Grid columns map to fields as 0 Name, 1 Type, 2 Unit, 3 Num, 4 Price, 5 Sub, 6
                ' Barcode, 7 Producer, 8 PostilNumber, 9 ApprovePostilNumber, 10 ProduceDateTime,
                ' 11 EndUseDateTime, 12 InputRemark and 13 PJID. Blank optional cells are skipped
                ' and leave the field unset. A cell whose Value is Nothing makes ToString throw,
                ' and the Catch then rolls back the whole save.
                For i = 0 To dgv_Result.Rows.Count - 2
                    strSQL = "select top 1 * from prepareBDetail"
                    rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    rs.AddNew()
                    rs.Fields("Name").Value = dgv_Result.Rows.Item(i).Cells(0).Value
                    rs.Fields("Type").Value = dgv_Result.Rows.Item(i).Cells(1).Value
                    If Trim(dgv_Result.Rows.Item(i).Cells(3).Value.ToString) <> "" Then
                        rs.Fields("Num").Value = dgv_Result.Rows.Item(i).Cells(3).Value
                    End If

                    rs.Fields("Unit").Value = dgv_Result.Rows.Item(i).Cells(2).Value
                    If Trim(dgv_Result.Rows.Item(i).Cells(4).Value.ToString) <> "" Then
                        rs.Fields("Price").Value = dgv_Result.Rows.Item(i).Cells(4).Value
                    End If

                    If Trim(dgv_Result.Rows.Item(i).Cells(6).Value.ToString) <> "" Then
                        rs.Fields("Barcode").Value = dgv_Result.Rows.Item(i).Cells(6).Value
                    End If

                    If Trim(dgv_Result.Rows.Item(i).Cells(7).Value.ToString) <> "" Then
                        rs.Fields("Producer").Value = dgv_Result.Rows.Item(i).Cells(7).Value
                    End If

                    If Trim(dgv_Result.Rows.Item(i).Cells(8).Value.ToString) <> "" Then
                        rs.Fields("PostilNumber").Value = dgv_Result.Rows.Item(i).Cells(8).Value
                    End If

                    If Trim(dgv_Result.Rows.Item(i).Cells(9).Value.ToString) <> "" Then
                        rs.Fields("ApprovePostilNumber").Value = dgv_Result.Rows.Item(i).Cells(9).Value
                    End If

                    If Trim(dgv_Result.Rows.Item(i).Cells(10).Value.ToString) <> "" Then
                        rs.Fields("ProduceDateTime").Value = dgv_Result.Rows.Item(i).Cells(10).Value
                    End If
                    If dgv_Result.Rows.Item(i).Cells(11).Value Is Nothing Then
                    ElseIf Trim(dgv_Result.Rows.Item(i).Cells(11).Value) <> "" Then
                        rs.Fields("EndUseDateTime").Value = Trim(dgv_Result.Rows.Item(i).Cells(11).Value)
                    End If

                    If Trim(dgv_Result.Rows.Item(i).Cells(12).Value.ToString) <> "" Then
                        rs.Fields("InputRemark").Value = dgv_Result.Rows.Item(i).Cells(12).Value
                    End If

                    If Trim(dgv_Result.Rows.Item(i).Cells(5).Value.ToString) <> "" Then
                        rs.Fields("Sub").Value = dgv_Result.Rows.Item(i).Cells(5).Value
                    End If
                    rs.Fields("PJID").Value = dgv_Result.Rows.Item(i).Cells(13).Value
                    rs.Fields("BID").Value = intID
                    rs.Update()
                    rs.Close()
                Next
                ' QualityCheck is updated only when there are QC numbers. A failed update rolls
                ' back the header and details and exits before the commit.
                If QCNumberList.Count > 0 Then
                    strSQL = "update QualityCheck set " & _
                            "BID=" & intID & _
                            " where QCNumber in (" & strQCNumber & ")"
                    If executeSQL(strSQL) = True Then
                        showMSG("预入库成功")
                    Else
                        cnnGlobal.RollbackTrans()
                        showMSG("预入库失败！")
                        Exit Sub
                    End If
                Else
                    showMSG("预入库成功")
                End If
                ' The form and grid are cleared before CommitTrans runs.
                clsAll()

                dgv_Result.Rows.Clear()
            End If

            If blnInTrans Then cnnGlobal.CommitTrans()
            Me.IsInHouse = True
        Catch ex As Exception
            ' A rollback happens only if the transaction was started; exceptions during validation
            ' need no rollback.
            If blnInTrans Then cnnGlobal.RollbackTrans()
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & _
                   "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmPJIn", "btnpreSave_Click", Err.Description)
            Me.IsInHouse = False
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the line total on each key release in the price box, skipping it while either box
    ''' is blank or exactly "0". For example, 3 × 1.25 with intFloatDigits = 1 gives 3.75, which
    ''' rounds away from zero to 3.8. Non-numeric text makes CDbl throw, and the error is shown and
    ''' logged.
    ''' </summary>
    Private Sub txtPrice_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyUp
        Try
            If txtNum.Text <> "" And Trim(txtNum.Text) <> "0" And txtPrice.Text <> "" And Trim(txtPrice.Text) <> "0" Then
                txtDetailTotal.Text = CStr(Math.Round(CDbl(Trim(txtNum.Text)) * CDbl(Trim(txtPrice.Text)), intFloatDigits, MidpointRounding.AwayFromZero))
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & _
                   "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmPJIn", "txtPrice_KeyUp", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a warehouse id by exact name, with single quotes doubled so the name stays inside
    ''' the SQL literal.
    ''' </summary>
    Function GetID_WareHouse(ByVal WareHouse_Name As String) As Integer
        Dim strSQL As String
        strSQL = "select id from WareHouse where name ='" & Replace(WareHouse_Name, "'", "''") & "'"
        Return GetFirstRecord(strSQL, 1, 0)
    End Function

    Function GetID_BuyKind(ByVal BuyKind As String) As Integer
        Dim strSQL As String
        Dim ds As New DataSet

        strSQL = "select id from systemset where kind ='BuyKind' and value1 ='" & Replace(BuyKind, "'", "''") & "'"
        ds = GetDataResult(strSQL)
        If IsDBNull(ds) = True Or ds.Tables.Count = 0 Or ds.Tables(0).Rows.Count = 0 Then
            strSQL = "INSERT INTO Systemset (Kind,Value1) VALUES ('BuyKind','" & Replace(BuyKind, "'", "''") & "') Select @@IDENTITY "
            ds = GetDataResult(strSQL)
            If ds.Tables(0).Rows.Count <= 0 Then
                Return 0
            End If
        End If
        Return ds.Tables(0).Rows(0)(0)
    End Function

    ''' <summary>
    ''' While IsWareHouseLoad is True the handler exits at once, so WareHouse_ID keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub cbo_Storage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Storage.SelectedIndexChanged
        Try
            If IsWareHouseLoad Then Exit Sub
            WareHouse_ID = cbo_Storage.SelectedValue
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Any cell click calls showInfo; errors are shown, logged and swallowed.
    ''' </summary>
    Private Sub dgv_Result_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Result.CellClick
        Try
            showInfo()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & _
                   "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmPJIn", "dgv_Result_CellClick", Err.Description)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns 1 at the first invalid row, after showing a message, and 0 otherwise. Rows without
    ''' an ID are skipped, so only rows that carry one are checked. Their 单价 and 小计 cells must be
    ''' present, numeric and not negative.
    ''' </summary>
    Private Function JudeDetail()
        Dim intItem As Integer
        JudeDetail = 0
        intItem = 0
        For intItem = 0 To Me.dgv_Result.Rows.Count - 2
            If IsNothing(Me.dgv_Result.Rows.Item(intItem).Cells("ID").Value) Then
                Continue For
            ElseIf IsDBNull(Me.dgv_Result.Rows.Item(intItem).Cells("ID").Value) Then
                Continue For
            ElseIf IsNothing(Me.dgv_Result.Rows.Item(intItem).Cells("单价").Value) _
                Or IsNothing(Me.dgv_Result.Rows.Item(intItem).Cells("小计").Value) Then
                MsgBox("明细信息未填写完整！")
                Return 1
            ElseIf IsDBNull(Me.dgv_Result.Rows.Item(intItem).Cells("单价").Value) _
                Or IsDBNull(Me.dgv_Result.Rows.Item(intItem).Cells("小计").Value) Then
                MsgBox("明细信息未填写完整！")
                Return 1
            ElseIf Not IsNumeric(Me.dgv_Result.Rows.Item(intItem).Cells("单价").Value) _
                Or Not IsNumeric(Me.dgv_Result.Rows.Item(intItem).Cells("小计").Value) Then
                MsgBox("明细信息未填写完整！")
                Return 1
            ElseIf Me.dgv_Result.Rows.Item(intItem).Cells("单价").Value < 0 _
                Or Me.dgv_Result.Rows.Item(intItem).Cells("小计").Value < 0 Then
                MsgBox("请输入正确的单价或小计！")
                Return 1
            End If
        Next
    End Function
    ''' <summary>
    ''' Edits an existing purchase: the Price and Sub of each detail row with an ID, then the Buy
    ''' header, all in one transaction.
    ''' </summary>
    Private Sub SaveExistContent()
        Dim strSQL As String
        Dim intItem As Integer
        Dim objRecord As New Recordset
        Dim doubSubTotal As Double
        strSQL = ""
        intItem = 0
        doubSubTotal = 0.0
        ' Validation runs before BeginTrans, so a failed check leaves no transaction open.
        If JudeDetail() = 1 Then Exit Sub

        cnnGlobal.BeginTrans()
        Try
        ' Rows without an ID are skipped here, as in JudeDetail.
        For intItem = 0 To dgv_Result.Rows.Count - 2
            If IsNothing(Me.dgv_Result.Rows.Item(intItem).Cells("ID").Value) Then
                Continue For
            ElseIf IsDBNull(Me.dgv_Result.Rows.Item(intItem).Cells("ID").Value) Then
                Continue For
            End If
            ' Matching on both ID and BID = strID limits edits to detail rows of this purchase.
            ' Fields are set only when exactly one row matches.
            strSQL = "select top 1 * from BDetail Where ID =" & CLng(dgv_Result.Rows.Item(intItem).Cells("ID").Value) & " And BID =" & CLng(Me.strID)
            objRecord.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If objRecord.RecordCount = 1 Then
                If Trim(dgv_Result.Rows.Item(intItem).Cells(4).Value.ToString) <> "" Then
                    objRecord.Fields("Price").Value = dgv_Result.Rows.Item(intItem).Cells(4).Value
                End If

                If Trim(dgv_Result.Rows.Item(intItem).Cells(5).Value.ToString) <> "" Then
                    objRecord.Fields("Sub").Value = dgv_Result.Rows.Item(intItem).Cells(5).Value
                End If
            End If
            objRecord.Update()
            objRecord.Close()
        Next
        ' The header lookup needs exactly one Buy row. Otherwise the detail edits above are rolled
        ' back too.
        strSQL = "select * from Buy where ID = '" & Replace(Me.strID, "'", "''") & "'"
        objRecord.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If objRecord.RecordCount = 1 Then
            objRecord.Fields("EName").Value = gUserName
            objRecord.Fields("PName").Value = Trim(cboPName.Text)
            objRecord.Fields("Remark").Value = Trim(txtRemark.Text)
            objRecord.Fields("ProviderRemark").Value = Trim(ProviderJudgeComboBox.Text)
            ' Unlike the pre-save path, the total here is taken straight from txtSub rather than
            ' summed from the grid.
            objRecord.Fields("Sub").Value = txtSub.Text
            objRecord.Fields("BuyKind").Value = BuyKind_ID
            If Trim(txtPriced.Text) <> "" Then
                objRecord.Fields("Priced").Value = Trim(txtPriced.Text)
            End If

            objRecord.Update()
        Else
            objRecord.Close()
            cnnGlobal.RollbackTrans()
            MsgBox("没有找到原记录！")
            Exit Sub
        End If
        objRecord.Close()
        cnnGlobal.CommitTrans()
        Catch ex As Exception
            ' The recordset is closed if still open before the rollback, so the shared connection
            ' is not left with an open cursor.
            If objRecord.State <> ObjectStateEnum.adStateClosed Then objRecord.Close()
            cnnGlobal.RollbackTrans()
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & _
                   "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmPJIn", "SaveExistContent", ex.Message)
            Exit Sub
        End Try
        ' Reached only after CommitTrans, because every failure path exits first.
        showMSG("修改成功")
    End Sub

End Class
