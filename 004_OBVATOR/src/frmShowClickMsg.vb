''' <summary>
''' Displays a caller-supplied message and closes on a mouse release over the confirm button or on
''' Escape.
''' </summary>
Public Class frmShowClickMsg
    ''' <summary>
    ''' Set this before the form is shown, because it is copied into the label only once, at Load.
    ''' </summary>
    Public strInfo As String = ""
    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSure.Click

    End Sub

    Private Sub frmShowClickMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblShowMSG.Text = strInfo
        ' Lets the form's KeyPress handler see Escape even while the button has focus.
        Me.KeyPreview = True
    End Sub

    Private Sub btnSure_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSure.MouseUp
        Me.Close()
    End Sub

    Private Sub frmShowClickMsg_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            Me.Close()
        End If
    End Sub
End Class
