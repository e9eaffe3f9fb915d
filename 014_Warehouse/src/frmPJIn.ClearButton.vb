' Runs clsDeptControl when btnCls is clicked, and shows any exception's message in a message box
' instead of letting it propagate.
Partial Public Class frmPJIn
    Inherits System.Windows.Forms.Form

#Region "按鈕功能"

    Private Sub btnCls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCls.Click
        Try
            clsDeptControl()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region '按鈕功能
End Class
