' Searches equipment in three kinds (equipment list, in/out records, maintenance plans), each with
' its own filter panel and result grid. The kind chosen in cmbQKind decides which panel and grid
' are visible, since Panels and Grids are indexed in the same order as arrKind. Cascading handlers
' refill the name list from the category, the model list from the name, and the person list from
' the department. Search builds one parameterized query per kind, where a blank or 全部 condition
' becomes '' and the SQL's (@pN='' or …) test then drops that filter. Export writes the visible
' grid as tab-separated text.
Partial Public Class frmEquipSearch
    Inherits System.Windows.Forms.Form

    '查询种类：设备清单、出入记录、保养计划（各有自己的条件面板与表格）
    Private ReadOnly arrKind() As String = {"设备清单", "出入记录", "保养计划"}

    Private Sub InitializeComponent()
        Me.cboSName = New ComboBox : Me.txtSEquipCode = New TextBox : Me.rbtSApplyDate = New RadioButton : Me.Label27 = New Label : Me.cboSKind = New ComboBox
        Me.Label33 = New Label : Me.cboSType = New ComboBox : Me.chkMaintain = New CheckBox : Me.dtpSStart = New DateTimePicker
        Me.pnlScrapRecord = New Panel : Me.dtpSEnd = New DateTimePicker : Me.Label31 = New Label : Me.Label40 = New Label : Me.Label23 = New Label
        Me.pnlKeeperRecord = New Panel : Me.txtKREQuipCode = New TextBox : Me.chkNormal = New CheckBox : Me.rbtMATime = New RadioButton
        Me.chkScrap = New CheckBox : Me.chkUse = New CheckBox : Me.rbtMRDate = New RadioButton : Me.pnlMaintainRecord = New Panel
        Me.GroupBox7 = New GroupBox : Me.GroupBox1 = New GroupBox : Me.pnlEquipList = New Panel : Me.btnPrint = New Button : Me.pnlKeeperPlan = New Panel
        Me.Label35 = New Label : Me.Label34 = New Label : Me.dtpKPEnd = New DateTimePicker : Me.dtpKPStart = New DateTimePicker : Me.Label38 = New Label
        Me.Label32 = New Label : Me.cboKPPer = New ComboBox : Me.cboKPDept = New ComboBox : Me.txtKPEquipCode = New TextBox : Me.Label30 = New Label
        Me.chkKPStop = New CheckBox : Me.chkKPRun = New CheckBox : Me.Label42 = New Label : Me.Label41 = New Label : Me.Label58 = New Label
        Me.Label57 = New Label : Me.Label39 = New Label : Me.cboKPType = New ComboBox : Me.cboKPName = New ComboBox : Me.cboKPKind = New ComboBox
        Me.Panel1 = New Panel : Me.dgvEquipList = New DataGridView : Me.dgvIORecord = New DataGridView : Me.dgvKeeperRecord = New DataGridView
        Me.dgvKeeperPlan = New DataGridView : Me.dgvMaintainRecord = New DataGridView : Me.dgvScrapRecord = New DataGridView : Me.PictureBox1 = New PictureBox
        Me.chkPurchase = New CheckBox : Me.cboIOManPer = New ComboBox : Me.Label29 = New Label : Me.Label56 = New Label : Me.cboIOManDept = New ComboBox
        Me.Label24 = New Label : Me.Label55 = New Label : Me.cboIOUsePer = New ComboBox : Me.pnlIORecord = New Panel : Me.Label54 = New Label
        Me.cboIOUseDept = New ComboBox : Me.Label48 = New Label : Me.cboIOType = New ComboBox : Me.Label45 = New Label : Me.cboIOName = New ComboBox
        Me.Label44 = New Label : Me.txtIOEquipCode = New TextBox : Me.cboIOKind = New ComboBox : Me.Label43 = New Label : Me.Label6 = New Label
        Me.chkIOOut = New CheckBox : Me.chkIOIn = New CheckBox : Me.dtpIOStar = New DateTimePicker : Me.Label25 = New Label : Me.Label26 = New Label
        Me.dtpIOEnd = New DateTimePicker : Me.cboListType = New ComboBox : Me.btnExport = New Button : Me.Label36 = New Label
        Me.dtpListStart = New DateTimePicker : Me.cboSupplier = New ComboBox : Me.cboListDept = New ComboBox : Me.dtpListEnd = New DateTimePicker
        Me.btnClose = New Button : Me.Label18 = New Label : Me.dtpMStart = New DateTimePicker : Me.rbtMCDate = New RadioButton
        Me.dtpMEnd = New DateTimePicker : Me.rbtMMDate = New RadioButton : Me.Label22 = New Label : Me.Label51 = New Label : Me.cboListName = New ComboBox
        Me.Label52 = New Label : Me.cboListKind = New ComboBox : Me.Label53 = New Label : Me.cboMReviewDept = New ComboBox : Me.Label17 = New Label
        Me.cboMName = New ComboBox : Me.Label3 = New Label : Me.GroupBox13 = New GroupBox : Me.Label28 = New Label : Me.Label5 = New Label
        Me.Label21 = New Label : Me.Label20 = New Label : Me.Label2 = New Label : Me.cboSApplyPer = New ComboBox : Me.Label49 = New Label
        Me.Label1 = New Label : Me.txtMEquipCode = New TextBox : Me.Label50 = New Label : Me.cboMType = New ComboBox : Me.Label4 = New Label
        Me.cboSReviewPer = New ComboBox : Me.Label37 = New Label : Me.cboMKind = New ComboBox : Me.cboCheckDept = New ComboBox
        Me.cboMApplyDept = New ComboBox : Me.dtpKRStart = New DateTimePicker : Me.cboKRIsUse = New ComboBox : Me.Label11 = New Label : Me.Label9 = New Label
        Me.Label8 = New Label : Me.cboKRUseDept = New ComboBox : Me.Label7 = New Label : Me.chkUnUse = New CheckBox : Me.Label12 = New Label
        Me.cboKRDept = New ComboBox : Me.Label10 = New Label : Me.Label13 = New Label : Me.cboKRType = New ComboBox : Me.Label14 = New Label
        Me.Label15 = New Label : Me.Label47 = New Label : Me.cboKRName = New ComboBox : Me.rbtSReviewDate = New RadioButton : Me.dtpKREnd = New DateTimePicker
        Me.Label16 = New Label : Me.cboSApplyDept = New ComboBox : Me.cboSReviewDept = New ComboBox : Me.cmbQKind = New ComboBox : Me.Label19 = New Label
        Me.btnSearch = New Button : Me.cboKRKind = New ComboBox : Me.cboMaintainDept = New ComboBox : Me.Label46 = New Label
        Me.SuspendLayout()
        Me.cmbQKind.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbQKind.Items.AddRange(arrKind)
        For Each dgv As DataGridView In New DataGridView() {dgvEquipList, dgvIORecord, dgvKeeperPlan, dgvKeeperRecord, dgvMaintainRecord, dgvScrapRecord}
            dgv.Dock = DockStyle.Fill
            dgv.ReadOnly = True
            dgv.AllowUserToAddRows = False
            dgv.Visible = False
            Me.Controls.Add(dgv)
        Next

        Dim flp As FlowLayoutPanel = NewFlow(Me, DockStyle.Top, 36)
        Place(flp, Me.Label19, "查询种类") : Place(flp, Me.cmbQKind) : Place(flp, Me.btnSearch, "查询(&Q)") : Place(flp, Me.btnExport, "导出(&E)")
        Place(flp, Me.btnClose, "关闭(&C)")

        '设备清单
        flp = Filter(Me.pnlEquipList)
        Place(flp, Me.Label52, "大类") : Place(flp, Me.cboListKind, , 100) : Place(flp, Me.Label51, "名称") : Place(flp, Me.cboListName)
        Place(flp, Me.Label36, "型号") : Place(flp, Me.cboListType, , 100) : Place(flp, Me.Label53, "供应商") : Place(flp, Me.cboSupplier, , , True)
        Place(flp, Me.chkPurchase, "购入日期") : Place(flp, Me.dtpListStart, , 100) : Place(flp, Me.dtpListEnd, , 100)
        Place(flp, Me.chkUse, "使用") : Place(flp, Me.chkUnUse, "备用") : Place(flp, Me.chkNormal, "正常") : Place(flp, Me.chkMaintain, "维修")
        Place(flp, Me.chkScrap, "其他")
        '出入记录
        flp = Filter(Me.pnlIORecord)
        Place(flp, Me.Label43, "大类") : Place(flp, Me.cboIOKind, , 100) : Place(flp, Me.Label44, "名称") : Place(flp, Me.cboIOName)
        Place(flp, Me.Label45, "型号") : Place(flp, Me.cboIOType, , 100) : Place(flp, Me.Label48, "设备条码") : Place(flp, Me.txtIOEquipCode, , , True)
        Place(flp, Me.Label54, "领用部门") : Place(flp, Me.cboIOUseDept) : Place(flp, Me.Label55, "领用人") : Place(flp, Me.cboIOUsePer)
        '保养计划
        flp = Filter(Me.pnlKeeperPlan)
        Place(flp, Me.Label39, "大类") : Place(flp, Me.cboKPKind, , 100) : Place(flp, Me.Label57, "名称") : Place(flp, Me.cboKPName)
        Place(flp, Me.Label58, "型号") : Place(flp, Me.cboKPType, , 100) : Place(flp, Me.Label30, "设备条码") : Place(flp, Me.txtKPEquipCode, , , True)
        Place(flp, Me.Label32, "负责部门") : Place(flp, Me.cboKPDept) : Place(flp, Me.Label38, "负责人") : Place(flp, Me.cboKPPer)
        Place(flp, Me.Label34, "下次保养") : Place(flp, Me.dtpKPStart, , 100) : Place(flp, Me.Label35, "至") : Place(flp, Me.dtpKPEnd, , 100)
        Place(flp, Me.chkKPRun, "执行中") : Place(flp, Me.chkKPStop, "已停止")
        Me.chkUse.Checked = True : Me.chkUnUse.Checked = True : Me.chkNormal.Checked = True : Me.chkMaintain.Checked = True : Me.chkScrap.Checked = True
        Me.chkKPRun.Checked = True
        Me.dtpListStart.Value = Today.AddMonths(-1) : Me.dtpKPStart.Value = Today : Me.dtpKPEnd.Value = Today.AddMonths(1)

        Me.ClientSize = New Size(960, 600)
        Me.Name = "frmEquipSearch"
        Me.Text = "设备查询"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Builds one kind's filter strip. The panel stays hidden until its kind is chosen, and the
    ''' caller places the labels and boxes in the flow panel returned here, which fills the strip.
    ''' </summary>
    Private Function Filter(ByVal pnl As Panel) As FlowLayoutPanel
        pnl.Dock = DockStyle.Top
        pnl.Height = 64
        pnl.Visible = False
        Me.Controls.Add(pnl)
        pnl.BringToFront()
        Return NewFlow(pnl, DockStyle.Fill)
    End Function

    '当前查询种类的条件面板与表格
    Private Function Panels() As Panel()
        ' Index i is the kind at arrKind(i); for example, index 1 (出入记录) gives pnlIORecord and
        ' dgvIORecord. Grids keeps the same order.
        Return New Panel() {pnlEquipList, pnlIORecord, pnlKeeperPlan}
    End Function

    Private Function Grids() As DataGridView()
        Return New DataGridView() {dgvEquipList, dgvIORecord, dgvKeeperPlan}
    End Function

    ''' <summary>
    ''' Fills the filter lists first, then sets the kind to 0, which raises
    ''' cmbQKind_SelectedIndexChanged to show the equipment-list panel and grid. Any failure is
    ''' shown and logged, and the form still opens.
    ''' </summary>
    Private Sub frmEquipSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            For Each cbo As ComboBox In New ComboBox() {cboListKind, cboIOKind, cboKPKind}
                GetFirstKind(cbo, 1)
            Next
            For Each cbo As ComboBox In New ComboBox() {cboIOUseDept, cboKPDept}
                ResultToCBO(cbo, "select distinct Dept from Employ where Isnull(Dept,'')<>'' order by Dept", 1)
            Next
            ResultToCBO(cboSupplier, "select Name from Provide order by Name", 1)
            cmbQKind.SelectedIndex = 0
            ' A grid docked Fill takes the space the top-docked controls leave only when it is in
            ' front of them in z-order.
            dgvEquipList.BringToFront()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmEquipSearch", "frmEquipSearch_Load", ex.Message)
        End Try
    End Sub

    Private Sub frmEquipSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmEquipSearch = False
    End Sub

    Private Sub cmbQKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQKind.SelectedIndexChanged
        ' Shows only the panel and grid of the selected kind. With no selection (-1) all are
        ' hidden, and the guard below skips indexing.
        For i As Integer = 0 To Panels.Length - 1
            Panels()(i).Visible = (i = cmbQKind.SelectedIndex)
            Grids()(i).Visible = (i = cmbQKind.SelectedIndex)
        Next
        If cmbQKind.SelectedIndex >= 0 Then Grids()(cmbQKind.SelectedIndex).BringToFront()
    End Sub

    '大类 → 名称 → 型号
    Private Sub cboKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListKind.SelectedIndexChanged, cboIOKind.SelectedIndexChanged, cboKPKind.SelectedIndexChanged, cboKRKind.SelectedIndexChanged, cboMKind.SelectedIndexChanged
        ' Maps each category box to its own name box. Any sender other than the first four falls
        ' through to cboMName.
        Dim cboName As ComboBox = IIf(sender Is cboListKind, cboListName, IIf(sender Is cboIOKind, cboIOName, IIf(sender Is cboKPKind, cboKPName, IIf(sender Is cboKRKind, cboKRName, cboMName))))
        GetName(cboName, CType(sender, ComboBox).Text, "", 1)
    End Sub

    Private Sub cboName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListName.SelectedIndexChanged, cboIOName.SelectedIndexChanged, cboKPName.SelectedIndexChanged, cboKRName.SelectedIndexChanged, cboMName.SelectedIndexChanged
        Dim cboType As ComboBox = IIf(sender Is cboListName, cboListType, IIf(sender Is cboIOName, cboIOType, IIf(sender Is cboKPName, cboKPType, IIf(sender Is cboKRName, cboKRType, cboMType))))
        ' The model list restarts with 全部, then takes the distinct non-empty models of parts with
        ' the chosen name. Choosing 全部 later means no model filter.
        cboType.Items.Clear()
        cboType.Items.Add("全部")
        For Each dr As DataRow In ParamTable("select distinct Type from PJ where Name=@p0 and Isnull(Type,'')<>'' order by Type", CType(sender, ComboBox).Text).Rows
            cboType.Items.Add(dr(0))
        Next
    End Sub

    '部门 → 人员
    Private Sub cboDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIOUseDept.SelectedIndexChanged, cboIOManDept.SelectedIndexChanged, cboKPDept.SelectedIndexChanged, cboSApplyDept.SelectedIndexChanged, cboSReviewDept.SelectedIndexChanged
        Dim cboPer As ComboBox = IIf(sender Is cboIOUseDept, cboIOUsePer, IIf(sender Is cboIOManDept, cboIOManPer, IIf(sender Is cboKPDept, cboKPPer, IIf(sender Is cboSApplyDept, cboSApplyPer, cboSReviewPer))))
        cboPer.Items.Clear()
        cboPer.Items.Add("全部")
        ' An empty or 全部 department lists every employee marked 在职; otherwise only those in that
        ' department are listed.
        For Each dr As DataRow In ParamTable("select OtherName from Employ where Worked='在职' and (@p0='' or @p0='全部' or Dept=@p0) order by OtherName", CType(sender, ComboBox).Text).Rows
            cboPer.Items.Add(dr(0))
        Next
    End Sub

    '条件：下拉框为空或“全部”时不限
    Private Function Cond(ByVal cbo As Control) As String
        ' Turns 全部 into '' and trims other text, so each query's (@pN='' or col=@pN) test ignores
        ' an unset condition.
        Return IIf(cbo.Text = "全部", "", cbo.Text.Trim)
    End Function

    Private Const strEquip As String = "select BD.BarCode 设备条码,PK.Name 设备大类,PJ.Name 设备名称,PJ.Type 设备型号," & _
        "case ED.IsUse when 0 then '备用' when 1 then '使用' end 设备状态,case ED.State when 0 then '正常' when 1 then '维修' when 99 then '其他' end 是否正常"
    Private Const strEquipFrom As String = " from EquipDetail ED left join BDetail BD on BD.ID=ED.BDetailID left join PJ on PJ.ID=ED.PJID left join PJKinds PK on PK.ID=PJ.Kindid"
    Private Const strEquipWhere As String = " where (@p0='' or PK.Name=@p0) and (@p1='' or PJ.Name=@p1) and (@p2='' or PJ.Type=@p2)"

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Select Case cmbQKind.SelectedIndex
                Case 0
                    ' The trailing -1 keeps the IN list valid. With only 使用 checked it is "1,-1",
                    ' and with nothing checked it is "-1".
                    Dim strUse As String = IIf(chkUse.Checked, "1,", "") & IIf(chkUnUse.Checked, "0,", "") & "-1"
                    Dim strState As String = IIf(chkNormal.Checked, "0,", "") & IIf(chkMaintain.Checked, "1,", "") & IIf(chkScrap.Checked, "99,", "") & "-1"
                    ' @p4 turns the purchase-date range on only when chkPurchase is checked. The
                    ' end date becomes that day at 23:59:59, so purchases on the last day are
                    ' included.
                    dgvEquipList.DataSource = ParamTable(strEquip & ",B.PName 供应商,Convert(varchar(10),B.BDate,120) 购入日期" & strEquipFrom & " left join Buy B on B.ID=BD.BID" & _
                        strEquipWhere & " and (@p3='' or B.PName=@p3) and (@p4=0 or B.BDate between @p5 and @p6) and ED.IsUse in (" & strUse & ") and ED.State in (" & strState & ") order by PJ.Name,BD.BarCode", _
                        Cond(cboListKind), Cond(cboListName), Cond(cboListType), Cond(cboSupplier), IIf(chkPurchase.Checked, 1, 0), dtpListStart.Value.Date, dtpListEnd.Value.Date.AddDays(1).AddSeconds(-1))
                Case 1
                    ' The inner joins keep only equipment that has in/out detail rows, one grid
                    ' row per detail, with the newest record ID first.
                    dgvIORecord.DataSource = ParamTable(strEquip & ",E.Dept 领用部门,E.OtherName 领用人,IOR.ID 记录号" & strEquipFrom & _
                        " join EquipIODetail IOD on IOD.EquipID=ED.ID join EquipIORecord IOR on IOR.ID=IOD.IORecordID left join Employ E on E.ID=IOR.EID" & _
                        strEquipWhere & " and (@p3='' or BD.BarCode=@p3) and (@p4='' or E.Dept=@p4) and (@p5='' or E.OtherName=@p5) order by IOR.ID desc", _
                        Cond(cboIOKind), Cond(cboIOName), Cond(cboIOType), txtIOEquipCode.Text.Trim, Cond(cboIOUseDept), Cond(cboIOUsePer))
                Case 2
                    ' Uses the same IN-list trick for plan state (1 shown as 执行中, anything else as
                    ' 已停止). Unlike the purchase range, the next-maintenance date range is always
                    ' applied.
                    Dim strPlan As String = IIf(chkKPRun.Checked, "1,", "") & IIf(chkKPStop.Checked, "0,", "") & "-1"
                    dgvKeeperPlan.DataSource = ParamTable(strEquip & ",Convert(varchar(10),KPD.NextKPDate,120) 下次保养时间,E.Dept 负责部门,E.OtherName 保养负责人," & _
                        "case KP.State when 1 then '执行中' else '已停止' end 计划状态" & strEquipFrom & _
                        " join EquipKPDetail KPD on KPD.EquipID=ED.ID join EquipKeeperPlan KP on KP.ID=KPD.KPID left join Employ E on E.ID=KP.EID" & _
                        strEquipWhere & " and (@p3='' or BD.BarCode=@p3) and (@p4='' or E.Dept=@p4) and (@p5='' or E.OtherName=@p5)" & _
                        " and KPD.NextKPDate between @p6 and @p7 and KP.State in (" & strPlan & ") order by KPD.NextKPDate", _
                        Cond(cboKPKind), Cond(cboKPName), Cond(cboKPType), txtKPEquipCode.Text.Trim, Cond(cboKPDept), Cond(cboKPPer), _
                        dtpKPStart.Value.Date, dtpKPEnd.Value.Date.AddDays(1).AddSeconds(-1))
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmEquipSearch", "btnSearch_Click", ex.Message)
        End Try
    End Sub

    '导出当前表格为制表符分隔的文本（Excel 可打开）
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ' With no kind selected there is no grid, so nothing is exported.
            If cmbQKind.SelectedIndex < 0 Then Exit Sub
            Dim dgv As DataGridView = Grids()(cmbQKind.SelectedIndex)
            ' The suggested name ends in .xls, but the content is tab-separated text.
            Dim sfd As New SaveFileDialog With {.Filter = "文本文件(*.xls;*.txt)|*.xls;*.txt", .FileName = cmbQKind.Text & ".xls"}
            If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim sb As New System.Text.StringBuilder
            ' Writes the header row from the column titles, then one line per row. A null cell
            ' becomes empty text through & "". Since the grids disallow added rows, there is no
            ' trailing blank new row.
            sb.AppendLine(String.Join(vbTab, dgv.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray()))
            For Each dgvRow As DataGridViewRow In dgv.Rows
                sb.AppendLine(String.Join(vbTab, dgvRow.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value & "").ToArray()))
            Next
            ' Encoding.Unicode writes UTF-16 with a byte-order mark, which keeps the Chinese text
            ' readable when the file is opened in Excel.
            IO.File.WriteAllText(sfd.FileName, sb.ToString, System.Text.Encoding.Unicode)
            showMSG("导出成功！")
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmEquipSearch", "btnExport_Click", ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
