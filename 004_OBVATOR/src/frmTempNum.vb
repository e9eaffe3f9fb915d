' A small dialog that asks for either one positive number or a choice from a list, and returns the
' result through the public Dot field. The caller sets StrTitle before showing the form. If
' StrTitle matches the default prompt exactly, the numeric text-box group is shown; any other
' title shows the combo-box group. Dot keeps its prior value (0 by default) if the user cancels or
' closes without a valid entry.
Option Explicit On

Public Class frmTempNum


    ''' <summary>
    ''' The caller reads this after the form closes. In list mode it holds the selected index, not
    ''' the item's text; the first item gives 0.
    ''' </summary>
    Public Dot As Decimal = 0
    ''' <summary>
    ''' Load and btnSave_Click compare this by exact text to choose the mode.
    ''' </summary>
    Public StrTitle As String = "请输入点数"

    Private Sub txtDot_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDot.KeyUp
        Try
            ' Only Enter commits the entry. Other keys leave the text to be checked later.
            If e.KeyCode <> Keys.Enter Then Exit Sub
            ' If the text is blank, Enter does nothing and the form stays open.
            If Trim(txtDot.Text) <> "" Then
                If Not IsNumeric(txtDot.Text) Then
                    MsgBox("请输入数值！")
                    Exit Sub
                ElseIf CDbl(txtDot.Text) <= 0 Then
                    MsgBox("请输入大于0的数值！")
                    Exit Sub
                Else
                    Dot = CDec(txtDot.Text)
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This only warns the user. It neither keeps focus nor changes Dot.
    ''' </summary>
    Private Sub txtDot_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDot.Leave
        If Trim(txtDot.Text) <> "" Then
            If Not IsNumeric(txtDot.Text) Then
                MsgBox("请输入数值！")
                Exit Sub
            ElseIf CDbl(txtDot.Text) <= 0 Then
                MsgBox("请输入大于0的数值！")
                Exit Sub
            Else
            End If
        Else
        End If
    End Sub

    Private Sub txtDot_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDot.TextChanged

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If StrTitle = "请输入点数" Then
                If Trim(txtDot.Text) <> "" Then
                    If Not IsNumeric(txtDot.Text) Then
                        MsgBox("请输入数值！")
                        Exit Sub
                    ElseIf CDbl(txtDot.Text) <= 0 Then
                        MsgBox("请输入大于0的数值！")
                        Exit Sub
                    Else
                        Dot = CDec(txtDot.Text)
                        Me.Close()
                    End If
                End If
            Else
                If Trim(cboDotStard.Text) = "" Then
                    MsgBox("请选择点数标准！")
                    Exit Sub
                ElseIf cboDotStard.SelectedIndex > -1 Then
                    Dot = cboDotStard.SelectedIndex
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmTempNum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = StrTitle
            If StrTitle = "请输入点数" Then
                gpbDot.Visible = True
                gpbStard.Visible = False
            Else
                gpbStard.Visible = True
                gpbDot.Visible = False
            End If
            ' Focus goes to the text box whichever group is visible.
            Me.ActiveControl = txtDot
            txtDot.Focus()
            txtDot.SelectAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
