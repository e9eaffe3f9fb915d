'订单接收
Public Class frmOrderDetail
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmOrderDetail"
        Me.Text = "订单接收"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrderDetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Every close clears blnOrderDetail, however the window was shut.
        blnOrderDetail = False
    End Sub
End Class
