'网络订单
Public Class frmOrderNet
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmOrderNet"
        Me.Text = "网络订单"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrderNet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Every close clears blnfrmOrderNet, however the window was shut.
        blnfrmOrderNet = False
    End Sub
End Class
