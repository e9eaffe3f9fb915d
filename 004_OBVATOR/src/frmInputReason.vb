''' <summary>
''' Prompts for a modification reason and returns it in StrReason, which stays empty unless the user
''' confirms non-blank text; closing any other way leaves it empty.
''' </summary>
Public Class frmInputReason
    Public StrReason As String = ""
    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSure.Click
        Try
            ' Whitespace-only input counts as blank, so the dialog stays open and StrReason is
            ' untouched.
            If txtReason.Text.Trim = "" Then
                MsgBox("请输入修改原因！")
                Exit Sub
            End If
            StrReason = txtReason.Text.Trim
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()
    End Sub

    Private Sub frmInputReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
