'业务量汇总
Public Class frmOperationSummary
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' Builds an empty fixed-size window with only its caption set.
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmOperationSummary"
        Me.Text = "业务量汇总"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOperationSummary_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Every close clears this module-level flag, whatever the close reason.
        blnfrmOperationSummary = False
    End Sub
End Class
