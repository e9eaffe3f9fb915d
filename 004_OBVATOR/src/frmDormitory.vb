'宿舍管理
Public Class frmDormitory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows an empty titled window and clears the shared blnDormitory flag when it closes.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmDormitory"
        Me.Text = "宿舍管理"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmDormitory_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnDormitory = False
    End Sub
End Class
