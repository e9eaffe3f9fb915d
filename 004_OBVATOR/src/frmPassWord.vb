'修改当前用户的登录密码
Public Class frmPassWord
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblOld As System.Windows.Forms.Label
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents txtOld As System.Windows.Forms.TextBox
    Friend WithEvents txtNew As System.Windows.Forms.TextBox
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblOld = New System.Windows.Forms.Label
        Me.lblNew = New System.Windows.Forms.Label
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.txtOld = New System.Windows.Forms.TextBox
        Me.txtNew = New System.Windows.Forms.TextBox
        Me.txtConfirm = New System.Windows.Forms.TextBox
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblOld.Location = New System.Drawing.Point(12, 18)
        Me.lblOld.Size = New System.Drawing.Size(70, 20)
        Me.lblOld.Text = "原密码："
        Me.lblNew.Location = New System.Drawing.Point(12, 48)
        Me.lblNew.Size = New System.Drawing.Size(70, 20)
        Me.lblNew.Text = "新密码："
        Me.lblConfirm.Location = New System.Drawing.Point(12, 78)
        Me.lblConfirm.Size = New System.Drawing.Size(70, 20)
        Me.lblConfirm.Text = "确认密码："
        Me.txtOld.Location = New System.Drawing.Point(86, 15)
        Me.txtOld.Name = "txtOld"
        Me.txtOld.PasswordChar = "*"c
        Me.txtOld.Size = New System.Drawing.Size(160, 21)
        Me.txtNew.Location = New System.Drawing.Point(86, 45)
        Me.txtNew.Name = "txtNew"
        Me.txtNew.PasswordChar = "*"c
        Me.txtNew.Size = New System.Drawing.Size(160, 21)
        Me.txtConfirm.Location = New System.Drawing.Point(86, 75)
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.PasswordChar = "*"c
        Me.txtConfirm.Size = New System.Drawing.Size(160, 21)
        Me.cmdOk.Location = New System.Drawing.Point(86, 110)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.Text = "确定(&O)"
        Me.cmdClose.Location = New System.Drawing.Point(171, 110)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 25)
        Me.cmdClose.Text = "关闭(&C)"
        Me.AcceptButton = Me.cmdOk
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(264, 148)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOld, Me.lblNew, Me.lblConfirm, Me.txtOld, Me.txtNew, Me.txtConfirm, Me.cmdOk, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassWord"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "修改密码"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first failure exits with focus on the offending box. The
    ''' old password is compared with gUserPass held in memory, not with the database.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If txtOld.Text <> gUserPass Then
                MsgBox("原密码错误！")
                txtOld.Focus()
                Exit Sub
            End If
            If txtNew.Text = "" Then
                MsgBox("请输入新密码！")
                txtNew.Focus()
                Exit Sub
            End If
            ' The new password must be non-empty and typed identically twice before anything is
            ' written.
            If txtNew.Text <> txtConfirm.Text Then
                MsgBox("两次输入的新密码不一致！")
                txtConfirm.Focus()
                Exit Sub
            End If
            ' The row is matched by gUserID. Zero affected rows means no Users row has that ID,
            ' and no password is changed.
            If ParamExecute("update Users set UPass=@p0 where ID=@p1", txtNew.Text, gUserID) = 0 Then
                MsgBox("当前用户不能修改密码！")
                Exit Sub
            End If
            ' gUserPass is updated only after the database write succeeds, so the next change
            ' compares against the new password.
            gUserPass = txtNew.Text
            showMSG("密码修改成功！", msgStyle.sysOK)
            Me.Close()
        Catch ex As Exception
            ' On any exception the error is shown and logged, and the dialog stays open.
            MsgBox(ex.Message)
            WriteErrLogFile("frmPassWord", "cmdOk_Click", ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
