'颜色定义
'Color 表的颜色代码（Code），订单录入的颜色下拉框列出它们
Public Class frmColorSet
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstColor As System.Windows.Forms.ListBox
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    ''' <summary>
    ''' The constructor builds the controls through InitializeComponent, so every handler below can
    ''' rely on them existing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lstColor = New System.Windows.Forms.ListBox
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstColor
        '
        Me.lstColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstColor.Name = "lstColor"
        Me.lstColor.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 15)
        Me.Label1.Text = "颜色代码"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(15, 32)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(150, 21)
        Me.txtCode.TabIndex = 0
        '
        'cmdAdd, cmdEdit, cmdDel, cmdClose
        '
        Dim cmds() As System.Windows.Forms.Button = {Me.cmdAdd, Me.cmdEdit, Me.cmdDel, Me.cmdClose}
        Dim strTexts() As String = {"添加(&A)", "修改(&M)", "删除(&D)", "关闭(&C)"}
        For i As Integer = 0 To cmds.Length - 1
            cmds(i).Location = New System.Drawing.Point(30, 80 + i * 50)
            cmds(i).Size = New System.Drawing.Size(119, 37)
            cmds(i).TabIndex = i + 1
            cmds(i).Text = strTexts(i)
        Next
        '
        'pnlRight
        '
        Me.pnlRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtCode, Me.cmdAdd, Me.cmdEdit, Me.cmdDel, Me.cmdClose})
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(180, 420)
        Me.pnlRight.TabIndex = 0
        '
        'frmColorSet
        '
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.lstColor)
        Me.Controls.Add(Me.pnlRight)
        Me.Name = "frmColorSet"
        Me.Text = "颜色定义"
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' blnColorSet is set back to False on every close, whether it comes from cmdClose or from the
    ''' window's own close box.
    ''' </summary>
    Private Sub frmColorSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnColorSet = False
    End Sub

    Private Sub frmColorSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form sits a quarter of the spare height from the top of sizePForm and is centred
            ' across. For example, a height of 900 and a form height of 460 give a Top of 110.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' Rows with a null or empty Code are skipped. The list keeps ID order, and its items
            ' are the code values that the edit and delete handlers match on.
            ResultToList(lstColor, "select Code from Color where Isnull(Code,'')<>'' order by ID")
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmColorSet", "frmColorSet_Load", Err.Description)
        End Try
    End Sub

    Private Sub lstColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstColor.SelectedIndexChanged
        ' SelectedItem can be Nothing, for example after the selected item is removed, so the text
        ' box is only filled when a code is selected.
        If lstColor.SelectedItem IsNot Nothing Then txtCode.Text = lstColor.SelectedItem & ""
    End Sub

    '新代码不能为空，也不能与已有的相同
    Private Function CheckCode() As Boolean
        ' Blank or space-only input is rejected. The trimmed text is the value that gets stored.
        If txtCode.Text.Trim = "" Then
            MsgBox("请输入颜色代码！")
            txtCode.Focus()
            Return False
        End If
        ' Items.Contains compares strings exactly, so codes that differ only in case both pass.
        ' When editing, leaving the code unchanged is rejected, because that code is already in
        ' the list.
        If lstColor.Items.Contains(txtCode.Text.Trim) Then
            MsgBox("颜色【" & txtCode.Text.Trim & "】已经存在，请重新输入！")
            txtCode.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If Not CheckCode() Then Exit Sub
            ' The list is changed only after the insert succeeds. Selecting the new index raises
            ' SelectedIndexChanged, which writes the same text back into txtCode.
            ParamExecute("insert into Color (Code) values (@p0)", txtCode.Text.Trim)
            lstColor.SelectedIndex = lstColor.Items.Add(txtCode.Text.Trim)
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmColorSet", "cmdAdd_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If lstColor.SelectedItem Is Nothing Then
                MsgBox("请选择要修改的颜色。")
                Exit Sub
            End If
            If Not CheckCode() Then Exit Sub
            ' Rows are matched by the old code, not by ID, so every row carrying that code is
            ' renamed together.
            ParamExecute("update Color set Code=@p0 where Code=@p1", txtCode.Text.Trim, lstColor.SelectedItem & "")
            lstColor.Items(lstColor.SelectedIndex) = txtCode.Text.Trim
            showMSG("修改成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmColorSet", "cmdEdit_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            If lstColor.SelectedItem Is Nothing Then
                MsgBox("请选择要删除的颜色。")
                Exit Sub
            End If
            If MsgBox("确定要删除颜色【" & lstColor.SelectedItem & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ' Rows are deleted by code, so every row with the selected code goes, and the list
            ' item is removed only after that succeeds.
            ParamExecute("delete from Color where Code=@p0", lstColor.SelectedItem & "")
            lstColor.Items.RemoveAt(lstColor.SelectedIndex)
            txtCode.Text = ""
            showMSG("删除成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmColorSet", "cmdDel_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
