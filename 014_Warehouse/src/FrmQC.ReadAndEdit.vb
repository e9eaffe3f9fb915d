Partial Public Class FrmQC
    Inherits System.Windows.Forms.Form

    '新质检单号：服务器日期 yyyyMMdd + 当日三位流水，如 20240105003（纯数字，入库时按数字列出）
    Private Function GreateNumber() As String
        ' The date comes from the database server's getdate(), not the local clock, so every
        ' workstation numbers its checks from the same day.
        Dim strDay As String = CDate(GetFirstRecord("select getdate()", 0, 0)).ToString("yyyyMMdd")
        ' The LIKE prefix limits the search to today's numbers, and len=11 keeps numbers of any
        ' other length out of the maximum.
        Dim dt As DataTable = ParamTable("select max(QCNumber) from QualityCheck where QCNumber like @p0 and len(QCNumber)=11", strDay & "%")
        Dim intNo As Integer = 1
        ' With no check today, max() still returns one row holding DBNull; DBNull & "" gives "",
        ' IsNumeric fails and the count starts at 1. Example: a maximum of 20240105003 gives
        ' Substring(8) = "003", so the next number ends in 004.
        If dt.Rows.Count > 0 AndAlso IsNumeric(dt.Rows(0)(0) & "") Then intNo = CInt(CStr(dt.Rows(0)(0)).Substring(8)) + 1
        Return strDay & intNo.ToString("000")
    End Function

    '清空录入的内容（供应商列表保留），质检员为当前用户
    Private Sub ClearText()
        For Each ctl As Control In New Control() {cboPName, cboLinkman, txtTel, txtPhone, txtAddress, ProviderRemarkComboBox, txtWareHouse, _
                                                  BuyInAmountTextBox, QCSumAmountTextBox, PQCCountTextBox, QCPercentTextBox, PassPercentTextBox, DealMethodComboBox}
            ctl.Text = ""
        Next
        ' The contact list and listTel are cleared together because
        ' cboLinkman_SelectedIndexChanged looks up listTel by the combo's index.
        cboLinkman.Items.Clear()
        listTel.Clear()
        dgwBuyInDetail.Rows.Clear()
        dgwPJ.Rows.Clear()
        dgwQCContent.Rows.Clear()
        OKRadioButton.Checked = False
        NotOKRadioButton.Checked = False
        QCPersonTextBox.Text = gUserName
        ' Read sets this back to True after it loads a saved check.
        IsUpdate = False
    End Sub

    '打开已有的质检单
    Private Sub Read(ByVal intID As Integer)
        ' The dr(n) indexes below follow this select order, so any added column must go at the end
        ' or every index must shift.
        Dim dt As DataTable = ParamTable("select QCNumber,QCDate,QCPerson,ProviderName,ProviderPhone,ProviderCPerson,CPersonPhone,ProviderAddress,ProviderRemark," & _
                                         "BuyInAmount,QCAmount,PassAmount,(select Name from WareHouse where ID=WHID),IsInHouse,DealMethod,ReQCPerson from QualityCheck where ID=@p0", intID)
        ' An unknown ID leaves whatever the form already shows.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        txtAppNum.Text = dr(0) & ""
        ' A null date keeps the picker's current value.
        If Not IsDBNull(dr(1)) Then txtDate.Value = dr(1)
        QCPersonTextBox.Text = dr(2) & ""
        cboPName.Text = dr(3) & ""
        txtPhone.Text = dr(4) & ""
        cboLinkman.Text = dr(5) & ""
        txtTel.Text = dr(6) & ""
        txtAddress.Text = dr(7) & ""
        ProviderRemarkComboBox.Text = dr(8) & ""
        ' Val turns a null or empty amount into 0, so these boxes show 0 rather than a blank.
        BuyInAmountTextBox.Text = Val(dr(9) & "")
        QCSumAmountTextBox.Text = Val(dr(10) & "")
        PQCCountTextBox.Text = Val(dr(11) & "")
        txtWareHouse.Text = dr(12) & ""
        ' Checking these fires OKRadioButton_CheckedChanged, which clears DealMethodComboBox
        ' unless NotOK is checked. That is why the deal method is loaded after this line and not
        ' before it.
        OKRadioButton.Checked = Val(dr(13) & "") = 0
        NotOKRadioButton.Checked = Val(dr(13) & "") <> 0
        DealMethodComboBox.Text = dr(14) & ""
        cboCheck.Text = dr(15) & ""
        ' This runs only after all three amounts are loaded, because the percentages are derived
        ' from them.
        CountPercent()
        dgwBuyInDetail.Rows.Clear()
        ' Cells are filled by position from ItemArray, so the select order must match the grid's
        ' columns, with PJID last, as in AddPJ. The key is the check number just placed in
        ' txtAppNum.
        For Each drD As DataRow In ParamTable("select (select Symbol from PJ where ID=PJID),Name,Type,Unit,Price,Amount,Producer,BarCode,PostilNumber,ApprovePostilNumber," & _
                                              "ProduceDate,EndDate,Remark,PJID from QCBuyInDetail where QCNumber=@p0 order by ID", txtAppNum.Text).Rows
            dgwBuyInDetail.Rows.Add(drD.ItemArray)
        Next
        dgwPJ.Rows.Clear()
        ' PJID is the ninth cell here, the same position AddPJ uses, and the row ID follows it.
        For Each drD As DataRow In ParamTable("select Name,Type,Unit,Price,Producer,PiNumber,QCAmount,Remark,PJID,ID from QualityCheckDetail where QCID=@p0 order by ID", intID).Rows
            dgwPJ.Rows.Add(drD.ItemArray)
        Next
        dgwQCContent.Rows.Clear()
        For Each drD As DataRow In ParamTable("select QCContent,MQResult,IsOK from QualityCheckContent where QCID=@p0 order by ID", intID).Rows
            ' The first cell is the row count before the add, used as a sequence number. IsOK 0
            ' shows ×, and any other value shows √.
            dgwQCContent.Rows.Add(dgwQCContent.Rows.Count, drD(0), drD(1), IIf(Val(drD(2) & "") = 0, "×", "√"))
        Next
        IsUpdate = True
    End Sub

    '质检比例 = 质检数量 / 进货数量，合格率 = 合格数量 / 质检数量（百分数）
    Private Sub CountPercent()
        ' Example: 50 checked out of 200 bought gives 25.00%. When the bought amount is zero, the
        ' old text stays and no division happens.
        If Val(BuyInAmountTextBox.Text) > 0 Then QCPercentTextBox.Text = Format(Val(QCSumAmountTextBox.Text) / Val(BuyInAmountTextBox.Text) * 100, "0.00") & "%"
        ' Example: 45 passed out of 50 checked gives 90.00%.
        If Val(QCSumAmountTextBox.Text) > 0 Then PassPercentTextBox.Text = Format(Val(PQCCountTextBox.Text) / Val(QCSumAmountTextBox.Text) * 100, "0.00") & "%"
    End Sub

    '质检物品选择窗口选中的物品：同时加入进货明细与质检物品
    Public Sub AddPJ(ByVal intPJID As Integer, ByVal strSymbol As String, ByVal strName As String, ByVal strType As String, ByVal strUnit As String)
        ' Both grids get a row on every pick, so row i of each grid stays paired; mnuDelete_Click
        ' relies on that pairing.
        dgwBuyInDetail.Rows.Add(strSymbol, strName, strType, strUnit, "", "", "", "", "", "", "", "", "", intPJID)
        dgwPJ.Rows.Add(strName, strType, strUnit, "", "", "", "", "", intPJID)
    End Sub

    Private Sub AddBuyInDetailButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddBuyInDetailButton.Click
        Try
            ' A closed form is disposed and cannot be shown again, so a fresh instance is created.
            ' As the owner, this form keeps the picker displayed above it.
            If frmInPutQCInfo.IsDisposed Then frmInPutQCInfo = New frmInPutQCInfo
            frmInPutQCInfo.Owner = Me
            frmInPutQCInfo.Show()
            frmInPutQCInfo.Activate()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("FrmQC", "AddBuyInDetailButton_Click", ex.Message)
        End Try
    End Sub

    Private Sub OKRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKRadioButton.CheckedChanged, NotOKRadioButton.CheckedChanged
        ' Both radio buttons share this handler, so any change of the result refreshes the
        ' deal-method box.
        DealMethodComboBox.Enabled = NotOKRadioButton.Checked
        If Not NotOKRadioButton.Checked Then DealMethodComboBox.Text = ""
    End Sub

    Private Sub PQCCountTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PQCCountTextBox.KeyUp
        CountPercent()
    End Sub

    Private Sub cboLinkman_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLinkman.SelectedIndexChanged
        ' The bound check stops an index into listTel when the combo holds more items than there
        ' are phone entries.
        If cboLinkman.SelectedIndex >= 0 And cboLinkman.SelectedIndex < listTel.Count Then txtTel.Text = listTel(cboLinkman.SelectedIndex)
    End Sub

    '输入供应商名后回车：带出其联系人与电话
    Private Sub cboPName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPName.KeyUp
        ' Calling the selection handler directly makes Enter behave like picking a name from the
        ' list.
        If e.KeyCode = Keys.Enter Then cboPName_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ClearText()
            ' QC_ID is cleared before the new number is set, so the form is treated as a new
            ' check.
            QC_ID = ""
            txtAppNum.Text = GreateNumber()
            cboPName.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("FrmQC", "cmdNew_Click", ex.Message)
        End Try
    End Sub

    '删除所选的质检物品，及同一行的进货明细
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If dgwPJ.CurrentRow Is Nothing OrElse dgwPJ.CurrentRow.IsNewRow Then Exit Sub
        Dim intRow As Integer = dgwPJ.CurrentRow.Index
        dgwPJ.Rows.RemoveAt(intRow)
        ' The "- 1" leaves the grid's last row alone, so a paired buy-in row is removed only when
        ' one exists before that last row.
        If intRow < dgwBuyInDetail.Rows.Count - 1 Then dgwBuyInDetail.Rows.RemoveAt(intRow)
    End Sub

    '质检内容：按质检物品的名称取系统设置中的质检项目（Kind='QCContent'，Value1 物品名称，Value2 质检内容），已列出的不重复
    Private Sub mnuQCConte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQCConte.Click
        Try
            For Each dgvRow As DataGridViewRow In dgwPJ.Rows
                If dgvRow.IsNewRow Then Continue For
                ' Items are matched by the text in column 0 (the item name); settings with an
                ' empty Value2 are skipped.
                For Each dr As DataRow In ParamTable("select Value2 from SystemSet where Kind='QCContent' and Value1=@p0 and Isnull(Value2,'')<>'' order by ID", dgvRow.Cells(0).Value & "").Rows
                    Dim blnExist As Boolean = False
                    For Each dgvQC As DataGridViewRow In dgwQCContent.Rows
                        ' Column 1 holds the content, and column 0 is the sequence number, so
                        ' duplicates are judged by content alone.
                        If dgvQC.Cells(1).Value & "" = dr(0) Then blnExist = True
                    Next
                    If Not blnExist Then dgwQCContent.Rows.Add(dgwQCContent.Rows.Count, dr(0), "", "")
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("FrmQC", "mnuQCConte_Click", ex.Message)
        End Try
    End Sub

    Private Sub mnuQCdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQCdelete.Click
        If dgwQCContent.CurrentRow Is Nothing OrElse dgwQCContent.CurrentRow.IsNewRow Then Exit Sub
        dgwQCContent.Rows.RemoveAt(dgwQCContent.CurrentRow.Index)
    End Sub

    '输入质检单号后回车：打开该质检单
    Private Sub txtAppNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAppNum.KeyUp
        Try
            ' Both conditions are evaluated here, which is harmless because neither has side
            ' effects.
            If e.KeyCode <> Keys.Enter Or txtAppNum.Text.Trim = "" Then Exit Sub
            ' The number must match exactly after trimming; when nothing matches, the form stays
            ' unchanged.
            Dim dt As DataTable = ParamTable("select ID from QualityCheck where QCNumber=@p0", txtAppNum.Text.Trim)
            If dt.Rows.Count > 0 Then Read(dt.Rows(0)(0))
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("FrmQC", "txtAppNum_KeyUp", ex.Message)
        End Try
    End Sub

    '打印质检单（报表引擎，报表文件 report\QualityCheck.apt）
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Dim rs As New ADODB.Recordset
            ' Only the first eight dgwPJ columns, Name through Remark, go to the report, and their
            ' header texts become the field names the report reads.
            For i As Integer = 0 To 7
                rs.Fields.Append(dgwPJ.Columns(i).HeaderText, ADODB.DataTypeEnum.adVarChar, -1, ADODB.FieldAttributeEnum.adFldIsNullable)
            Next
            rs.Open()
            For Each dgvRow As DataGridViewRow In dgwPJ.Rows
                If dgvRow.IsNewRow Then Continue For
                rs.AddNew()
                For i As Integer = 0 To 7
                    rs.Fields(i).Value = dgvRow.Cells(i).Value & ""
                Next
            Next
            Dim rp As New ACRptEngineX.ACRptEngine
            rp.AddVariable("公司名称", g_strCaption & "质检单")
            rp.AddVariable("质检单号", txtAppNum.Text)
            rp.AddVariable("质检日期", txtDate.Value.ToString("yyyy-MM-dd"))
            rp.AddVariable("供应商", cboPName.Text)
            rp.AddVariable("进货数量", BuyInAmountTextBox.Text)
            rp.AddVariable("质检数量", QCSumAmountTextBox.Text)
            rp.AddVariable("合格数量", PQCCountTextBox.Text)
            ' When neither radio button is checked, the result prints empty.
            rp.AddVariable("质检结果", IIf(OKRadioButton.Checked, "合格", IIf(NotOKRadioButton.Checked, "不合格：" & DealMethodComboBox.Text, "")))
            rp.AddVariable("质检员", QCPersonTextBox.Text)
            rp.AddVariable("复检人", cboCheck.Text)
            rp.AddDataSet("dtDetail", rs)
            rp.SetReportFile(Application.StartupPath + "\report\QualityCheck.apt")
            rp.Preview()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("FrmQC", "btnPrint_Click", ex.Message)
        End Try
    End Sub
End Class
