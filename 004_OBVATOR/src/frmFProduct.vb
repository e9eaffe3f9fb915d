'外单产品
Public Class frmFProduct
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmFProduct"
        Me.Text = "外单产品"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmFProduct_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnFProduct = False
    End Sub
End Class
