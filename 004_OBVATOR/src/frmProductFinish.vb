'成品检验
Public Class frmProductFinish
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmProductFinish"
        Me.Text = "成品检验"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmProductFinish_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProductFinish = False
    End Sub
End Class
