'图片
Public Class frmPic
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmPic"
        Me.Text = "图片"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmPic_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Resets the shared flag blnfrmPic to False whenever this form closes.
        blnfrmPic = False
    End Sub
End Class
