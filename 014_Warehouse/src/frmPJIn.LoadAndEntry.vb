Partial Public Class frmPJIn
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The constructor builds every control before it gives QCNumberList a fresh empty list. clsAll
    ''' and SelectQCbtn_Click both read that list, so it must exist before the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        QCNumberList = New ArrayList
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cboPName = New ComboBox : Me.cboLinkman = New ComboBox : Me.ProviderJudgeComboBox = New ComboBox : Me.cbo_Storage = New ComboBox
        Me.cbo_PJInKind = New ComboBox : Me.cboFirst = New ComboBox : Me.cboKind = New ComboBox : Me.cboName = New ComboBox
        Me.cboArea = New ComboBox : Me.cboUnit = New ComboBox : Me.ProducerComboBox = New ComboBox
        Me.txtNum = New TextBox : Me.txtPrice = New TextBox : Me.txtSub = New TextBox : Me.txtPriced = New TextBox : Me.txtNO = New TextBox
        Me.txtRemark = New TextBox : Me.txtAddress = New TextBox : Me.txtNameCode = New TextBox : Me.txtDetailTotal = New TextBox
        Me.BarcodeTextBox = New TextBox : Me.PostilNumberTextBox = New TextBox : Me.ApprovePostilTextBox = New TextBox
        Me.InputRemarkTextBox = New TextBox : Me.txtBuyNo = New TextBox : Me.txtOldPrice = New TextBox : Me.txt1 = New TextBox
        Me.dtpDate = New DateTimePicker : Me.ProduceDateTimePicker = New DateTimePicker : Me.EndUseDateTimePicker = New DateTimePicker
        Me.chkAutoPrint = New CheckBox
        Me.SelectQCbtn = New Button : Me.btnpreSave = New Button : Me.btnCls = New Button
        Me.Label17 = New Label : Me.Label18 = New Label : Me.Label19 = New Label : Me.Label20 = New Label : Me.Label21 = New Label
        Me.Label22 = New Label : Me.Label23 = New Label : Me.Label24 = New Label : Me.Label25 = New Label : Me.Label26 = New Label
        Me.Label27 = New Label : Me.Label28 = New Label : Me.Label29 = New Label : Me.Label30 = New Label : Me.Label31 = New Label
        Me.Label32 = New Label : Me.PJIN_Storage = New Label
        Me.dgv_Result = New DataGridView
        Me.名称 = New DataGridViewTextBoxColumn : Me.规格 = New DataGridViewTextBoxColumn : Me.单位 = New DataGridViewTextBoxColumn
        Me.数量 = New DataGridViewTextBoxColumn : Me.单价 = New DataGridViewTextBoxColumn : Me.小计 = New DataGridViewTextBoxColumn
        Me.条形码 = New DataGridViewTextBoxColumn : Me.生产厂家 = New DataGridViewTextBoxColumn : Me.批号 = New DataGridViewTextBoxColumn
        Me.批准文号 = New DataGridViewTextBoxColumn : Me.生产日期 = New DataGridViewTextBoxColumn : Me.有效期 = New DataGridViewTextBoxColumn
        Me.备注 = New DataGridViewTextBoxColumn : Me.PJID = New DataGridViewTextBoxColumn : Me.ID = New DataGridViewTextBoxColumn
        Me.mnu_Right = New ContextMenuStrip(Me.components) : Me.mnuDelete = New ToolStripMenuItem("删除")
        Me.mnuClear = New MenuItem("清空")
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.SuspendLayout()

        Me.mnu_Right.Items.Add(Me.mnuDelete)
        AddColumns(Me.dgv_Result, New DataGridViewColumn() {Me.名称, Me.规格, Me.单位, Me.数量, Me.单价, Me.小计, Me.条形码, Me.生产厂家, Me.批号, _
            Me.批准文号, Me.生产日期, Me.有效期, Me.备注, Me.PJID, Me.ID}, _
            New String() {"名称", "规格", "单位", "数量", "单价", "小计", "条形码", "生产厂家", "批号", "批准文号", "生产日期", "有效期", "备注", "PJID|", "ID|"})
        Me.dgv_Result.ContextMenuStrip = Me.mnu_Right
        Me.dgv_Result.Dock = DockStyle.Fill

        Dim flp As FlowLayoutPanel = NewFlow(Me, DockStyle.Top, 96)
        Place(flp, Me.Label18, "供货商") : Place(flp, Me.cboPName, , 200) : Place(flp, Me.Label29, "入库仓库") : Place(flp, Me.cbo_Storage)
        Place(flp, Me.Label30, "入库类型") : Place(flp, Me.cbo_PJInKind) : Place(flp, Me.Label31, "日期") : Place(flp, Me.dtpDate, , , True)
        Place(flp, Me.Label19, "发票号") : Place(flp, Me.txtNO) : Place(flp, Me.Label20, "供应商评价") : Place(flp, Me.ProviderJudgeComboBox)
        Place(flp, Me.Label21, "总价") : Place(flp, Me.txtSub, , 80) : Place(flp, Me.Label22, "已付款") : Place(flp, Me.txtPriced, , 80, True)
        Place(flp, Me.Label17, "备注") : Place(flp, Me.txtRemark, , 320) : Place(flp, Me.SelectQCbtn, "选择质检单")

        Dim flpItem As FlowLayoutPanel = NewFlow(Me, DockStyle.Top, 128)
        Place(flpItem, Me.Label24, "编码") : Place(flpItem, Me.txtNameCode, , 80) : Place(flpItem, Me.Label32, "大类") : Place(flpItem, Me.cboFirst, , 100)
        Place(flpItem, Me.Label23, "种类") : Place(flpItem, Me.cboKind, , 100) : Place(flpItem, Me.Label25, "产地") : Place(flpItem, Me.cboArea, , 100)
        Place(flpItem, Me.Label26, "名称") : Place(flpItem, Me.cboName, , 160, True)
        Place(flpItem, Me.Label27, "单位") : Place(flpItem, Me.cboUnit, , 70) : Place(flpItem, New Label, "数量") : Place(flpItem, Me.txtNum, , 70)
        Place(flpItem, New Label, "单价") : Place(flpItem, Me.txtPrice, , 70) : Place(flpItem, Me.Label28, "小计") : Place(flpItem, Me.txtDetailTotal, , 80)
        Place(flpItem, New Label, "上次进价") : Place(flpItem, Me.txtOldPrice, , 70, True)
        Place(flpItem, New Label, "条形码") : Place(flpItem, Me.BarcodeTextBox, , 100) : Place(flpItem, New Label, "生产厂家") : Place(flpItem, Me.ProducerComboBox)
        Place(flpItem, New Label, "批号") : Place(flpItem, Me.PostilNumberTextBox, , 80) : Place(flpItem, New Label, "批准文号") : Place(flpItem, Me.ApprovePostilTextBox, , 90)
        Place(flpItem, New Label, "生产日期") : Place(flpItem, Me.ProduceDateTimePicker, , 100) : Place(flpItem, New Label, "有效期") : Place(flpItem, Me.EndUseDateTimePicker, , 100)
        Place(flpItem, New Label, "备注") : Place(flpItem, Me.InputRemarkTextBox)
        Me.txtOldPrice.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtDetailTotal, "回车把此物品加入入库明细")
        Me.EndUseDateTimePicker.ShowCheckBox = True
        Me.EndUseDateTimePicker.Checked = False

        Dim flpButton As FlowLayoutPanel = NewFlow(Me, DockStyle.Bottom, 36)
        Place(flpButton, Me.btnpreSave, "预入库(&S)") : Place(flpButton, Me.btnCls, "清除(&C)")

        Me.Controls.Add(Me.dgv_Result)
        Me.dgv_Result.BringToFront()
        Me.ClientSize = New Size(960, 600)
        Me.Name = "frmPJIn"
        Me.Text = "预入库"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The load steps run in order: storages, providers, judge values, in-kinds, areas, first
    ''' kinds, then names. The first exception skips every step after it, then it is shown and
    ''' logged.
    ''' </summary>
    Private Sub frmPJIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' IsWareHouseLoad is True only while the storage DataSource is assigned. A bound
            ' ComboBox raises its selection events during that step.
            IsWareHouseLoad = True
            ' DisplayMember and ValueMember are set before DataSource, so the very first binding
            ' shows Name and SelectedValue returns ID.
            cbo_Storage.DisplayMember = "Name"
            cbo_Storage.ValueMember = "ID"
            cbo_Storage.DataSource = ParamTable("select ID,Name from WareHouse order by ID")
            IsWareHouseLoad = False
            If cbo_Storage.Items.Count > 0 Then
                ' Going through -1 forces a real change even if binding already chose row 0.
                ' SelectedIndexChanged then fires once more, after the flag is back to False.
                cbo_Storage.SelectedIndex = -1
                cbo_Storage.SelectedIndex = 0
            End If
            ResultToCBO(cboPName, "select Name from Provide order by Name")
            ResultToCBO(ProviderJudgeComboBox, "select Value1 from SystemSet where Kind='ProviderJudge'")
            ResultToCBO(cbo_PJInKind, "select Value1 from SystemSet where Kind='BuyKind'")
            ResultToCBO(cboArea, "select distinct PArea from PJ where Isnull(PArea,'')<>''", 1)
            GetFirstKind(cboFirst, 1)
            LoadNames()
            ' The default date comes from the database server's getdate, not from the workstation
            ' clock.
            dtpDate.Value = CDate(GetFirstRecord("select getdate()", 0, 0))
            ' intFloatDigits becomes the rounding digits for line subtotals in
            ' dgv_Result_CellEndEdit. With scale 2, 2.5 × 1.25 = 3.125 becomes 3.13.
            intFloatDigits = getFieldScale("prepareBDetail", "Sub")
            Me.ActiveControl = cboPName
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJIn", "frmPJIn_Load", ex.Message)
        End Try
    End Sub

    '物品名称：按大类、种类、产地筛选
    Private Sub LoadNames()
        ' A filter is added only for a real choice; empty text and "全部" mean no filter. All three
        ' texts are always passed, so @p0, @p1 and @p2 keep fixed positions. For example, first
        ' kind "全部" with kind "X" adds only "and Kind=@p1".
        Dim strSQL As String = "select distinct Name from PJ where Isnull(IsDelete,0)=0"
        If cboFirst.Text <> "" And cboFirst.Text <> "全部" Then strSQL &= " and Kindid in (select ID from PJKinds where Name=@p0)"
        If cboKind.Text <> "" And cboKind.Text <> "全部" Then strSQL &= " and Kind=@p1"
        If cboArea.Text <> "" And cboArea.Text <> "全部" Then strSQL &= " and PArea=@p2"
        cboName.Items.Clear()
        For Each dr As DataRow In ParamTable(strSQL & " order by Name", cboFirst.Text, cboKind.Text, cboArea.Text).Rows
            cboName.Items.Add(dr(0))
        Next
    End Sub

    '清除物品录入区
    Private Sub clsDeptControl()
        ' Only the item-entry controls are cleared; the header fields and the grid stay as they
        ' are.
        For Each ctl As Control In New Control() {txtNameCode, cboName, cboUnit, txtNum, txtPrice, txtDetailTotal, txtOldPrice, BarcodeTextBox, _
                                                  ProducerComboBox, PostilNumberTextBox, ApprovePostilTextBox, InputRemarkTextBox}
            ctl.Text = ""
        Next
        ' The unit list is emptied because cboName_SelectedIndexChanged rebuilds it for each item.
        cboUnit.Items.Clear()
        ' Unticking expiry means the next row stores an empty expiry unless the user ticks it
        ' again.
        EndUseDateTimePicker.Checked = False
        ' Focus returns to the code box, where keyboard entry of the next item starts.
        txtNameCode.Focus()
    End Sub

    '入库后清空整张单据
    Private Sub clsAll()
        ' Provider, storage, in-kind and date are not in this list, so they carry over to the next
        ' bill.
        For Each ctl As Control In New Control() {txtNO, txtSub, txtPriced, txtRemark, ProviderJudgeComboBox, txtBuyNo}
            ctl.Text = ""
        Next
        ' The check numbers gathered for the finished bill are dropped, so they cannot be taken
        ' into the next one.
        QCNumberList.Clear()
        clsDeptControl()
    End Sub

    '点中的入库明细显示到录入区
    Private Sub showInfo()
        ' Nothing is copied when no row is current or the current row is the blank new-row
        ' placeholder.
        If dgv_Result.CurrentRow Is Nothing OrElse dgv_Result.CurrentRow.IsNewRow Then Exit Sub
        With dgv_Result.CurrentRow
            ' Column 1 (spec) is skipped, because txtDetailTotal_KeyUp reads it from PJ again when
            ' a row is added.
            cboName.Text = .Cells(0).Value & ""
            cboUnit.Text = .Cells(2).Value & ""
            txtNum.Text = .Cells(3).Value & ""
            txtPrice.Text = .Cells(4).Value & ""
            txtDetailTotal.Text = .Cells(5).Value & ""
            BarcodeTextBox.Text = .Cells(6).Value & ""
            ProducerComboBox.Text = .Cells(7).Value & ""
            PostilNumberTextBox.Text = .Cells(8).Value & ""
            ApprovePostilTextBox.Text = .Cells(9).Value & ""
            ' If the cell holds no date, the picker keeps its previous value.
            If IsDate(.Cells(10).Value) Then ProduceDateTimePicker.Value = .Cells(10).Value
            ' The tick follows whether an expiry date is stored, matching rows that hold "" for no
            ' expiry.
            EndUseDateTimePicker.Checked = IsDate(.Cells(11).Value)
            If IsDate(.Cells(11).Value) Then EndUseDateTimePicker.Value = .Cells(11).Value
            InputRemarkTextBox.Text = .Cells(12).Value & ""
        End With
    End Sub

    '入库明细合计为总价
    Private Sub CountSub()
        Dim decSub As Decimal = 0
        For Each dgvRow As DataGridViewRow In dgv_Result.Rows
            ' Val reads the text of column 5, so a blank or non-numeric subtotal counts as 0. Rows
            ' of 12.5 and 7 give 19.5.
            If Not dgvRow.IsNewRow Then decSub += Val(dgvRow.Cells(5).Value & "")
        Next
        txtSub.Text = decSub
    End Sub

    '小计处回车：录入区的物品加入入库明细
    Private Sub txtDetailTotal_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDetailTotal.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            ' The name must match a non-deleted PJ row; if several share the name, the lowest ID
            ' wins. Its ID goes to the PJID column and its Type to the spec column.
            Dim dt As DataTable = ParamTable("select top 1 ID,Type from PJ where Name=@p0 and Isnull(IsDelete,0)=0 order by ID", cboName.Text)
            If dt.Rows.Count = 0 Then
                MsgBox("请选择物品！")
                cboName.Focus()
                Exit Sub
            End If
            ' Quantity must be positive, but a price of 0 is accepted.
            If Not IsNumeric(txtNum.Text) OrElse CDec(txtNum.Text) <= 0 Then
                MsgBox("请输入正确的数量！")
                txtNum.Focus()
                Exit Sub
            End If
            If Not IsNumeric(txtPrice.Text) OrElse CDec(txtPrice.Text) < 0 Then
                MsgBox("请输入正确的单价！")
                txtPrice.Focus()
                Exit Sub
            End If
            ' When the subtotal text is not numeric, the same key event is handed to
            ' txtPrice_KeyUp before the row is built.
            If Not IsNumeric(txtDetailTotal.Text) Then txtPrice_KeyUp(sender, e)
            ' Dates are stored as yyyy-MM-dd text, and expiry is empty when unticked. The last two
            ' values fill PJID and ID, with ID left DBNull.
            dgv_Result.Rows.Add(cboName.Text, dt.Rows(0)(1) & "", cboUnit.Text, txtNum.Text, txtPrice.Text, txtDetailTotal.Text, BarcodeTextBox.Text.Trim, _
                                ProducerComboBox.Text, PostilNumberTextBox.Text, ApprovePostilTextBox.Text, ProduceDateTimePicker.Value.ToString("yyyy-MM-dd"), _
                                IIf(EndUseDateTimePicker.Checked, EndUseDateTimePicker.Value.ToString("yyyy-MM-dd"), ""), InputRemarkTextBox.Text, dt.Rows(0)(0), DBNull.Value)
            ' The total is recomputed before the entry area is cleared for the next item.
            CountSub()
            clsDeptControl()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJIn", "txtDetailTotal_KeyUp", ex.Message)
        End Try
    End Sub

    '编码或拼音简码处回车：选中该物品
    Private Sub txtNameCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameCode.KeyUp
        If e.KeyCode <> Keys.Enter Or txtNameCode.Text.Trim = "" Then Exit Sub
        ' The typed text may match either Symbol or Spell; only the first match is used.
        Dim dt As DataTable = ParamTable("select top 1 Name from PJ where (Symbol=@p0 or Spell=@p0) and Isnull(IsDelete,0)=0", txtNameCode.Text.Trim)
        If dt.Rows.Count = 0 Then
            MsgBox("没有此编码的物品！")
            Exit Sub
        End If
        ' The name is added if the current filters hid it, so SelectedItem can take it. Selecting
        ' it runs cboName_SelectedIndexChanged, which loads the unit, last price and producers.
        If Not cboName.Items.Contains(dt.Rows(0)(0)) Then cboName.Items.Add(dt.Rows(0)(0))
        cboName.SelectedItem = dt.Rows(0)(0)
        txtNum.Focus()
    End Sub

    '条形码处回车：已入库过的条形码不能再用
    Private Sub BarcodeTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BarcodeTextBox.KeyUp
        If e.KeyCode <> Keys.Enter Or BarcodeTextBox.Text.Trim = "" Then Exit Sub
        ' A barcode already present in BDetail is refused: its text is selected for retyping and
        ' focus stays. Otherwise entry moves on to the producer.
        If ParamTable("select ID from BDetail where Barcode=@p0", BarcodeTextBox.Text.Trim).Rows.Count > 0 Then
            MsgBox("条形码【" & BarcodeTextBox.Text.Trim & "】已存在！", MsgBoxStyle.Information, "温馨提示")
            BarcodeTextBox.SelectAll()
        Else
            ProducerComboBox.Focus()
        End If
    End Sub

    Private Sub cboFirst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFirst.SelectedIndexChanged
        ' The kind list is rebuilt for the new first kind before the names are filtered again.
        GetKind(cboKind, cboFirst.Text, 1)
        LoadNames()
    End Sub

    ''' <summary>
    ''' One handler serves both kind and area, because either one narrows the name list.
    ''' </summary>
    Private Sub cboKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKind.SelectedIndexChanged, cboArea.SelectedIndexChanged
        LoadNames()
    End Sub

    '选中物品：单位、上次进价与生产厂家
    Private Sub cboName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboName.SelectedIndexChanged
        Try
            ' The lowest-ID non-deleted PJ row with this name gives the item ID and its default
            ' unit ('' when null).
            Dim dt As DataTable = ParamTable("select top 1 ID,Isnull(Unit,'') from PJ where Name=@p0 and Isnull(IsDelete,0)=0 order by ID", cboName.Text)
            If dt.Rows.Count = 0 Then Exit Sub
            cboUnit.Items.Clear()
            For Each dr As DataRow In ParamTable("select Unit from Unit where PJID=@p0 order by ID", dt.Rows(0)(0)).Rows
                cboUnit.Items.Add(dr(0) & "")
            Next
            ' If the Unit table has no rows for the item, the PJ default unit is offered alone.
            If cboUnit.Items.Count = 0 And dt.Rows(0)(1) <> "" Then cboUnit.Items.Add(dt.Rows(0)(1))
            cboUnit.Text = dt.Rows(0)(1)
            ' When PJ has no default unit, the first listed unit is chosen. With units "box" and
            ' "piece", "box" is picked.
            If cboUnit.Text = "" And cboUnit.Items.Count > 0 Then cboUnit.SelectedIndex = 0
            ' The last purchase price comes from the newest BDetail row by ID; it is empty when
            ' the item was never stocked.
            Dim dtOld As DataTable = ParamTable("select top 1 Price from BDetail where PJID=@p0 order by ID desc", dt.Rows(0)(0))
            txtOldPrice.Text = If(dtOld.Rows.Count = 0, "", dtOld.Rows(0)(0) & "")
            ProducerComboBox.Items.Clear()
            ' Only producers already recorded for this item are offered, and empty ones are left
            ' out.
            For Each dr As DataRow In ParamTable("select distinct Producer from BDetail where Isnull(Producer,'')<>'' and PJID=@p0", dt.Rows(0)(0)).Rows
                ProducerComboBox.Items.Add(dr(0))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJIn", "cboName_SelectedIndexChanged", ex.Message)
        End Try
    End Sub

    Private Sub cboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUnit.SelectedIndexChanged
        txtNum.Focus()
    End Sub

    Private Sub cbo_PJInKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_PJInKind.SelectedIndexChanged
        Try
            ' The ID of the chosen in-kind is kept in the form-level BuyKind_ID.
            BuyKind_ID = GetID_BuyKind(cbo_PJInKind.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJIn", "cbo_PJInKind_SelectedIndexChanged", ex.Message)
        End Try
    End Sub

    '改了数量或单价：重算该行小计与总价
    Private Sub dgv_Result_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Result.CellEndEdit
        If e.RowIndex < 0 OrElse dgv_Result.Rows(e.RowIndex).IsNewRow Then Exit Sub
        ' Only quantity (3) and price (4) edits recompute. Quantity 2.5 at price 1.25 with 2
        ' digits gives 3.13, rounded away from zero.
        If e.ColumnIndex <> 3 And e.ColumnIndex <> 4 Then Exit Sub
        With dgv_Result.Rows(e.RowIndex)
            .Cells(5).Value = Math.Round(Val(.Cells(3).Value & "") * Val(.Cells(4).Value & ""), intFloatDigits, MidpointRounding.AwayFromZero).ToString
        End With
        CountSub()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If dgv_Result.CurrentRow Is Nothing OrElse dgv_Result.CurrentRow.IsNewRow Then Exit Sub
        ' The row is removed first, so the recount no longer includes it.
        dgv_Result.Rows.RemoveAt(dgv_Result.CurrentRow.Index)
        CountSub()
    End Sub

    '选择质检单：合格且未入库的质检单，其进货明细加入入库明细，单号记入 QCNumberList（入库时写回质检单）
    Private Sub SelectQCbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectQCbtn.Click
        Try
            Dim frm As New Form
            Dim dgv As New DataGridView
            Dim cmdOK As New Button
            dgv.Dock = DockStyle.Fill
            dgv.ReadOnly = True
            dgv.AllowUserToAddRows = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            cmdOK.Text = "确定"
            cmdOK.Dock = DockStyle.Bottom
            ' The OK button closes the dialog with OK; closing it any other way leaves the bill
            ' unchanged.
            cmdOK.DialogResult = DialogResult.OK
            frm.Controls.Add(dgv)
            frm.Controls.Add(cmdOK)
            frm.Text = "选择质检单"
            frm.Size = New Size(600, 360)
            ' The query lists checks not yet in house and with no BID. It is limited to the typed
            ' provider, and shows all checks when the provider box is empty.
            dgv.DataSource = ParamTable("select QCNumber 质检单号,ProviderName 供应商,QCDate 质检日期,QCWareName 物品,PassAmount 合格数量 from QualityCheck " & _
                                        "where Isnull(IsInHouse,0)=0 and BID is null and (@p0='' or ProviderName=@p0) order by ID", cboPName.Text.Trim)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            For Each dgvRow As DataGridViewRow In dgv.SelectedRows
                Dim strQCNumber As String = dgvRow.Cells(0).Value & ""
                ' A check number taken earlier is skipped, so its lines are never added twice.
                If QCNumberList.Contains(strQCNumber) Then Continue For
                QCNumberList.Add(strQCNumber)
                ' The provider is filled from the first chosen check only when the box is empty.
                If cboPName.Text = "" Then cboPName.Text = dgvRow.Cells(1).Value & ""
                For Each dr As DataRow In ParamTable("select Name,Type,Unit,Amount,Price,Isnull(Price,0)*Isnull(Amount,0),BarCode,Producer,PostilNumber,ApprovePostilNumber," & _
                                                     "Convert(varchar(10),ProduceDate,120),Convert(varchar(10),EndDate,120),Remark,PJID from QCBuyInDetail where QCNumber=@p0 order by ID", strQCNumber).Rows
                    ' All 15 cells are built: the first 14 as text, so nulls become "". Slot 13
                    ' (PJID) then gets its raw value back, and slot 14 (ID) is set to DBNull.
                    Dim arr(14) As Object
                    For i As Integer = 0 To 13
                        arr(i) = dr(i) & ""
                    Next
                    arr(13) = dr(13)
                    arr(14) = DBNull.Value
                    dgv_Result.Rows.Add(arr)
                Next
            Next
            CountSub()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPJIn", "SelectQCbtn_Click", ex.Message)
        End Try
    End Sub
End Class
