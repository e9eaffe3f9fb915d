'奖惩定义
Public Class frmRAPDef
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmRAPDef"
        Me.Text = "奖惩定义"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmRAPDef_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnRAPDef = False
    End Sub
End Class
