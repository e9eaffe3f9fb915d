'外加工合作单位
Public Class frmOutWorkCompany
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmOutWorkCompany"
        Me.Text = "外加工合作单位"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOutWorkCompany_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnOutWorkCompany = False
    End Sub
End Class
