'颜色定义
Public Class frmColorSet
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmColorSet"
        Me.Text = "颜色定义"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmColorSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnColorSet = False
    End Sub
End Class
