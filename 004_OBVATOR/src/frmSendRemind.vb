'发货提醒
Public Class frmSendRemind
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmSendRemind"
        Me.Text = "发货提醒"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmSendRemind_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProRemind = False
    End Sub
End Class
