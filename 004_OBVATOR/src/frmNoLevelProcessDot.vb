'工序点数
Public Class frmNoLevelProcessDot
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the empty 640 by 420 form titled 工序点数.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmNoLevelProcessDot"
        Me.Text = "工序点数"
        Me.ResumeLayout(False)
    End Sub
End Class
