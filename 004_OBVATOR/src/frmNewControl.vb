'订单流程：getReCount 列出订单的各工序记录
Public Class frmNewControl
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvProduce As System.Windows.Forms.DataGridView
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblFNo As System.Windows.Forms.Label
    Friend WithEvents txtFNo As System.Windows.Forms.TextBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.dgvProduce = New System.Windows.Forms.DataGridView
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblFNo = New System.Windows.Forms.Label
        Me.txtFNo = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        Me.lblFNo.AutoSize = True
        Me.lblFNo.Location = New System.Drawing.Point(8, 9)
        Me.lblFNo.Name = "lblFNo"
        Me.lblFNo.Text = "订单号"
        Me.txtFNo.Location = New System.Drawing.Point(60, 6)
        Me.txtFNo.Name = "txtFNo"
        Me.txtFNo.Size = New System.Drawing.Size(160, 21)
        Me.pnlTop.Controls.Add(Me.lblFNo)
        Me.pnlTop.Controls.Add(Me.txtFNo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(760, 33)
        Me.dgvProduce.AllowUserToAddRows = False
        Me.dgvProduce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProduce.Name = "dgvProduce"
        Me.dgvProduce.ReadOnly = True
        Me.ClientSize = New System.Drawing.Size(760, 360)
        Me.Controls.Add(Me.dgvProduce)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmNewControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "订单流程"
        Me.ResumeLayout(False)
    End Sub

    '流程监控：输入订单号回车，列出该订单（同号取最新一单）的工序记录
    Private Sub txtFNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFNo.KeyUp
        ' Only Enter with non-blank text starts the lookup.
        If e.KeyCode <> Keys.Enter Or Trim(txtFNo.Text) = "" Then Exit Sub
        ' When several orders share the number, max(ID) picks the newest one.
        Dim objMID As Object = ParamScalar("select max(ID) from Mechanic where FactureNo=@p0", Trim(txtFNo.Text))
        If objMID Is Nothing Then
            MsgBox("订单号无效！")
        Else
            getReCount(objMID)
        End If
    End Sub

    Private Sub frmNewControl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Only the instance held in g_frmControl clears blnControl; closing any other instance of
        ' this form leaves the flag alone.
        If Me Is g_frmControl Then blnControl = False
    End Sub

    '订单 intMID 的工序记录；strDept 不为空时只列该部门
    Public Sub getReCount(ByVal intMID As Integer, Optional ByVal strDept As String = "")
        ' The grid is bound straight to the returned table, replacing any earlier list.
        dgvProduce.DataSource = GetProcedureRecord(intMID, strDept)
    End Sub

    Public Shared Function GetProcedureRecord(ByVal intMID As Integer, ByVal strDept As String) As DataTable
        ' Rows come in MProcedure ID order; a null or 0 IsFinished shows as 未完成, and the DName
        ' filter on @p1 is added only when strDept is not empty.
        Return ParamTable("select DProcedure 工序,DName 部门,EName 操作员,Accepter 接收人,Assessor 质检员,STime 开始时间,FTime 完成时间," & _
            "(case Isnull(IsFinished,0) when 1 then '完成' else '未完成' end) 状态,Remark 备注 from MProcedure where MID=@p0" & _
            IIf(strDept = "", "", " and DName=@p1") & " order by ID", intMID, strDept)
    End Function
End Class
