'产品设置
Public Class frmProSet
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmProSet"
        Me.Text = "产品设置"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The form only sets size and title; closing clears blnProSet.
    ''' </summary>
    Private Sub frmProSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProSet = False
    End Sub
End Class
