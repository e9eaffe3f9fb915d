'网络订单
Public Class frmInsideR
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmInsideR"
        Me.Text = "网络订单"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmInsideR_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnInsideR = False
    End Sub
End Class
