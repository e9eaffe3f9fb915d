'工作量计算
Public Class frmNWorkCount
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmNWorkCount"
        Me.Text = "工作量计算"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmNWorkCount_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnWorkCount = False
    End Sub
End Class
