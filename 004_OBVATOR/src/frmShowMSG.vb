'提示信息：显示 strInfo；tmrClose 启用时到时自动关闭
Public Class frmShowMSG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only when the form becomes visible, so set it before showing; later changes do not
    ''' reach the label.
    ''' </summary>
    Public strInfo As String = ""
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents tmrClose As System.Windows.Forms.Timer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblInfo = New System.Windows.Forms.Label
        Me.tmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.Font = New System.Drawing.Font("宋体", 15.0!)
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrClose
        '
        Me.tmrClose.Interval = 2000
        '
        'frmShowMSG
        '
        Me.ClientSize = New System.Drawing.Size(400, 120)
        Me.Controls.Add(Me.lblInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowMSG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "提示"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub

    '每次显示时取当前的 strInfo（同一窗体会多次 ShowDialog）
    Private Sub frmShowMSG_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then lblInfo.Text = strInfo
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        ' Stopping the timer first means no tick remains after closing, since the same form can be
        ' shown again.
        tmrClose.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the message closes it at once, before the timer runs out.
    ''' </summary>
    Private Sub lblInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfo.Click
        Me.Close()
    End Sub
End Class
