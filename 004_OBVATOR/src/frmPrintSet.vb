''' <summary>
''' A print-range dialog where the user prints every page or only a start-to-end range. OK checks
''' the range when one is chosen, then sets IsPrint to True and closes the form, so IsPrint stays
''' False when the dialog is closed any other way.
''' </summary>
Public Class frmPrintSet

    Public IsPrint As Boolean = False

    Private Sub radFix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFix.CheckedChanged
        Try
            If radFix.Checked Then '指定范围
                ' The page-number panel can only be edited while the range option is checked.
                pnlFix.Enabled = True
            Else '全部
                pnlFix.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If radFix.Checked Then '指定范围
                If txtStar.Text = "" Then
                    MsgBox("请输入起始页！")
                    txtStar.Focus()
                    Exit Sub
                End If
                If Not IsNumeric(Trim(txtStar.Text)) Then
                    MsgBox("请输入正确的起始页！")
                    txtStar.Focus()
                    Exit Sub
                End If
                ' IsNumeric has already passed, so the text converts to a number here: "0" is
                ' rejected, while "2.5" passes.
                If txtStar.Text < 1 Then
                    MsgBox("请输入正确的起始页！")
                    txtStar.Focus()
                    Exit Sub
                End If
                If txtEnd.Text = "" Then
                    MsgBox("请输入终止页！")
                    txtEnd.Focus()
                    Exit Sub
                End If
                If Not IsNumeric(Trim(txtEnd.Text)) Then
                    MsgBox("请输入正确的终止页！")
                    txtEnd.Focus()
                    Exit Sub
                End If
                If txtEnd.Text < 1 Then
                    MsgBox("请输入正确的终止页！")
                    txtEnd.Focus()
                    Exit Sub
                End If
                ' CDbl compares the pages as numbers, so a start of 10 with an end of 9 is
                ' rejected.
                If CDbl(txtStar.Text) > CDbl(txtEnd.Text) Then
                    MsgBox("请输入正确的起始页和终止页！")
                    txtStar.Focus()
                    Exit Sub
                End If
            End If
            ' With the all-pages option, every check is skipped.
            IsPrint = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
