''' <summary>
''' Windows form that clears the shared flag blnfrmDefReason when it closes; its load handler does
''' nothing.
''' </summary>
Public Class frmDefReason

    Private Sub frmDefReason_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Any exception while clearing the flag is swallowed, so the close still proceeds.
            blnfrmDefReason = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmDefReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
