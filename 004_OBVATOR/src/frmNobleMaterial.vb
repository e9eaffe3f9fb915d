'贵重材料
Public Class frmNobleMaterial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the empty 640 by 420 form titled 贵重材料.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmNobleMaterial"
        Me.Text = "贵重材料"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmNobleMaterial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Sets blnfrmNobleMaterial back to False once this form has closed.
        blnfrmNobleMaterial = False
    End Sub
End Class
