'修改工序名称：确定后 strNewDName 为新名称，取消为空
Public Class frmModifyDName
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays empty unless OK is pressed with non-blank text, so a caller can test it for "" after
    ''' the dialog closes; Cancel resets it.
    ''' </summary>
    Public strNewDName As String = ""
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "新工序名称："
        Me.txtName.Location = New System.Drawing.Point(104, 15)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(170, 21)
        Me.cmdOk.Location = New System.Drawing.Point(104, 50)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.Text = "确定(&O)"
        Me.cmdCancel.Location = New System.Drawing.Point(194, 50)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.Text = "取消(&C)"
        Me.AcceptButton = Me.cmdOk
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(290, 88)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtName, Me.cmdOk, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModifyDName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "修改工序名称"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Whitespace-only input is refused, and the dialog stays open with focus back in the box.
        If txtName.Text.Trim = "" Then
            MsgBox("请输入名称！")
            txtName.Focus()
            Exit Sub
        End If
        strNewDName = txtName.Text.Trim
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        strNewDName = ""
        Me.Close()
    End Sub
End Class
