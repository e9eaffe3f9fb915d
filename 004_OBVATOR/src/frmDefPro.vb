'产品定义
Public Class frmDefPro
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmDefPro"
        Me.Text = "产品定义"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmDefPro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnDefpro = False
    End Sub
End Class
