'质检单的物品选择：按名称、规格或编码查物品，选中的加入质检单（所属窗口 Owner）的进货明细与质检物品
Public Class frmInPutQCInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents dgvPJ As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Public Sub New()
        Me.txtFind = New TextBox
        Me.dgvPJ = New DataGridView
        Me.cmdAdd = New Button
        Me.cmdClose = New Button
        Dim flp As FlowLayoutPanel = NewFlow(Me, DockStyle.Fill)
        Place(flp, New Label, "名称/规格/编码") : Place(flp, Me.txtFind, , 200, True)
        Place(flp, Me.dgvPJ, , 560, True)
        Place(flp, Me.cmdAdd, "加入(&A)") : Place(flp, Me.cmdClose, "关闭(&C)")
        Me.dgvPJ.ReadOnly = True
        Me.dgvPJ.AllowUserToAddRows = False
        Me.dgvPJ.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.ClientSize = New Size(590, 280)
        Me.Text = "质检物品"
    End Sub

    Private Sub frmInPutQCInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FindPJ()
    End Sub

    Private Sub FindPJ()
        Try
            dgvPJ.DataSource = ParamTable("select ID,Symbol 编码,Name 名称,Type 规格,Unit 单位 from PJ where Isnull(IsDelete,0)=0 and " & _
                                          "(Name like @p0 or Type like @p0 or Symbol like @p0 or Spell like @p0) order by Name,Type", "%" & txtFind.Text.Trim & "%")
            dgvPJ.Columns(0).Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmInPutQCInfo", "FindPJ", ex.Message)
        End Try
    End Sub

    Private Sub txtFind_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyUp
        If e.KeyCode = Keys.Enter Then FindPJ()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, dgvPJ.DoubleClick
        Dim frm As FrmQC = TryCast(Me.Owner, FrmQC)
        If frm Is Nothing Then Exit Sub
        For Each dgvRow As DataGridViewRow In dgvPJ.SelectedRows
            frm.AddPJ(dgvRow.Cells(0).Value, dgvRow.Cells(1).Value & "", dgvRow.Cells(2).Value & "", dgvRow.Cells(3).Value & "", dgvRow.Cells(4).Value & "")
        Next
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
