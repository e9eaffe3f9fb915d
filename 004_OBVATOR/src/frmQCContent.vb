'质检内容定义
Public Class frmQCContent
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmQCContent"
        Me.Text = "质检内容定义"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmQCContent_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnQCContent = False
    End Sub
End Class
