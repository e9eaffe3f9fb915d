'内/外返查询
Public Class frmInterOuterRedoDetailSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The window is only sized and captioned in code. It has no controls and loads no data.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmInterOuterRedoDetailSearch"
        Me.Text = "内/外返查询"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmInterOuterRedoDetailSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmInterOuterRedoDetailSearch = False
    End Sub
End Class
