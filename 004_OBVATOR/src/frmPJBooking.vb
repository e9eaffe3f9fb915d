'领料申请；strID 为要查看的申请记录
Public Class frmPJBooking
    Inherits System.Windows.Forms.Form

    Public strID As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmPJBooking"
        Me.Text = "领料申请"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmPJBooking_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.Modal = False Then blnPJBooking = False
    End Sub
End Class
