'生产排班
Public Class frmScheduling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor sets the form's 640 by 420 client area and its title through
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Name = "frmScheduling"
        Me.Text = "生产排班"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Closing the form, by any route, resets blnScheduling to False.
    ''' </summary>
    Private Sub frmScheduling_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnScheduling = False
    End Sub
End Class
