'关于
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Its OK DialogResult and AcceptButton let both a click and Enter close the form when it is
    ''' shown modally.
    ''' </summary>
    Friend WithEvents cmdOk As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label
        Me.cmdOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(360, 110)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Location = New System.Drawing.Point(297, 130)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.Text = "确定(&O)"
        Me.AcceptButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(384, 166)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblInfo, Me.cmdOk})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "关于"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The version comes from Application.ProductVersion, and the other lines come from global
        ' strings.
        lblInfo.Text = g_strCaption & vbCrLf & vbCrLf & "版本：" & Application.ProductVersion & vbCrLf & _
                       "电话：" & g_strTel & vbCrLf & "E-mail：" & g_strEmail & vbCrLf & "网址：" & g_strWeb
    End Sub
End Class
