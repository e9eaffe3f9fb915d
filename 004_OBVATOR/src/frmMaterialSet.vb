'材料参数设置
Public Class frmMaterialSet
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmMaterialSet"
        Me.Text = "材料参数设置"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmMaterialSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmMaterialSet = False
    End Sub
End Class
