'义齿材料统计
Public Class frmMMaterial
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmMMaterial"
        Me.Text = "义齿材料统计"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmMMaterial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnMMaterial = False
    End Sub
End Class
