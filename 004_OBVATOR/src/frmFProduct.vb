'外单产品
'CountryP 表：某国家（客户的 HCountry）的客户下单时我方产品的外文名称；国家与产品为键，保存已有的即修改外文名称
Public Class frmFProduct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only list of CountryP rows. Clicking a row copies its three cells into the inputs, and
    ''' Delete acts on the grid's current row rather than on the inputs.
    ''' </summary>
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents cboPName As System.Windows.Forms.ComboBox
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.dgvList = New System.Windows.Forms.DataGridView
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.cboPName = New System.Windows.Forms.ComboBox
        Me.txtFName = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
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
        'pnlRight：标签在上，输入框在下；按钮
        '
        Dim ctls() As System.Windows.Forms.Control = {Me.cboCountry, Me.cboPName, Me.txtFName}
        Dim strLabels() As String = {"国家", "产品名称", "外文名称"}
        For i As Integer = 0 To ctls.Length - 1
            Dim lbl As New System.Windows.Forms.Label
            lbl.AutoSize = True
            lbl.Location = New System.Drawing.Point(13, 15 + i * 50)
            lbl.Text = strLabels(i)
            ctls(i).Location = New System.Drawing.Point(15, 32 + i * 50)
            ctls(i).Size = New System.Drawing.Size(157, 21)
            ctls(i).TabIndex = i
            Me.pnlRight.Controls.Add(lbl)
            Me.pnlRight.Controls.Add(ctls(i))
        Next
        Dim cmds() As System.Windows.Forms.Button = {Me.cmdSave, Me.cmdDel, Me.cmdClose}
        Dim strTexts() As String = {"保存(&S)", "删除(&D)", "关闭(&C)"}
        For i As Integer = 0 To cmds.Length - 1
            cmds(i).Location = New System.Drawing.Point(32, 200 + i * 50)
            cmds(i).Size = New System.Drawing.Size(119, 37)
            cmds(i).TabIndex = i + 3
            cmds(i).Text = strTexts(i)
            Me.pnlRight.Controls.Add(cmds(i))
        Next
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(192, 420)
        Me.pnlRight.TabIndex = 0
        '
        'frmFProduct
        '
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.dgvList)
        Me.Controls.Add(Me.pnlRight)
        Me.Name = "frmFProduct"
        Me.Text = "外单产品"
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmFProduct_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs however the form is closed, including via the Close button, so blnFProduct is False
        ' after every close.
        blnFProduct = False
    End Sub

    Private Sub frmFProduct_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the form horizontally in sizePForm and places it a quarter of the free
            ' height from the top. For example, a height of 800 gives (800-420)/4 = 95, and a
            ' width of 1000 gives (1000-640)/2 = 180.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' Countries come from the distinct non-empty HCountry values. The combo text can still
            ' be typed freely, and Save uses the Text property.
            ResultToCBO(cboCountry, "select Distinct HCountry from Hospital where HCountry<>''", 0)
            ResultToCBO(cboPName, "select Name from Product where IsInvalid<>1 order by Name", 0)
            ReadFPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmFProduct", "frmFProduct_Load", Err.Description)
        End Try
    End Sub

    Private Sub ReadFPro()
        ' The aliases become the grid headers. CellClick and cmdDel read cells 0, 1 and 2, so the
        ' column order must stay CName, PName, FName.
        dgvList.DataSource = ParamTable("select CName 国家,PName 产品名称,FName 外文名称 from CountryP order by CName,PName")
    End Sub

    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellClick
        Try
            ' Clicking the header row gives a RowIndex of -1.
            If e.RowIndex < 0 Then Exit Sub
            ' Appending "" turns a DBNull cell into an empty string.
            cboCountry.Text = dgvList.Rows(e.RowIndex).Cells(0).Value & ""
            cboPName.Text = dgvList.Rows(e.RowIndex).Cells(1).Value & ""
            txtFName.Text = dgvList.Rows(e.RowIndex).Cells(2).Value & ""
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Values that are only whitespace count as empty, so all three inputs are required.
            If cboCountry.Text.Trim = "" Or cboPName.Text.Trim = "" Or txtFName.Text.Trim = "" Then
                MsgBox("请输入国家、产品名称和外文名称！")
                Exit Sub
            End If
            ' Country plus product acts as the key. The update changes FName on an existing pair,
            ' and only when it touched no row is a new row inserted. Changing the country or
            ' product in the inputs therefore adds a row rather than renaming the old one.
            ParamExecute("update CountryP set FName=@p2 where CName=@p0 and PName=@p1; if @@ROWCOUNT=0 insert into CountryP (CName,PName,FName) values (@p0,@p1,@p2)",
                         cboCountry.Text.Trim, cboPName.Text.Trim, txtFName.Text.Trim)
            showMSG("保存成功！", msgStyle.sysOK)
            ' Reloads the grid so the saved row shows in its sorted place.
            ReadFPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmFProduct", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            ' There is no current row when the list is empty.
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            ' The key is taken from the grid row, so edits in the input boxes do not change what
            ' gets deleted.
            Dim strCountry As String = dgvList.CurrentRow.Cells(0).Value & ""
            Dim strPName As String = dgvList.CurrentRow.Cells(1).Value & ""
            If MsgBox("确定要删除【" & strCountry & "】的外单产品【" & strPName & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ParamExecute("delete from CountryP where CName=@p0 and PName=@p1", strCountry, strPName)
            showMSG("删除成功！", msgStyle.sysOK)
            ReadFPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmFProduct", "cmdDel_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
