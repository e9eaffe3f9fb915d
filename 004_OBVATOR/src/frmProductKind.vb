'质检产品设置
Public Class frmProductKind
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmProductKind"
        Me.Text = "质检产品设置"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmProductKind_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProductKind = False
    End Sub
End Class
