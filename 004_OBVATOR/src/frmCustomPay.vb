''' <summary>
''' A form whose load and OK handlers do nothing; only the close button acts, closing the form and
''' ignoring any error raised.
''' </summary>
Public Class frmCustomPay
    Private Sub frmCustomPay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
