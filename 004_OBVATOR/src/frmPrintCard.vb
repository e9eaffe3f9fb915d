'卡片打印
Public Class frmPrintCard
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmPrintCard"
        Me.Text = "卡片打印"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmPrintCard_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmPrintCard = False
    End Sub
End Class
