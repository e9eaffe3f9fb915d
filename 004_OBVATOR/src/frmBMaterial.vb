'义齿材料
'PJ 中的收费材料（IsMaterial=1）：订单录入的材料列表、客户价格取自它们。添加、修改经货物定义（frmPJDef）；
'删除只置 IsDelete=1（订单录入不再列出），行仍列在这里，状态为“已删除”
Public Class frmBMaterial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only, single full-row selection. Column 0 holds the hidden ID.
    ''' </summary>
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.dgvList = New System.Windows.Forms.DataGridView
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AllowUserToDeleteRows = False
        Me.dgvList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvList.MultiSelect = False
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvList.TabIndex = 1
        '
        'cmdAdd, cmdEdit, cmdDel, cmdClose
        '
        Dim cmds() As System.Windows.Forms.Button = {Me.cmdAdd, Me.cmdEdit, Me.cmdDel, Me.cmdClose}
        Dim strTexts() As String = {"添加(&A)", "修改(&M)", "删除(&D)", "关闭(&C)"}
        For i As Integer = 0 To cmds.Length - 1
            cmds(i).Location = New System.Drawing.Point(15, 20 + i * 50)
            cmds(i).Size = New System.Drawing.Size(119, 37)
            cmds(i).TabIndex = i
            cmds(i).Text = strTexts(i)
            Me.pnlRight.Controls.Add(cmds(i))
        Next
        '
        'pnlRight
        '
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(150, 420)
        Me.pnlRight.TabIndex = 0
        '
        'frmBMaterial
        '
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.dgvList)
        Me.Controls.Add(Me.pnlRight)
        Me.Name = "frmBMaterial"
        Me.Text = "义齿材料"
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmBMaterial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Resets the shared flag to False however the form closes.
        blnBMaterial = False
    End Sub

    Private Sub frmBMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Same placement rule as the other forms: a quarter of the spare height, centred
            ' horizontally.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ReadMaterial()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmBMaterial", "frmBMaterial_Load", Err.Description)
        End Try
    End Sub

    Private Sub ReadMaterial()
        ' Soft-deleted rows stay listed and are marked 已删除. Rows are ordered by Kind, then Name.
        dgvList.DataSource = ParamTable("select ID,Name 名称,Type 规格型号,Unit 单位,Price 单价,Kind 所属大类,(case when Isnull(IsDelete,0)=1 then '已删除' else '' end) 状态 " & _
                                        "from PJ where IsMaterial=1 order by Kind,Name")
        ' Hidden by position, so ID must stay first in the select. Edit and delete also read
        ' Cells(0) and Cells(1) by position.
        dgvList.Columns(0).Visible = False
    End Sub

    '货物定义：strID 为空时添加（勾好收费材料），否则修改该行（g_blnSearch=True，它关闭时复位）
    Private Sub ShowPJDef(ByVal strID As String)
        Dim frm As New frmPJDef
        g_blnSearch = (strID <> "")
        frm.strID = strID
        ' Set before ShowDialog, so the dialog's Load already sees the box checked.
        frm.chkMaterial.Checked = True
        frm.ShowDialog()
        ' ShowDialog does not dispose the form, so it is disposed here once closed.
        frm.Dispose()
        ' The list reloads after the dialog closes, whether or not anything was saved.
        ReadMaterial()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ShowPJDef("")
        Catch ex As Exception
            ' Add and edit errors are only shown, not logged, unlike delete.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click anywhere on the grid edits the current row.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click, dgvList.DoubleClick
        Try
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            ' A non-empty ID string puts ShowPJDef into edit mode.
            ShowPJDef(dgvList.CurrentRow.Cells(0).Value & "")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            If MsgBox("确定要删除材料【" & dgvList.CurrentRow.Cells(1).Value & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ' Only flags the row. After the reload it still appears, now showing 已删除. Repeating
            ' the delete sets 1 again.
            ParamExecute("update PJ set IsDelete=1 where ID=@p0", dgvList.CurrentRow.Cells(0).Value)
            showMSG("删除成功！", msgStyle.sysOK)
            ReadMaterial()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmBMaterial", "cmdDel_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
