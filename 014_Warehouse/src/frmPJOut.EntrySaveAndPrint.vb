Partial Public Class frmPJOut
    Inherits System.Windows.Forms.Form

    Private Sub SaleRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaleRadioButton.CheckedChanged, GetRadioButton.CheckedChanged
        ' Unchecking a radio button also raises this event, so only the newly checked one acts.
        ' Sale fills the list via getCName, the other mode via selectCustom.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        cboCustom.Text = ""
        If SaleRadioButton.Checked Then getCName() Else selectCustom()
    End Sub

    '销售客户：编码与电话
    Private Sub cboCustom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCustom.SelectedIndexChanged
        ' Code and phone are looked up only for sale customers in Hospital.
        If Not SaleRadioButton.Checked Then Exit Sub
        Dim dt As DataTable = ParamTable("select top 1 Isnull(NameCode,''),Isnull(Tel,'') from Hospital where Name=@p0", cboCustom.Text)
        If dt.Rows.Count = 0 Then Exit Sub
        txtCCoder.Text = dt.Rows(0)(0)
        txtCell.Text = dt.Rows(0)(1)
    End Sub

    '客户编码或电话处回车：选中该客户
    Private Sub txtCCoder_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCCoder.KeyUp, txtCell.KeyUp
        If e.KeyCode <> Keys.Enter Or CType(sender, TextBox).Text.Trim = "" Then Exit Sub
        ' One handler serves both boxes; the sender decides whether NameCode or Tel is matched.
        Dim dt As DataTable = ParamTable("select top 1 Name from Hospital where " & IIf(sender Is txtCCoder, "NameCode", "Tel") & "=@p0", CType(sender, TextBox).Text.Trim)
        If dt.Rows.Count = 0 Then
            MsgBox("没有此客户！")
            Exit Sub
        End If
        ' Checking Sale first lets the radio handler clear cboCustom before the found name is set;
        ' in the reverse order the name would be wiped.
        SaleRadioButton.Checked = True
        cboCustom.Text = dt.Rows(0)(0)
    End Sub

    '单号处回车：打开此单号的出库单
    Private Sub txtNO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNO.KeyUp
        If e.KeyCode <> Keys.Enter Or txtNO.Text.Trim = "" Then Exit Sub
        ' The number may match the invoice or the bill number; the newest ID wins.
        Dim dt As DataTable = ParamTable("select top 1 ID from Sale where Invoice=@p0 or BillNo=@p0 order by ID desc", txtNO.Text.Trim)
        If dt.Rows.Count = 0 Then Exit Sub
        strID = dt.Rows(0)(0)
        readDBInfo(strID)
        IsModify = True
    End Sub

    Private Sub cboFirst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFirst.SelectedIndexChanged
        ' While IsKindLoad is True, the cascading reloads are skipped.
        If IsKindLoad Then Exit Sub
        GetKind(cboKind, cboFirst.Text, 0)
        GetName(cboName, cboFirst.Text, "", 0)
    End Sub

    Private Sub cboKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKind.SelectedIndexChanged
        If IsKindLoad Then Exit Sub
        GetName(cboName, cboFirst.Text, cboKind.Text, 0)
    End Sub

    '选中物品：编码、单位、参考单价与有库存的批号
    Private Sub cboName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboName.SelectedIndexChanged
        If IsKindLoad Then Exit Sub
        Try
            ' Choosing an item resets pricing: list price rounded to UnitDigit, discount 100, and
            ' real price equal to the list price.
            Dim dt As DataTable = ParamTable("select top 1 ID,Isnull(Symbol,''),Isnull(Unit,''),Isnull(Price,0) from PJ where Name=@p0 and Isnull(IsDelete,0)=0 order by ID", cboName.Text)
            If dt.Rows.Count = 0 Then Exit Sub
            txtPCoder.Text = dt.Rows(0)(1)
            txtOneSum.Text = Math.Round(CDec(dt.Rows(0)(3)), UnitDigit)
            txtPercent.Text = "100"
            txtRealPrice.Text = txtOneSum.Text
            cboUnit.Items.Clear()
            For Each dr As DataRow In ParamTable("select Unit from Unit where PJID=@p0 order by ID", dt.Rows(0)(0)).Rows
                cboUnit.Items.Add(dr(0) & "")
            Next
            cboUnit.Text = dt.Rows(0)(2)
            ' An empty producer loads stocked batches from every producer.
            LoadPostil(CInt(dt.Rows(0)(0)), "")
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJOut", "cboName_SelectedIndexChanged", ex.Message)
        End Try
    End Sub

    Private Function CurrentPJID() As Integer
        Dim dt As DataTable = ParamTable("select top 1 ID from PJ where Name=@p0 and Isnull(IsDelete,0)=0 order by ID", cboName.Text)
        ' The lowest-ID non-deleted item with this name is returned, or 0 when none exists;
        ' btnSelect_Click treats 0 as no item.
        Return IIf(dt.Rows.Count = 0, 0, dt.Rows(0)(0))
    End Function

    '有库存的批号（按生产厂家）
    Private Sub LoadPostil(ByVal intPJID As Integer, ByVal strProducer As String)
        cboPostil.Items.Clear()
        ' Only batches with CurrentNum > 0 are listed. Null batch numbers become "", matching the
        ' Isnull comparisons in later queries.
        For Each dr As DataRow In ParamTable("select distinct Isnull(PostilNumber,'') from BDetail where PJID=@p0 and CurrentNum>0 and (@p1='' or Producer=@p1)", intPJID, strProducer).Rows
            cboPostil.Items.Add(dr(0))
        Next
        ' Selecting the first batch raises cboPostil_SelectedIndexChanged, which fills stock and
        ' batch details.
        If cboPostil.Items.Count > 0 Then cboPostil.SelectedIndex = 0
    End Sub

    Private Sub ProducerComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProducerComboBox.SelectedIndexChanged
        LoadPostil(CurrentPJID(), ProducerComboBox.Text)
    End Sub

    '选中批号：批号库存（按出库单位折算）、厂家、批准文号与日期
    Private Sub cboPostil_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPostil.SelectedIndexChanged, cboUnit.SelectedIndexChanged
        Try
            Dim intPJID As Integer = CurrentPJID()
            ' Stock sums CurrentNum over every stocked row of the batch. max(ID) is null when
            ' there are none.
            Dim dt As DataTable = ParamTable("select Isnull(sum(CurrentNum),0),max(ID),max(Producer),max(ApprovePostilNumber),max(EndUseDateTime) from BDetail where PJID=@p0 and CurrentNum>0 and Isnull(PostilNumber,'')=@p1", _
                                             intPJID, cboPostil.Text)
            Dim dtUnit As DataTable = ParamTable("select ID,Formula from Unit where PJID=@p0 and Unit=@p1 and Formula>0", intPJID, cboUnit.Text)
            ' A missing or non-positive formula counts as 1. Otherwise 240 base units with formula
            ' 12 show as 20 in the chosen unit, rounded to NumDigit.
            Dim decFormula As Decimal = IIf(dtUnit.Rows.Count = 0, 1, dtUnit.Rows(0)(1))
            txtPostilPJNum.Text = Math.Round(CDec(dt.Rows(0)(0)) / decFormula, NumDigit)
            labUnit.Text = cboUnit.Text
            lbCurrentUnit.Text = cboUnit.Text
            lblTKUnit.Text = cboUnit.Text
            ' With no stock rows the quantity shows 0, and the producer, approval number and
            ' expiry keep their old values.
            If IsDBNull(dt.Rows(0)(1)) Then Exit Sub
            ' The producer is filled only when empty, so a producer the user picked stays.
            If ProducerComboBox.Text = "" Then ProducerComboBox.Text = dt.Rows(0)(2) & ""
            ApprovePostilTextBox.Text = dt.Rows(0)(3) & ""
            If IsDate(dt.Rows(0)(4)) Then EndUseDateTimePicker.Value = dt.Rows(0)(4)
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJOut", "cboPostil_SelectedIndexChanged", ex.Message)
        End Try
    End Sub

    Private Sub cboPostil_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPostil.KeyUp
        ' Pressing Enter reruns the lookup for a batch number typed by hand.
        If e.KeyCode = Keys.Enter Then cboPostil_SelectedIndexChanged(sender, e)
    End Sub

    '物品编码或条形码处回车：选中该物品（条形码并选中其批号）
    Private Sub txtPCoder_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPCoder.KeyUp, BarcodeTextBox.KeyUp
        If e.KeyCode <> Keys.Enter Or CType(sender, TextBox).Text.Trim = "" Then Exit Sub
        Dim dt As DataTable
        If sender Is BarcodeTextBox Then
            ' A barcode finds both the item and its batch through BDetail; an item code finds only
            ' the item, with a null batch.
            dt = ParamTable("select top 1 PJ.Name,Isnull(BD.PostilNumber,'') from BDetail BD join PJ on PJ.ID=BD.PJID where BD.Barcode=@p0", BarcodeTextBox.Text.Trim)
        Else
            dt = ParamTable("select top 1 Name,null from PJ where Symbol=@p0 and Isnull(IsDelete,0)=0", txtPCoder.Text.Trim)
        End If
        If dt.Rows.Count = 0 Then
            MsgBox("没有此物品！")
            Exit Sub
        End If
        If Not cboName.Items.Contains(dt.Rows(0)(0)) Then cboName.Items.Add(dt.Rows(0)(0))
        cboName.SelectedItem = dt.Rows(0)(0)
        ' Selecting the name already reloaded the batch list; the barcode's batch then overrides
        ' the first batch picked there.
        If Not IsDBNull(dt.Rows(0)(1)) Then cboPostil.Text = dt.Rows(0)(1)
        txtPJAmount.Focus()
    End Sub

    '折后单价 → 折扣
    Private Sub txtRealPrice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRealPrice.KeyUp
        ' Discount = real price / list price × 100, so 8.5 on 10 gives 85. It is skipped when the
        ' list price is 0.
        If Val(txtOneSum.Text) > 0 And IsNumeric(txtRealPrice.Text) Then txtPercent.Text = Math.Round(CDec(txtRealPrice.Text) / CDec(txtOneSum.Text) * 100, 2)
    End Sub

    Private Sub RdoNormal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdoNormal.CheckedChanged, rdoRefunding.CheckedChanged
        ' Refund quantity is editable only in refund mode, and is cleared otherwise.
        txtTKNum.Enabled = rdoRefunding.Checked
        If Not rdoRefunding.Checked Then txtTKNum.Text = ""
    End Sub

    '加入：录入区的物品（不超过批号库存）加入出库明细
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            Dim intPJID As Integer = CurrentPJID()
            If intPJID = 0 Then
                MsgBox("请选择物品！")
                Exit Sub
            End If
            If Not IsNumeric(txtPJAmount.Text) OrElse CDec(txtPJAmount.Text) <= 0 Then
                MsgBox("请输入正确的数量！")
                txtPJAmount.Focus()
                Exit Sub
            End If
            ' The limit is the unit-converted batch stock in txtPostilPJNum; a blank value reads
            ' as 0, so no quantity passes.
            If CDec(txtPJAmount.Text) > Val(txtPostilPJNum.Text) Then
                MsgBox("数量大于批号库存！")
                txtPJAmount.Focus()
                Exit Sub
            End If
            ' Val turns a non-numeric real price into 0 instead of throwing.
            Dim decReal As Decimal = CDec(Val(txtRealPrice.Text))
            ' One query returns the item Type, the Unit row ID for the chosen unit (null if
            ' unlisted), and the lowest-ID stocked BDetail row of the batch.
            Dim dtUnit As DataTable = ParamTable("select (select Type from PJ where ID=@p0),(select top 1 ID from Unit where PJID=@p0 and Unit=@p1)," & _
                                                 "(select top 1 ID from BDetail where PJID=@p0 and CurrentNum>0 and Isnull(PostilNumber,'')=@p2 order by ID)", intPJID, cboUnit.Text, cboPostil.Text)
            ' Amount = quantity × real price rounded to AmountDigit, so 3 × 8.5 gives 25.5. The
            ' row ends with an empty string, and btnSave_Click writes only rows whose ID cell is
            ' empty.
            dgv_Result.Rows.Add(txtPCoder.Text, cboName.Text, dtUnit.Rows(0)(0) & "", cboUnit.Text, txtPJAmount.Text, _
                                Val(txtOneSum.Text), Val(txtPercent.Text), decReal, Math.Round(CDec(txtPJAmount.Text) * decReal, AmountDigit), BarcodeTextBox.Text, _
                                ProducerComboBox.Text, cboPostil.Text, ApprovePostilTextBox.Text, "", EndUseDateTimePicker.Value.ToString("yyyy-MM-dd"), _
                                OutputRemarkTextBox.Text, intPJID, dtUnit.Rows(0)(1), _
                                dtUnit.Rows(0)(2), txtPostilPJNum.Text, IIf(rdoRefunding.Checked, 1, 0), "")
            btnCls_Click(sender, e)
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJOut", "btnSelect_Click", ex.Message)
        End Try
    End Sub

    Private Sub btnCls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCls.Click
        For Each ctl As Control In New Control() {txtPCoder, cboName, BarcodeTextBox, ProducerComboBox, cboPostil, txtPostilPJNum, ApprovePostilTextBox, txtPJAmount, _
                                                  txtOneSum, txtPercent, txtRealPrice, OutputRemarkTextBox, txtTKNum}
            ctl.Text = ""
        Next
        ' The batch list is emptied because it belongs to the item just cleared.
        cboPostil.Items.Clear()
        txtPCoder.Focus()
    End Sub

    '点中的出库明细显示到录入区
    Private Sub dgv_Result_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Result.CellClick
        If e.RowIndex < 0 Then Exit Sub
        With dgv_Result.Rows(e.RowIndex)
            txtPCoder.Text = .Cells("物品编码").Value & ""
            cboName.Text = .Cells("名称").Value & ""
            cboUnit.Text = .Cells("单位").Value & ""
            txtPJAmount.Text = .Cells("数量").Value & ""
            txtOneSum.Text = .Cells("单价").Value & ""
            txtPercent.Text = .Cells("折扣").Value & ""
            txtRealPrice.Text = .Cells("折后单价").Value & ""
            cboPostil.Text = .Cells("批号").Value & ""
            OutputRemarkTextBox.Text = .Cells("备注").Value & ""
        End With
    End Sub

    '改了数量、折扣或折后单价：重算金额
    Private Sub dgv_Result_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Result.CellEndEdit
        If e.RowIndex < 0 Then Exit Sub
        With dgv_Result.Rows(e.RowIndex)
            ' Only a discount edit recomputes real price (10 × 85 / 100 = 8.5). The amount is
            ' recomputed after any edit, so quantity 3 then gives 25.5.
            If dgv_Result.Columns(e.ColumnIndex).Name = "折扣" Then .Cells("折后单价").Value = Math.Round(Val(.Cells("单价").Value & "") * Val(.Cells("折扣").Value & "") / 100, UnitDigit)
            .Cells("金额").Value = Math.Round(Val(.Cells("数量").Value & "") * Val(.Cells("折后单价").Value & ""), AmountDigit)
        End With
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If dgv_Result.CurrentRow IsNot Nothing Then dgv_Result.Rows.Remove(dgv_Result.CurrentRow)
    End Sub

    '保存：新单先取出库单号（CK，退货为 TK），未保存的明细记入 Detail，其批号（_BID）、物品与仓库的库存按出库数量（折成基本单位）减少，
    '再写出库单的客户、日期、仓库、合计与已付款（IsSell：1 销售，0 领用）；勾选自动打印时打印出库清单
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If dgv_Result.Rows.Count = 0 Then
            MsgBox("请加入出库信息！")
            Exit Sub
        End If
        If cboCustom.Text = "" Then
            MsgBox(IIf(SaleRadioButton.Checked, "请选择客户！", "请选择部门！"))
            cboCustom.Focus()
            Exit Sub
        End If
        Try
            ' An empty strID gives 0 and so a new bill. A sale number the user typed wins over the
            ' generated one.
            Dim intSID As Integer = Val(strID)
            If intSID = 0 Then
                Dim strBillNo As String = AutoGetBillNo(intSID, 1, chkIsback.Checked)
                If txtSaleNo.Text.Trim = "" Then txtSaleNo.Text = strBillNo
            End If
            For Each dgvRow As DataGridViewRow In dgv_Result.Rows
                ' Rows whose ID is already set were written by an earlier save and are skipped, so
                ' their stock is not deducted twice.
                If dgvRow.Cells("ID").Value & "" <> "" Then Continue For
                With dgvRow
                    ' @n = quantity × unit formula (1 without a Unit row), so 2 boxes of 12 deduct
                    ' 24 from the batch row, the PJ total and the storage (@p19). The insert's new
                    ' identity fills the ID cell. RealPrice receives the row amount.
                    .Cells("ID").Value = ParamScalar("declare @n decimal(18,4) set @n=@p7*Isnull((select Formula from Unit where ID=@p6),1) " & _
                        "update BDetail set CurrentNum=CurrentNum-@n where ID=@p1 update PJ set Num=Num-@n where ID=@p2 " & _
                        "update WareHousePJNum set Num=Num-@n where PJID=@p2 and WHID=@p19 " & _
                        "insert into Detail (SID,BID,PJID,Name,Type,Unit,UnitID,Num,Price,PayPercent,OneSum,RealPrice,Kind,ProCoder,Barcode,Producer,PostilNumber,EndUseDateTime,InputRemark) " & _
                        "values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16,@p17,@p18) select SCOPE_IDENTITY()", _
                        intSID, .Cells("_BID").Value, .Cells("PJID").Value, .Cells("名称").Value, .Cells("规格").Value, .Cells("单位").Value, .Cells("UnitID").Value, _
                        Val(.Cells("数量").Value & ""), Val(.Cells("单价").Value & ""), Val(.Cells("折扣").Value & ""), Val(.Cells("折后单价").Value & ""), _
                        Val(.Cells("金额").Value & ""), .Cells("ISKind").Value, .Cells("物品编码").Value, .Cells("条形码").Value, .Cells("生产厂家").Value, _
                        .Cells("批号").Value, .Cells("有效期").Value, .Cells("备注").Value, cbo_Storage.SelectedValue)
                End With
            Next
            ' Sub sums RealPrice over every Detail row of the bill, including rows from earlier
            ' saves; EName is the current user.
            ParamExecute("update Sale set BillNo=@p1,Invoice=@p2,SDate=@p3,CName=@p4,EName=@p5,WHID=@p6,Sub=(select sum(RealPrice) from Detail where SID=@p0)," & _
                         "Priced=@p7,IsSell=@p8,OTime=getdate(),Remark=@p9 where ID=@p0", intSID, txtSaleNo.Text.Trim, txtNO.Text.Trim, dtpDate.Value, cboCustom.Text, _
                         gUserName, cbo_Storage.SelectedValue, Val(txtPriced.Text), IIf(SaleRadioButton.Checked, 1, 0), txtRemark.Text.Trim)
            ' Keeping the bill ID makes the next save update this same bill instead of starting a
            ' new one.
            strID = intSID
            showMSG("出库成功")
            ' Printing happens only after all database writes succeed.
            If chkAutoPrint.Checked Then pdoc.Print()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJOut", "btnSave_Click", ex.Message)
        End Try
    End Sub

    '出库清单：客户、明细（名称、规格、单位、数量、折后单价、金额、批号）与合计
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage, OldPrintDocument.PrintPage
        ' Title, customer line, header and grid rows go at fixed offsets from the left margin,
        ' with each row 20 lower. The total is summed from the printed 金额 cells, so 25.5 and 10
        ' give 35.5.
        Dim g As Graphics = e.Graphics
        Dim font12 As New Font("Arial", 10)
        Dim x As Integer = e.MarginBounds.Left, y As Integer = e.MarginBounds.Top
        Dim arrX() As Integer = {0, 160, 300, 360, 430, 520, 620}
        Dim arrCol() As String = {"名称", "规格", "单位", "数量", "折后单价", "金额", "批号"}
        Dim decSum As Decimal = 0
        g.DrawString(g_strCaption & "出库单  " & txtSaleNo.Text, New Font("Arial", 16), Brushes.Black, x, y)
        y += 40
        g.DrawString(IIf(SaleRadioButton.Checked, "客户：", "部门：") & cboCustom.Text & "    日期：" & dtpDate.Value.ToString("yyyy-MM-dd"), font12, Brushes.Black, x, y)
        y += 25
        For i As Integer = 0 To arrCol.Length - 1
            g.DrawString(arrCol(i), font12, Brushes.Black, x + arrX(i), y)
        Next
        For Each dgvRow As DataGridViewRow In dgv_Result.Rows
            y += 20
            For i As Integer = 0 To arrCol.Length - 1
                g.DrawString(dgvRow.Cells(arrCol(i)).Value & "", font12, Brushes.Black, x + arrX(i), y)
            Next
            decSum += Val(dgvRow.Cells("金额").Value & "")
        Next
        y += 30
        g.DrawString("合计：" & decSum & "    备注：" & txtRemark.Text & "    操作员：" & gUserName, font12, Brushes.Black, x, y)
    End Sub
End Class
