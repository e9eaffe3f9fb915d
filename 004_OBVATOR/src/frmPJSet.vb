'材料设置
Public Class frmPJSet
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmPJSet"
        Me.Text = "材料设置"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Clears the shared blnPJSet flag on every close, as frmParameter does with blnParameter.
    ''' </summary>
    Private Sub frmPJSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnPJSet = False
    End Sub
End Class
