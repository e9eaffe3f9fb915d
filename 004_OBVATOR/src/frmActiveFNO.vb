'制作单
Public Class frmActiveFNO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds an empty 640 by 420 window with no controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmActiveFNO"
        Me.Text = "制作单"
        Me.ResumeLayout(False)
    End Sub
End Class
