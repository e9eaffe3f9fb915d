'过程质检：显示订单的材料、工序记录和质检项目，选择结果后保存
Public Class frmNewProcessQC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Id of the process record (MPID) whose check rows are shown and saved. GetQCContent sets it,
    ''' and a new scan resets it to 0. While it is 0, cmdOk_Click first creates a new process record
    ''' and its check items.
    ''' </summary>
    Private intMPID As Integer = 0
    ''' <summary>
    ''' Mechanic order id found by the last factory-number scan; 0 means no order was found. The
    ''' methods below take a parameter of the same name, which hides this field inside them.
    ''' </summary>
    Private intMID As Integer = 0
    Friend WithEvents lblFactureNO As System.Windows.Forms.Label
    Friend WithEvents lblAssessor As System.Windows.Forms.Label
    Friend WithEvents lblDept As System.Windows.Forms.Label
    Friend WithEvents lblQCState As System.Windows.Forms.Label
    Friend WithEvents lblMechanic As System.Windows.Forms.Label
    Friend WithEvents txtFactureNO As System.Windows.Forms.TextBox
    Friend WithEvents txtAssessorID As System.Windows.Forms.TextBox
    Friend WithEvents txtAssessorName As System.Windows.Forms.TextBox
    Friend WithEvents txtDept As System.Windows.Forms.TextBox
    Friend WithEvents txtQCState As System.Windows.Forms.TextBox
    Friend WithEvents dgvMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents dgvProduce As System.Windows.Forms.DataGridView
    Friend WithEvents dgvSet As System.Windows.Forms.DataGridView
    Friend WithEvents radNextResultOk As System.Windows.Forms.RadioButton
    Friend WithEvents radNextResultBad As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOk As AxChameleonButtonLib.AxChameleonButton
    ''' <summary>
    ''' Close button; cmdOk above is the save button.
    ''' </summary>
    Friend WithEvents AxchameleonButton1 As AxChameleonButtonLib.AxChameleonButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblFactureNO = New System.Windows.Forms.Label
        Me.lblAssessor = New System.Windows.Forms.Label
        Me.lblDept = New System.Windows.Forms.Label
        Me.lblQCState = New System.Windows.Forms.Label
        Me.lblMechanic = New System.Windows.Forms.Label
        Me.txtFactureNO = New System.Windows.Forms.TextBox
        Me.txtAssessorID = New System.Windows.Forms.TextBox
        Me.txtAssessorName = New System.Windows.Forms.TextBox
        Me.txtDept = New System.Windows.Forms.TextBox
        Me.txtQCState = New System.Windows.Forms.TextBox
        Me.dgvMaterial = New System.Windows.Forms.DataGridView
        Me.dgvProduce = New System.Windows.Forms.DataGridView
        Me.dgvSet = New System.Windows.Forms.DataGridView
        Me.radNextResultOk = New System.Windows.Forms.RadioButton
        Me.radNextResultBad = New System.Windows.Forms.RadioButton
        Me.cmdOk = New AxChameleonButtonLib.AxChameleonButton
        Me.AxchameleonButton1 = New AxChameleonButtonLib.AxChameleonButton
        Me.SuspendLayout()
        Me.lblFactureNO.Location = New System.Drawing.Point(12, 15)
        Me.lblFactureNO.Size = New System.Drawing.Size(60, 20)
        Me.lblFactureNO.Text = "制作单号"
        Me.txtFactureNO.Location = New System.Drawing.Point(76, 12)
        Me.txtFactureNO.Name = "txtFactureNO"
        Me.txtFactureNO.Size = New System.Drawing.Size(120, 21)
        Me.lblAssessor.Location = New System.Drawing.Point(210, 15)
        Me.lblAssessor.Size = New System.Drawing.Size(50, 20)
        Me.lblAssessor.Text = "质检员"
        Me.txtAssessorID.Location = New System.Drawing.Point(262, 12)
        Me.txtAssessorID.Name = "txtAssessorID"
        Me.txtAssessorID.Size = New System.Drawing.Size(70, 21)
        Me.txtAssessorName.Location = New System.Drawing.Point(336, 12)
        Me.txtAssessorName.Name = "txtAssessorName"
        Me.txtAssessorName.ReadOnly = True
        Me.txtAssessorName.Size = New System.Drawing.Size(90, 21)
        Me.lblDept.Location = New System.Drawing.Point(440, 15)
        Me.lblDept.Size = New System.Drawing.Size(50, 20)
        Me.lblDept.Text = "质检工序"
        Me.txtDept.Location = New System.Drawing.Point(494, 12)
        Me.txtDept.Name = "txtDept"
        Me.txtDept.ReadOnly = True
        Me.txtDept.Size = New System.Drawing.Size(100, 21)
        Me.lblQCState.Location = New System.Drawing.Point(606, 15)
        Me.lblQCState.Size = New System.Drawing.Size(40, 20)
        Me.lblQCState.Text = "状态"
        Me.txtQCState.Location = New System.Drawing.Point(648, 12)
        Me.txtQCState.Name = "txtQCState"
        Me.txtQCState.ReadOnly = True
        Me.txtQCState.Size = New System.Drawing.Size(70, 21)
        Me.lblMechanic.Location = New System.Drawing.Point(12, 42)
        Me.lblMechanic.Name = "lblMechanic"
        Me.lblMechanic.Size = New System.Drawing.Size(706, 20)
        Me.dgvMaterial.AllowUserToAddRows = False
        Me.dgvMaterial.Location = New System.Drawing.Point(12, 66)
        Me.dgvMaterial.Name = "dgvMaterial"
        Me.dgvMaterial.Size = New System.Drawing.Size(350, 160)
        Me.dgvProduce.AllowUserToAddRows = False
        Me.dgvProduce.Location = New System.Drawing.Point(368, 66)
        Me.dgvProduce.Name = "dgvProduce"
        Me.dgvProduce.Size = New System.Drawing.Size(350, 160)
        Me.dgvSet.AllowUserToAddRows = False
        Me.dgvSet.Location = New System.Drawing.Point(12, 232)
        Me.dgvSet.Name = "dgvSet"
        Me.dgvSet.Size = New System.Drawing.Size(706, 180)
        Me.radNextResultOk.Location = New System.Drawing.Point(12, 422)
        Me.radNextResultOk.Name = "radNextResultOk"
        Me.radNextResultOk.Size = New System.Drawing.Size(70, 20)
        Me.radNextResultOk.Text = "合格"
        Me.radNextResultBad.Location = New System.Drawing.Point(90, 422)
        Me.radNextResultBad.Name = "radNextResultBad"
        Me.radNextResultBad.Size = New System.Drawing.Size(70, 20)
        Me.radNextResultBad.Text = "不合格"
        Me.cmdOk.Location = New System.Drawing.Point(548, 420)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 26)
        Me.cmdOk.Text = "确定(&O)"
        Me.AxchameleonButton1.Location = New System.Drawing.Point(638, 420)
        Me.AxchameleonButton1.Name = "AxchameleonButton1"
        Me.AxchameleonButton1.Size = New System.Drawing.Size(80, 26)
        Me.AxchameleonButton1.Text = "关闭(&C)"
        Me.ClientSize = New System.Drawing.Size(730, 456)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFactureNO, Me.txtFactureNO, Me.lblAssessor, Me.txtAssessorID, Me.txtAssessorName, _
            Me.lblDept, Me.txtDept, Me.lblQCState, Me.txtQCState, Me.lblMechanic, Me.dgvMaterial, Me.dgvProduce, Me.dgvSet, _
            Me.radNextResultOk, Me.radNextResultBad, Me.cmdOk, Me.AxchameleonButton1})
        Me.Name = "frmNewProcessQC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "过程质检"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    '按工号（txtAssessorID）取质检员姓名
    Public Sub getAssessor()
        ' The entered staff number is matched against Employ.Name, and the displayed name comes
        ' from OtherName.
        Dim dt As DataTable = ParamTable("select Isnull(OtherName,'') from Employ where Name=@p0", txtAssessorID.Text.Trim)
        ' An unknown number clears the name, so a stale name is not saved as CheckPerson by
        ' cmdOk_Click.
        If dt.Rows.Count > 0 Then txtAssessorName.Text = dt.Rows(0)(0) Else txtAssessorName.Text = ""
    End Sub

    '订单的产品、颜色和材料
    Public Sub getCMaterialInfo(ByVal intMID As Integer)
        ' The column aliases become the grid headers; ordering by ID keeps the order's detail
        ' lines in entry order.
        dgvMaterial.DataSource = ParamTable("select ToothKind 产品,TPosition 牙位,Color 颜色,Material 材料 from MDetail where MID=@p0 order by ID", intMID)
    End Sub

    '订单的工序记录
    Public Sub getReCount(ByVal intMID As Integer, ByVal strDept As String)
        ' Delegates to frmNewControl.GetProcedureRecord; the scan handler passes an empty
        ' department string.
        dgvProduce.DataSource = frmNewControl.GetProcedureRecord(intMID, strDept)
    End Sub

    '质检项目：与 intSID 同一工序记录下的各项及结果
    Public Sub GetQCContent(ByVal intSID As Integer)
        ' Maps one StanderCheck row to its process record, so the grid then lists every check row
        ' filed under the same MPID, not only intSID.
        Dim dt As DataTable = ParamTable("select Isnull(MPID,0) from StanderCheck where ID=@p0", intSID)
        ' If no row matches, intMPID keeps its previous value. A non-zero value makes cmdOk_Click
        ' skip creating records and only update the result.
        If dt.Rows.Count > 0 Then intMPID = dt.Rows(0)(0)
        ' D.Content 1 shows as 合格, and any other value, including NULL, shows as 不合格. The left
        ' join keeps detail rows whose content item no longer exists.
        dgvSet.DataSource = ParamTable("select D.ID,S.CheckProcedure 质检工序,K.FirstKind 大类,K.SecKind 小类,K.Content 质检内容," & _
            "(case D.Content when 1 then '合格' else '不合格' end) 结果,S.CheckPerson 质检员,S.OperatTime 时间 " & _
            "from StanderCheck S join StanderCheckdetail D on D.StanderCheckID=S.ID left join StanderKindContent K on K.ID=D.StanderKindContentID where S.MPID=@p0 order by D.ID", intMPID)
    End Sub

    '订单概况
    Public Sub getMechanicInfo(ByVal intMID As Integer, ByVal strFactureNo As String)
        ' Names are wrapped in Isnull so the label concatenation below never meets DBNull; the two
        ' dates are not wrapped.
        Dim dt As DataTable = ParamTable("select Isnull(HName,''),Isnull(DName,''),Isnull(PName,''),AcceptDate,DeliverDate from Mechanic where ID=@p0", intMID)
        ' For an unknown order nothing is changed, including the factory number box.
        If dt.Rows.Count = 0 Then Exit Sub
        txtFactureNO.Text = strFactureNo
        lblMechanic.Text = "医院：" & dt.Rows(0)(0) & "    医生：" & dt.Rows(0)(1) & "    患者：" & dt.Rows(0)(2) & _
                           "    收模：" & dt.Rows(0)(3) & "    交货：" & dt.Rows(0)(4)
    End Sub

    '出厂质检菜单打开的窗体标题为出厂质检
    Private Sub frmNewProcessQC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The same class serves both the process and the final QC menus; only the instance held in
        ' g_frmEndQC gets the final-QC title, which the scan message reuses.
        If Me Is g_frmEndQC Then Me.Text = "出厂质检"
    End Sub

    '扫描订单：读出订单、工序记录，订单最近的一道质检工序（出厂质检：直出工序；过程质检：其余设为过程质检的工序）及其质检项目
    Private Sub txtFactureNO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNO.KeyDown
        ' Reacts only to Enter with a non-blank number.
        If e.KeyCode <> Keys.Enter Or Trim(txtFactureNO.Text) = "" Then Exit Sub
        ' Resets the record id so that saving after a new scan creates fresh records instead of
        ' updating the previous order's.
        intMPID = 0
        ' Takes the newest Mechanic row with this number; Val turns a missing result into 0.
        intMID = Val(ParFirst("select top 1 ID from Mechanic where FactureNo=@p0 order by ID desc", Trim(txtFactureNO.Text)))
        If intMID = 0 Then
            MsgBox("订单号【" & txtFactureNO.Text & "】不存在！")
            Exit Sub
        End If
        ' Picks the order's latest procedure (highest ID). Final QC takes one listed as DirectOut
        ' in SystemSet; process QC takes one not in that list whose department has ISQC=1.
        txtDept.Text = ParFirst("select top 1 DProcedure from MProcedure where MID=@p0 and DProcedure " & IIf(Me Is g_frmEndQC, "in", "not in") & _
            " (select Value1 from SystemSet where Kind='DirectOut')" & IIf(Me Is g_frmEndQC, "", " and DProcedure in (select Name from Dept where ISQC=1)") & " order by ID desc", intMID)
        ' The material, record and summary views fill even when no QC procedure was found.
        getCMaterialInfo(intMID)
        getReCount(intMID, "")
        getMechanicInfo(intMID, Trim(txtFactureNO.Text))
        '质检项目与 QCItems 所记的相同：订单产品所属质检大类在本工序、最新年度的内容，默认合格
        Dim dt As DataTable = ParamTable("select ID,FirstKind 大类,SecKind 小类,Content 质检内容,Isnull(Result,'') 标准 from StanderKindContent where KindID in " & _
            "(select KindID from StanderProduct where ProductID in (select ID from Product where Name in (select ToothKind from MDetail where MID=@p0))) " & _
            "and Dept=@p1 and QCYear=(select top 1 QCYear from StanderKindContent order by QCYear desc) order by KindID", intMID, txtDept.Text)
        ' Adds a tick column set to True on every row, so items count as passed unless the
        ' inspector unticks them. cmdOk_Click reads this column.
        dt.Columns.Add("合格", GetType(Boolean))
        For Each dr As DataRow In dt.Rows
            dr("合格") = True
        Next
        ' Replaces whatever GetQCContent bound. Here ID is the StanderKindContent id, which is
        ' what the save loop matches on.
        dgvSet.DataSource = dt
        ' Warns after loading; txtDept stays empty, so cmdOk_Click will refuse to save.
        If txtDept.Text = "" Then MsgBox("订单号【" & txtFactureNO.Text & "】没有" & Me.Text & "工序！")
    End Sub

    '保存质检结果：新扫描的订单如部门自动质检记下质检工序和各项（RecordProcess、QCItems），再写入不合格的项目和所选结果
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            ' Without a QC procedure there is nothing to record.
            If txtDept.Text = "" Then Exit Sub
            ' One of the two overall-result radios must be chosen.
            If Not radNextResultOk.Checked And Not radNextResultBad.Checked Then
                MsgBox("请选择质检结果！")
                Exit Sub
            End If
            ' 0 means the order was scanned rather than loaded through GetQCContent, so the
            ' process record and its items must be created first.
            If intMPID = 0 Then
                ' Passes the assessor's department from Employ, the assessor name twice and the QC
                ' procedure. A returned id of 0 is treated as failure and stops the save silently.
                intMPID = RecordProcess(intMID, ParFirst("select Dept from Employ where Name=@p0", txtAssessorID.Text.Trim), txtAssessorName.Text, txtAssessorName.Text, txtDept.Text, 0, 0, 0)
                If intMPID = 0 Then Exit Sub
                ' Creates the check items for this procedure under the new record.
                QCItems(intMID, txtDept.Text, 3, txtAssessorName.Text, intMPID, 0)
                ' Commits a pending checkbox edit in the current cell, so an untick the user just
                ' made is counted.
                dgvSet.EndEdit()
                ' Each unticked item sets Content=0 on the detail row with the same content id
                ' under this record; ticked items are left as QCItems wrote them.
                For Each dr As DataRow In CType(dgvSet.DataSource, DataTable).Rows
                    If Not dr("合格") Then ParamExecute("update StanderCheckdetail set Content=0 where StanderKindContentID=@p0 and StanderCheckID in (select ID from StanderCheck where MPID=@p1)", dr("ID"), intMPID)
                Next
            End If
            ' Writes the overall result (1 passed, 0 failed), inspector and operator to every
            ' StanderCheck row of the record; gUserName & "" turns Nothing into an empty string.
            ParamExecute("update StanderCheck set Content=@p0,CheckPerson=@p1,OperatPerson=@p2,OperatTime=getdate() where MPID=@p3",
                         IIf(radNextResultOk.Checked, 1, 0), txtAssessorName.Text, gUserName & "", intMPID)
            showMSG("保存成功！", msgStyle.sysOK)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmNewProcessQC", "cmdOk_Click", ex.Message)
        End Try
    End Sub

    Private Sub AxchameleonButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxchameleonButton1.Click
        Me.Close()
    End Sub

    Private Sub txtAssessorID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAssessorID.KeyDown
        ' Enter in the staff number box fills the assessor name.
        If e.KeyCode = Keys.Enter Then getAssessor()
    End Sub

    Private Sub frmNewProcessQC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the global open flag of whichever global instance this is, so its menu can open
        ' the form again.
        If Me Is g_frmNewProcessQC Then blnNewProcessQC = False
        If Me Is g_frmEndQC Then blnEndQC = False
    End Sub
End Class
