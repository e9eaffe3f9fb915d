'入厂质检查询
Public Class FrmSearchIncomeQC
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "FrmSearchIncomeQC"
        Me.Text = "入厂质检查询"
        Me.ResumeLayout(False)
    End Sub

    Private Sub FrmSearchIncomeQC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmSearchIncomeQC = False
    End Sub
End Class
