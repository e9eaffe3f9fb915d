'产品定义
'Product 表，产品名称为键：保存已有的名称即修改（删除过的随之恢复），新名称添加；删除只作废（IsInvalid=1）；
'改名经名称变更（frmNameChange），订单明细、客户价格、外单产品等一起改
Public Class frmDefPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maintains the Product table, keyed by product name. The grid lists every product that is not
    ''' voided, and clicking a row copies it into the boxes on the right. Save tries an update by
    ''' name first and inserts only when no row matched, so saving a voided name brings it back.
    ''' Delete only sets IsInvalid to 1. Rename is handed to frmNameChange, after which the grid is
    ''' reloaded and the renamed row is selected again. Every change ends with ReadPro so the grid
    ''' matches the table.
    ''' </summary>
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherName As System.Windows.Forms.TextBox
    Friend WithEvents cboKind As System.Windows.Forms.ComboBox
    Friend WithEvents txtShortKind As System.Windows.Forms.TextBox
    Friend WithEvents cboBigKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboBigDept As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtNetCode As System.Windows.Forms.TextBox
    Friend WithEvents txtProRegNum As System.Windows.Forms.TextBox
    Friend WithEvents txtLastYear As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdNameChange As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.dgvList = New System.Windows.Forms.DataGridView
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.txtOtherName = New System.Windows.Forms.TextBox
        Me.cboKind = New System.Windows.Forms.ComboBox
        Me.txtShortKind = New System.Windows.Forms.TextBox
        Me.cboBigKind = New System.Windows.Forms.ComboBox
        Me.cboBigDept = New System.Windows.Forms.ComboBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.txtNetCode = New System.Windows.Forms.TextBox
        Me.txtProRegNum = New System.Windows.Forms.TextBox
        Me.txtLastYear = New System.Windows.Forms.TextBox
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdNameChange = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AllowUserToDeleteRows = False
        Me.dgvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvList.MultiSelect = False
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvList.TabIndex = 1
        '
        'pnlRight：左列标签，右列输入框
        '
        Dim ctls() As System.Windows.Forms.Control = {Me.txtName, Me.txtType, Me.txtOtherName, Me.cboKind, Me.txtShortKind, Me.cboBigKind, _
                                                      Me.cboBigDept, Me.txtPrice, Me.txtNetCode, Me.txtProRegNum, Me.txtLastYear, Me.txtRemark}
        Dim strLabels() As String = {"产品名称", "产品编码", "产品别名", "产品大类", "大类简拼", "部类", "所属大部", "单价", "网络编码", "注册证号", "使用年限", "备注"}
        For i As Integer = 0 To ctls.Length - 1
            Dim lbl As New System.Windows.Forms.Label
            lbl.AutoSize = True
            lbl.Location = New System.Drawing.Point(8, 15 + i * 26)
            lbl.Text = strLabels(i)
            ctls(i).Location = New System.Drawing.Point(70, 12 + i * 26)
            ctls(i).Size = New System.Drawing.Size(160, 21)
            ctls(i).TabIndex = i
            Me.pnlRight.Controls.Add(lbl)
            Me.pnlRight.Controls.Add(ctls(i))
        Next
        Me.cmdSave.Location = New System.Drawing.Point(12, 330)
        Me.cmdSave.Size = New System.Drawing.Size(105, 32)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdDel.Location = New System.Drawing.Point(125, 330)
        Me.cmdDel.Size = New System.Drawing.Size(105, 32)
        Me.cmdDel.TabIndex = 13
        Me.cmdDel.Text = "删除(&D)"
        Me.cmdNameChange.Location = New System.Drawing.Point(12, 372)
        Me.cmdNameChange.Size = New System.Drawing.Size(105, 32)
        Me.cmdNameChange.TabIndex = 14
        Me.cmdNameChange.Text = "名称变更(&M)"
        Me.cmdClose.Location = New System.Drawing.Point(125, 372)
        Me.cmdClose.Size = New System.Drawing.Size(105, 32)
        Me.cmdClose.TabIndex = 15
        Me.cmdClose.Text = "关闭(&C)"
        Me.pnlRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdSave, Me.cmdDel, Me.cmdNameChange, Me.cmdClose})
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(240, 420)
        Me.pnlRight.TabIndex = 0
        '
        'frmDefPro
        '
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.dgvList)
        Me.Controls.Add(Me.pnlRight)
        Me.Name = "frmDefPro"
        Me.Text = "产品定义"
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmDefPro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnDefpro = False
    End Sub

    Private Sub frmDefPro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the window across sizePForm and places it a quarter of the spare height
            ' down; for example, a height of 820 with a form 420 high gives a Top of 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            '大类取产品大类（frmKinds 的二级大类）与已用过的大类，大部取员工的大部
            ResultToCBO(cboKind, "select KindName from SecondKind where Isnull(KindName,'')<>'' union select Kind from Product where Isnull(Kind,'')<>'' order by 1", 0)
            ' The 部类 choices come only from values already stored in Product, unlike the kind
            ' list, which also draws on SecondKind.
            ResultToCBO(cboBigKind, "select distinct BigKind from Product where Isnull(BigKind,'')<>''", 0)
            ResultToCBO(cboBigDept, "select distinct BigDept from Employ where Isnull(BigDept,'')<>''", 0)
            ReadPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmDefPro", "frmDefPro_Load", Err.Description)
        End Try
    End Sub

    Private Sub ReadPro()
        ' The column order fixes the cell indexes used elsewhere: index 0 is the name that delete
        ' and rename read, and index 2 is the pinyin abbreviation that the row-click mapping
        ' skips. A NULL IsInvalid counts as not voided.
        dgvList.DataSource = ParamTable("select Name 产品名称,Type 产品编码,NameJP 简拼,OtherName 产品别名,Kind 产品大类,ShortKind 大类简拼,BigKind 部类,BigDept 所属大部," & _
                                        "Price 单价,NetCode 网络编码,ProRegNum 注册证号,LastYear 使用年限,Remark 备注 from Product where Isnull(IsInvalid,0)<>1 order by Kind,Name")
    End Sub

    '点选一行：其内容填入右边
    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Dim cells As DataGridViewCellCollection = dgvList.Rows(e.RowIndex).Cells
            ' There is one entry per grid column, in ReadPro order. The Nothing at position 2
            ' skips the 简拼 column, which is computed on save rather than typed. Appending an empty
            ' string turns DBNull cells into blank text.
            Dim ctls() As Control = {txtName, txtType, Nothing, txtOtherName, cboKind, txtShortKind, cboBigKind, cboBigDept, txtPrice, txtNetCode, txtProRegNum, txtLastYear, txtRemark}
            For i As Integer = 0 To ctls.Length - 1
                If ctls(i) IsNot Nothing Then ctls(i).Text = cells(i).Value & ""
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim strName As String = txtName.Text.Trim
            '产品名称的限制同名称变更（frmNameChange）
            If strName = "" Then
                MsgBox("请输入产品名称！")
                txtName.Focus()
                Exit Sub
            ElseIf Array.IndexOf(NotDefined, strName) >= 0 Then
                MsgBox("不能把该名称定义为产品名称！")
                Exit Sub
            ElseIf DetectionSpecialCharacter(strName) Then
                MsgBox("请不要使用 * ? : | / \ < > 【 】 @ & ' "" [ ] 这些特殊字符", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            ' A non-numeric price is replaced by 0 in the box itself before CDec, so the box shows
            ' what is stored.
            If Not IsNumeric(txtPrice.Text) Then txtPrice.Text = "0"
            ' Positions in this array are the @p numbers in both statements below. @p2 is the
            ' pinyin spelling built from the name, @p8 is the price and @p11 is the service life.
            ' For the service life, non-numeric text becomes NULL and a number is rounded to whole
            ' years, so "2.6" saves as 3.
            Dim values() As Object = {strName, txtType.Text.Trim, PY.StrToPinyin.GetChineseSpell(strName), txtOtherName.Text.Trim, cboKind.Text.Trim, txtShortKind.Text.Trim,
                                      cboBigKind.Text.Trim, cboBigDept.Text.Trim, CDec(txtPrice.Text), txtNetCode.Text.Trim, txtProRegNum.Text.Trim,
                                      IIf(IsNumeric(txtLastYear.Text), CInt(Val(txtLastYear.Text)), DBNull.Value), txtRemark.Text.Trim}
            ' Looks up the second-level kind by the kind text in @p4; when no SecondKind row
            ' matches, the subquery yields NULL and KindID is cleared.
            Const strKindID As String = "(select top 1 ID from SecondKind where KindName=@p4)"
            ' An update that touches a row means the name already exists, voided or not, and
            ' IsInvalid=0 restores it; zero rows affected falls through to the insert.
            If ParamExecute("update Product set Type=@p1,NameJP=@p2,OtherName=@p3,Kind=@p4,KindID=" & strKindID & ",ShortKind=@p5,BigKind=@p6,BigDept=@p7,Price=@p8," & _
                            "NetCode=@p9,ProRegNum=@p10,LastYear=@p11,Remark=@p12,IsInvalid=0 where Name=@p0", values) > 0 Then
                showMSG("修改成功！", msgStyle.sysOK)
            Else
                ParamExecute("insert into Product (Name,Type,NameJP,OtherName,Kind,KindID,ShortKind,BigKind,BigDept,Price,NetCode,ProRegNum,LastYear,Remark,IsInvalid) " & _
                             "values (@p0,@p1,@p2,@p3,@p4," & strKindID & ",@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,0)", values)
                showMSG("保存成功！", msgStyle.sysOK)
            End If
            ReadPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmDefPro", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            Dim strName As String = dgvList.CurrentRow.Cells(0).Value & ""
            If MsgBox("确定要删除产品【" & strName & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ' Only the row selected in the grid is voided, whatever the name box holds; ReadPro
            ' then drops it from the list.
            ParamExecute("update Product set IsInvalid=1 where Name=@p0", strName)
            showMSG("删除成功！", msgStyle.sysOK)
            ReadPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmDefPro", "cmdDel_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdNameChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNameChange.Click
        Try
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            Dim frm As New frmNameChange
            frm.strProName = dgvList.CurrentRow.Cells(0).Value & ""
            frm.ShowDialog()
            frm.Dispose()
            ReadPro()
            '右边显示改名后的产品
            For Each row As DataGridViewRow In dgvList.Rows
                If row.Cells(0).Value & "" = frm.strProName Then
                    dgvList.CurrentCell = row.Cells(0)
                    dgvList_CellClick(dgvList, New DataGridViewCellEventArgs(0, row.Index))
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
