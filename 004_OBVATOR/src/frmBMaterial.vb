'义齿材料
Public Class frmBMaterial
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmBMaterial"
        Me.Text = "义齿材料"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmBMaterial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnBMaterial = False
    End Sub
End Class
