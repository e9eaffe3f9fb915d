' Records incoming goods quality checks: on load it either shows an existing check through Read or
' prepares a blank form with provider, provider-judgement and checker lists plus a default date,
' inspector and generated number. Choosing a provider fills its contact fields and rebuilds the
' linkman list together with the parallel listTel phone list. Saving validates quantities and
' grids, then writes inside one cnnGlobal transaction a QualityCheck header, QCBuyInDetail rows
' keyed by the check number, and QualityCheckDetail and QualityCheckContent rows keyed by the new
' header ID. Closing, by button or otherwise, also closes frmInPutQCInfo, and the Closed handler
' resets the shared flags blnFrmQC and g_blnSearch.
Option Strict Off
Option Explicit On
Partial Public Class FrmQC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refills ProviderRemarkComboBox from SystemSet rows whose kind is ProviderJudge, clearing it
    ''' first so repeated calls do not duplicate entries.
    ''' </summary>
    Private Sub GetProviderJudge()
        Dim rstData As New ADODB.Recordset
        Dim strSql As String
        Dim i As Integer
        ProviderRemarkComboBox.Items.Clear()
        strSql = "select id, Value1 from SystemSet where kind='ProviderJudge'"
        rstData.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rstData.RecordCount > 0 Then
            rstData.MoveFirst()
            ' RecordCount sets the loop length, so each row is visited once after MoveFirst; an
            ' empty result leaves the combo empty.
            For i = 0 To rstData.RecordCount - 1
                ' Only the id column is tested for null; the Value1 column is added as it is.
                If Not IsDBNull(rstData.Fields(0).Value) Then
                    ProviderRemarkComboBox.Items.Add(rstData.Fields(1).Value)
                End If
                rstData.MoveNext()
            Next
        End If
        rstData.Close()
    End Sub

    Private Sub FrmQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim rstData As New ADODB.Recordset
            Dim strSql As String
            Dim i As Integer

            ' A non-empty QC_ID means an existing check is being shown, so Read fills the form and
            ' the handler returns before the provider, judgement and checker lists or the defaults
            ' are set; a non-numeric QC_ID makes CInt throw, which the Catch below reports.
            If QC_ID <> "" Then
                Call Read(CInt(QC_ID))
                Exit Sub
            End If
            Call GetProviderJudge()
            ' Provider names are trimmed before being listed, so the text later matched in
            ' cboPName_SelectedIndexChanged is the trimmed name.
            strSql = "select Name from Provide"
            rstData.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rstData.RecordCount > 0 Then
                rstData.MoveFirst()
                For i = 0 To rstData.RecordCount - 1
                    cboPName.Items.Add(Trim(rstData.Fields(0).Value))
                    rstData.MoveNext()
                Next
            End If
            rstData.Close()
            ' The date is defaulted only when neither g_blnSearch nor isFromSearch is set; in
            ' search mode txtDate keeps whatever the caller put there.
            If g_blnSearch = True Then

            Else
                If isFromSearch = False Then
                    txtDate.Text = getDateAndTime(7, Now, 1)
                End If
            End If
            Me.ActiveControl = Me.cboPName
            ' The inspector is always the logged-in user; the check number is generated only for a
            ' new, non-search entry.
            QCPersonTextBox.Text = gUserName
            If Me.isFromSearch = False Then
                txtAppNum.Text = GreateNumber()
            End If
            ' The checker list holds the OtherName of employees whose Worked value is 在职 (in
            ' service), ordered by name.
            ResultToCBO(cboCheck, "Select OtherName from Employ where Worked='在职' order by name", 0)
            ' Defaults the checker to the ReQCPerson of the newest check (highest id) that has a
            ' non-empty one, so the last used checker is proposed again.
            cboCheck.Text = GetFirstRecord("select top 1 Isnull(ReQCPerson,'') from QualityCheck where Isnull(ReQCPerson,'')<>'' order by id desc", 0, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Both the exception message and Err.Description are surfaced: the first to the user,
            ' the second to the error log.
            WriteErrLogFile("FrmQC", "FrmQC_Load", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Runs however the form closes, so the companion input form is closed and both shared flags
    ''' are reset to False even when the title bar is used instead of cmdClose.
    ''' </summary>
    Private Sub FrmQC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Not frmInPutQCInfo Is Nothing Then
            frmInPutQCInfo.Close()
        End If
        blnFrmQC = False
        g_blnSearch = False
    End Sub

    Private Sub cboPName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPName.SelectedIndexChanged
        ' An empty provider text would match no row, so nothing is looked up.
        If Me.cboPName.Text = "" Then Exit Sub
        Try
            Dim rstData As ADODB.Recordset
            Dim strSql As String
            Dim i As Integer
            Dim ID As String
            ID = ""
            rstData = New ADODB.Recordset
            ' Single quotes in the provider name are doubled so a name like O'Neil stays a valid
            ' SQL literal.
            strSql = "select Person,Tel,Phone,ID,Address from Provide where Name='" & Replace(cboPName.Text, "'", "''") & "'"
            rstData.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rstData.RecordCount > 0 Then
                rstData.MoveFirst()
                ' Each contact field is overwritten only when the column is not null; a null
                ' column leaves the previous provider's value in the box.
                If Not IsDBNull(rstData.Fields(0).Value) Then
                    cboLinkman.Text = Trim(rstData.Fields(0).Value)
                End If
                If Not IsDBNull(rstData.Fields(1).Value) Then
                    txtTel.Text = Trim(rstData.Fields(1).Value)
                End If
                If Not IsDBNull(rstData.Fields(2).Value) Then
                    txtPhone.Text = Trim(rstData.Fields(2).Value)
                End If
                ' ID is taken from the first matching row and later used unquoted, as a number, in
                ' the BLinkman query.
                ID = rstData.Fields(3).Value
                If Not IsDBNull(rstData.Fields(4).Value) Then
                    txtAddress.Text = rstData.Fields(4).Value
                End If
            End If
            rstData.Close()
            ' With no matching provider the linkman list and listTel keep their previous contents.
            If ID = "" Then Exit Sub
            ' cboLinkman.Items and listTel are cleared and filled in step: each row with a
            ' non-null Person adds one item to both, with "" for a null Tel, so listTel(n) is the
            ' phone for linkman item n; rows with a null Person add to neither.
            cboLinkman.Items.Clear()
            listTel.Clear()
            strSql = "select Person,Tel from BLinkman where PID=" & ID & ""
            rstData.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rstData.RecordCount > 0 Then
                For i = 0 To rstData.RecordCount - 1
                    If Not IsDBNull(rstData.Fields(0).Value) Then
                        cboLinkman.Items.Add(rstData.Fields(0).Value)
                        If Not IsDBNull(rstData.Fields(1).Value) Then
                            listTel.Add(rstData.Fields(1).Value)
                        Else
                            listTel.Add("")
                        End If
                    End If
                    rstData.MoveNext()
                Next
            End If
            rstData.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("FrmQC", "cboPName_SelectedIndexChanged", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closes the companion input form before this one; FrmQC_Closed repeats the check, which
        ' is harmless once it is closed.
        If Not frmInPutQCInfo Is Nothing Then
            frmInPutQCInfo.Close()
        End If
        Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The grids are read as having a trailing empty row: a count of 1 means no goods were
        ' entered, and every loop below stops at Count - 2 for the same reason.
        If dgwPJ.Rows.Count <= 1 Then
            MsgBox("请输入质检的物品信息！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
            Exit Sub
        End If
        If txtAppNum.Text.Trim = "" Then
            MsgBox("请输入质检单号！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
            txtAppNum.Clear()
            txtAppNum.Focus()
            Exit Sub
        Else
            Dim rstQC As New ADODB.Recordset
            Dim rstDetail As New ADODB.Recordset
            Dim rstPJ As New ADODB.Recordset
            Dim rstBuyin As New ADODB.Recordset
            Dim rstQCcontent As New ADODB.Recordset
            Dim strSql As String
            Dim i As Integer, j As Integer, k As Integer, UnitID As Integer
            Dim MaxID As Integer
            If cboPName.Text.Trim = "" Then
                MsgBox("请输入供应商！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                cboPName.Text = ""
                cboPName.Focus()
                Exit Sub
            End If

            ' Rules enforced in order: buy-in quantity > 0, passed quantity >= 0, then passed <=
            ' checked <= buy-in.
            If BuyInAmountTextBox.Text <> "" Then
                If CDec(BuyInAmountTextBox.Text) <= 0 Then
                    MsgBox("请正确输入进货数量！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                    BuyInAmountTextBox.Focus()
                    BuyInAmountTextBox.SelectAll()
                    Exit Sub
                End If
            Else
                MsgBox("请输入进货数量！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                BuyInAmountTextBox.Focus()
                Exit Sub
            End If
            If PQCCountTextBox.Text <> "" Then
                If CDec(PQCCountTextBox.Text) < 0 Then
                    MsgBox("请正确输入合格数量！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                    PQCCountTextBox.Focus()
                    PQCCountTextBox.SelectAll()
                    Exit Sub
                End If
            Else
                MsgBox("请输入合格数量！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                PQCCountTextBox.Focus()
                Exit Sub
            End If
            ' Example: buy-in 100 with checked 120 is rejected here; buy-in 100, checked 80,
            ' passed 90 is rejected by the next test; 100/80/75 passes both.
            If CDec(BuyInAmountTextBox.Text) < CDec(QCSumAmountTextBox.Text) Then
                MsgBox("质检数量不能大于进货数量！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                BuyInAmountTextBox.Focus()
                BuyInAmountTextBox.SelectAll()
                Exit Sub
            End If
            If CDec(QCSumAmountTextBox.Text) < CDec(PQCCountTextBox.Text) Then
                MsgBox("合格数量不能大于质检数量！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                PQCCountTextBox.Focus()
                PQCCountTextBox.SelectAll()
                Exit Sub
            End If
            ' One of the two result buttons must be chosen; the not-OK choice also requires a
            ' handling method below.
            If (OKRadioButton.Checked = False And NotOKRadioButton.Checked = False) Then
                MsgBox("请选择质检结果！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                Exit Sub
            End If
            If dgwQCContent.Rows.Count > 1 Then
                ' Every content row needs a mark in column 3, because the save maps that mark to
                ' IsOK.
                For i = 0 To dgwQCContent.Rows.Count - 2
                    If dgwQCContent.Rows(i).Cells(3).Value = "" Then
                        MsgBox("请确认质检内容是否合格！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                        Exit Sub
                    End If
                Next
            End If
            If NotOKRadioButton.Checked = True And DealMethodComboBox.Text.Trim = "" Then
                MsgBox("请输入或选择处理方式！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                NotOKRadioButton.Focus()
                Exit Sub
            End If

            ' Answering No leaves the form unchanged and nothing is written.
            If MsgBox("您确定质检信息无误并保存质检单【" & txtAppNum.Text & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then
                Exit Sub
            End If

            ' From here each exit path either rolls back or commits, so a check is stored with all
            ' its rows or not at all.
            cnnGlobal.BeginTrans()
            Try
                ' The duplicate-number test runs inside the transaction, right before the insert
                ' of the same number.
                strSql = "select * from QualityCheck where QCNumber='" & Replace(txtAppNum.Text, "'", "''") & "'"
                rstQC.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If rstQC.RecordCount > 0 Then
                    txtAppNum.Focus()
                    txtAppNum.SelectAll()
                    cnnGlobal.RollbackTrans()
                    rstQC.Close()
                    MsgBox("质检单号已存在，请重新输入！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                    Exit Sub
                Else
                    rstQC.AddNew()
                    ' The header's ware name is the name in the first goods row only.
                    rstQC.Fields("QCWareName").Value = dgwPJ.Rows(0).Cells(0).Value
                    rstQC.Fields("QCNumber").Value = txtAppNum.Text
                    rstQC.Fields("QCDate").Value = txtDate.Value
                    rstQC.Fields("QCPerson").Value = QCPersonTextBox.Text
                    rstQC.Fields("ProviderName").Value = cboPName.Text
                    rstQC.Fields("ProviderPhone").Value = txtPhone.Text
                    rstQC.Fields("ProviderCPerson").Value = cboLinkman.Text
                    rstQC.Fields("CPersonPhone").Value = txtTel.Text
                    rstQC.Fields("ProviderAddress").Value = txtAddress.Text
                    rstQC.Fields("ProviderRemark").Value = ProviderRemarkComboBox.Text
                    rstQC.Fields("BuyInAmount").Value = BuyInAmountTextBox.Text
                    rstQC.Fields("QCAmount").Value = QCSumAmountTextBox.Text
                    rstQC.Fields("PassAmount").Value = PQCCountTextBox.Text
                    ' The warehouse ID is looked up by the text in txtWareHouse.
                    rstQC.Fields("WHID").Value = GetFirstRecord("SELECT ID FROM WareHouse WHERE Name ='" & Replace(txtWareHouse.Text, "'", "''") & "'", 1, 0)
                    ' IsInHouse is 0 for a passed check and -1 for a failed one; DealMethod is
                    ' written only for a failed check.
                    If OKRadioButton.Checked = True Then
                        rstQC.Fields("IsInHouse").Value = 0
                    Else
                        rstQC.Fields("IsInHouse").Value = -1
                        rstQC.Fields("DealMethod").Value = Me.DealMethodComboBox.Text
                    End If
                    rstQC.Fields("ReQCPerson").Value = Me.cboCheck.Text
                    rstQC.Update()
                    ' The ID read back after Update is the new header's key; every
                    ' QualityCheckDetail and QualityCheckContent row below stores it as QCID.
                    MaxID = rstQC.Fields("ID").Value
                    rstQC.Close()
                    UnitID = 0
                    ' Buy-in detail rows are linked by QCNumber, not by ID, so any existing rows
                    ' for this number abort and roll back the whole save.
                    strSql = "select * from QCBuyInDetail where QCNumber='" & Replace(txtAppNum.Text, "'", "''") & "' "
                    rstBuyin.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rstBuyin.RecordCount = 0 Then
                        For i = 0 To dgwBuyInDetail.Rows.Count - 2
                            rstBuyin.AddNew()
                            rstBuyin.Fields("QCNumber").Value = txtAppNum.Text
                            rstBuyin.Fields("Name").Value = dgwBuyInDetail.Rows(i).Cells(1).Value
                            rstBuyin.Fields("Type").Value = dgwBuyInDetail.Rows(i).Cells(2).Value
                            rstBuyin.Fields("Unit").Value = dgwBuyInDetail.Rows(i).Cells(3).Value
                            ' The unit ID is found by the item's PJID (column 13) and unit name
                            ' (column 3); appending "" turns a null cell into an empty string
                            ' before quotes are doubled.
                            UnitID = GetFirstRecord("SELECT ID FROM Unit WHERE PJID = " & dgwBuyInDetail.Rows(i).Cells(13).Value & " AND Unit = '" & Replace(dgwBuyInDetail.Rows(i).Cells(3).Value & "", "'", "''") & "'", 1, 0)
                            rstBuyin.Fields("UnitID").Value = UnitID
                            rstBuyin.Fields("Price").Value = dgwBuyInDetail.Rows(i).Cells(4).Value
                            rstBuyin.Fields("Amount").Value = dgwBuyInDetail.Rows(i).Cells(5).Value
                            rstBuyin.Fields("Producer").Value = dgwBuyInDetail.Rows(i).Cells(6).Value
                            rstBuyin.Fields("PostilNumber").Value = dgwBuyInDetail.Rows(i).Cells(8).Value
                            rstBuyin.Fields("ApprovePostilNumber").Value = dgwBuyInDetail.Rows(i).Cells(9).Value
                            rstBuyin.Fields("ProduceDate").Value = dgwBuyInDetail.Rows(i).Cells(10).Value
                            ' EndDate is set only when column 11 is non-empty, leaving the field
                            ' unset otherwise.
                            If dgwBuyInDetail.Rows(i).Cells(11).Value <> "" Then
                                rstBuyin.Fields("EndDate").Value = dgwBuyInDetail.Rows(i).Cells(11).Value
                            End If
                            rstBuyin.Fields("Remark").Value = dgwBuyInDetail.Rows(i).Cells(12).Value
                            rstBuyin.Fields("PJID").Value = dgwBuyInDetail.Rows(i).Cells(13).Value
                            rstBuyin.Fields("BarCode").Value = dgwBuyInDetail.Rows(i).Cells(7).Value
                            rstBuyin.Update()
                        Next
                    Else
                        rstBuyin.Close()
                        cnnGlobal.RollbackTrans()
                        MsgBox("次单号出现重复记录，操作失败！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "温馨提示")
                        Exit Sub
                    End If
                    rstBuyin.Close()
                    ' top 0 opens an updatable recordset with the table's columns and no rows,
                    ' used only to AddNew the detail rows.
                    strSql = "select top 0 * from QualityCheckDetail "
                    rstPJ.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    For i = 0 To dgwPJ.Rows.Count - 2
                        rstPJ.AddNew()
                        rstPJ.Fields("QCID").Value = MaxID
                        rstPJ.Fields("Name").Value = dgwPJ.Rows(i).Cells(0).Value
                        rstPJ.Fields("Type").Value = dgwPJ.Rows(i).Cells(1).Value
                        rstPJ.Fields("PiNumber").Value = dgwPJ.Rows(i).Cells(5).Value
                        rstPJ.Fields("Producer").Value = dgwPJ.Rows(i).Cells(4).Value
                        rstPJ.Fields("Unit").Value = dgwPJ.Rows(i).Cells(2).Value
                        ' Same unit lookup as for buy-in rows, but this grid keeps PJID in column
                        ' 8 and the unit in column 2.
                        UnitID = GetFirstRecord("SELECT ID FROM Unit WHERE PJID = " & dgwPJ.Rows(i).Cells(8).Value & " AND Unit = '" & Replace(dgwPJ.Rows(i).Cells(2).Value & "", "'", "''") & "'", 1, 0)
                        rstPJ.Fields("UnitID").Value = UnitID
                        rstPJ.Fields("Price").Value = dgwPJ.Rows(i).Cells(3).Value
                        rstPJ.Fields("QCAmount").Value = dgwPJ.Rows(i).Cells(6).Value
                        ' A null remark cell is stored as an empty string.
                        If IsDBNull(dgwPJ.Rows(i).Cells(7).Value) Then
                            rstPJ.Fields("Remark").Value = ""
                        Else
                            rstPJ.Fields("Remark").Value = dgwPJ.Rows(i).Cells(7).Value
                        End If
                        rstPJ.Fields("PJID").Value = dgwPJ.Rows(i).Cells(8).Value
                        rstPJ.Update()
                    Next
                    rstPJ.Close()
                    strSql = "select top 0 * from QualityCheckContent "
                    rstQCcontent.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    For i = 0 To dgwQCContent.Rows.Count - 2
                        rstQCcontent.AddNew()
                        rstQCcontent.Fields("QCID").Value = MaxID
                        rstQCcontent.Fields("QCContent").Value = dgwQCContent.Rows(i).Cells(1).Value
                        rstQCcontent.Fields("MQResult").Value = dgwQCContent.Rows(i).Cells(2).Value
                        ' Only the mark × counts as failed (IsOK 0); any other non-empty mark
                        ' stores 1, since empty marks were rejected earlier.
                        If dgwQCContent.Rows(i).Cells(3).Value = "×" Then
                            rstQCcontent.Fields("IsOK").Value = 0
                        Else
                            rstQCcontent.Fields("IsOK").Value = 1
                        End If
                        rstQCcontent.Update()
                    Next
                    rstQCcontent.Close()
                    ' Committed only after the header and all three sets of rows are written.
                    cnnGlobal.CommitTrans()
                    showMSG("保存成功")
                    ' The form is cleared for the next entry and, outside search mode, given a
                    ' fresh number.
                    ClearText()
                    If isFromSearch = False Then
                        txtAppNum.Text = GreateNumber()
                    End If
                End If
            Catch ex As Exception
                ' Any exception during the writes rolls back all tables, including a header row
                ' already added.
                cnnGlobal.RollbackTrans()
                MsgBox(ex.Message)
                WriteErrLogFile("FrmQC", "cmdSave_Click", Err.Description)
            End Try
        End If
    End Sub


End Class
