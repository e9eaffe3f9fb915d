'订单流程：getReCount 列出订单的各工序记录
Public Class frmNewControl
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvProduce As System.Windows.Forms.DataGridView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.dgvProduce = New System.Windows.Forms.DataGridView
        Me.SuspendLayout()
        Me.dgvProduce.AllowUserToAddRows = False
        Me.dgvProduce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProduce.Name = "dgvProduce"
        Me.dgvProduce.ReadOnly = True
        Me.ClientSize = New System.Drawing.Size(760, 360)
        Me.Controls.Add(Me.dgvProduce)
        Me.Name = "frmNewControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "订单流程"
        Me.ResumeLayout(False)
    End Sub

    '订单 intMID 的工序记录；strDept 不为空时只列该部门
    Public Sub getReCount(ByVal intMID As Integer, Optional ByVal strDept As String = "")
        dgvProduce.DataSource = GetProcedureRecord(intMID, strDept)
    End Sub

    Public Shared Function GetProcedureRecord(ByVal intMID As Integer, ByVal strDept As String) As DataTable
        Return ParamTable("select DProcedure 工序,DName 部门,EName 操作员,Accepter 接收人,Assessor 质检员,STime 开始时间,FTime 完成时间," & _
            "(case Isnull(IsFinished,0) when 1 then '完成' else '未完成' end) 状态,Remark 备注 from MProcedure where MID=@p0" & _
            IIf(strDept = "", "", " and DName=@p1") & " order by ID", intMID, strDept)
    End Function
End Class
