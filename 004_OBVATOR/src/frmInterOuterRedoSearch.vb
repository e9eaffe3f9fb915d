'内/外返分析
Public Class frmInterOuterRedoSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Like the detail search window, this form only sets its 640 by 420 size and its caption.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmInterOuterRedoSearch"
        Me.Text = "内/外返分析"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmInterOuterRedoSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmInterOuterRedoSearch = False
    End Sub
End Class
