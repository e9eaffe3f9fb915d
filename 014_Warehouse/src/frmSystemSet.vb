' Backs a settings form with three jobs: saving decimal-digit settings, keeping a grid of
' "BuyKind" entries in the SystemSet table, and handing a double-clicked project list item to
' AddWToPro. The digit settings are checked in the text boxes, written to the SystemSet row whose
' Kind is 'XiaoshuSet', and then copied into the shared NumDigit, UnitDigit and AmountDigit
' values. Each grid row's ID cell links it to a SystemSet row. A numeric ID marks a saved row, so
' edits become updates and deletes also run against the database, while a row without one is
' inserted on its first edit.
Imports WareHouseHLL
Imports System.Globalization

Partial Public Class frmSystemSet
    Inherits System.Windows.Forms.Form

    Private Sub lstPJ_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPJ.DoubleClick
        Try
            ' Passes the project list, the upload list and a fixed key to AddWToPro; any exception
            ' it raises ends in a message box instead of leaving the handler.
            AddWToPro(0, lstPJ, lstUpload, "WareHouseNeedUpload")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstPJ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPJ.SelectedIndexChanged

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Clears the boxes only after confirmation and saves nothing; on the next save a blank box
        ' keeps the current setting.
        If MsgBox("确定要重置吗？", vbOKCancel, "提示") = vbOK Then
            txtNumDigit.Text = ""
            txtUnitDigit.Text = ""
            txtAmountDigit.Text = ""
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try

            ' A non-blank box must be numeric and lie within 0 to 5, so "7" or "-1" is rejected;
            ' the box is cleared and refocused, and the save stops before the confirmation prompt.
            If txtNumDigit.Text <> "" AndAlso (Not IsNumeric(txtNumDigit.Text) OrElse Convert.ToInt32(txtNumDigit.Text) < 0 OrElse Convert.ToInt32(txtNumDigit.Text) > 5) Then
                MsgBox("请输入0-5的整数！", MsgBoxStyle.Exclamation, "提示")
                txtNumDigit.Text = ""
                txtNumDigit.Focus()
                Exit Sub
            End If
            If txtUnitDigit.Text <> "" AndAlso (Not IsNumeric(txtUnitDigit.Text) OrElse Convert.ToInt32(txtUnitDigit.Text) < 0 OrElse Convert.ToInt32(txtUnitDigit.Text) > 5) Then
                MsgBox("请输入0-5的整数！", MsgBoxStyle.Exclamation, "提示")
                txtUnitDigit.Text = ""
                txtUnitDigit.Focus()
                Exit Sub
            End If
            If txtAmountDigit.Text <> "" AndAlso (Not IsNumeric(txtAmountDigit.Text) OrElse Convert.ToInt32(txtAmountDigit.Text) < 0 OrElse Convert.ToInt32(txtAmountDigit.Text) > 5) Then
                MsgBox("请输入0-5的整数！", MsgBoxStyle.Exclamation, "提示")
                txtAmountDigit.Text = ""
                txtAmountDigit.Focus()
                Exit Sub
            End If

            If MsgBox("确定要保存吗？", MsgBoxStyle.OkCancel, "系统提示") <> MsgBoxResult.Ok Then
                Exit Sub
            End If

            Dim intNumDigit, intUnitDigit, intAmountDigit As Integer
            ' A blank box keeps the current setting.
            If txtNumDigit.Text = "" Then intNumDigit = NumDigit Else intNumDigit = Convert.ToInt32(txtNumDigit.Text)
            If txtUnitDigit.Text = "" Then intUnitDigit = UnitDigit Else intUnitDigit = Convert.ToInt32(txtUnitDigit.Text)
            If txtAmountDigit.Text = "" Then intAmountDigit = AmountDigit Else intAmountDigit = Convert.ToInt32(txtAmountDigit.Text)

            Dim strSQL As String
            ' Writes Value1, Value2 and Value4 of the 'XiaoshuSet' row, leaving other columns of
            ' that row as they are.
            strSQL = "update SystemSet set Value1=" & intNumDigit & ", Value2=" & intUnitDigit & ",Value4=" & intAmountDigit & " where Kind='XiaoshuSet'"
            ' When the connection is not open the save stops here, so the shared values stay as
            ' they were.
            If cnnGlobal.State = ConnectionState.Open Then
                cnnGlobal.Execute(strSQL)
            Else
                MsgBox("数据库连接错误！")
                Exit Sub
            End If

            ' The shared values are updated only after the database write, so an exception from
            ' Execute leaves them unchanged.
            NumDigit = intNumDigit
            UnitDigit = intUnitDigit
            AmountDigit = intAmountDigit

            showMSG("设置成功！")

            ' Refills all three boxes with the stored values, so a box left blank now shows the
            ' value that was kept.
            txtNumDigit.Text = NumDigit.ToString
            txtUnitDigit.Text = UnitDigit.ToString
            txtAmountDigit.Text = AmountDigit.ToString
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtNumDigit_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNumDigit.MouseClick
        txtNumDigit.SelectAll()
    End Sub

    Private Sub txtUnitDigit_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtUnitDigit.MouseClick
        txtUnitDigit.SelectAll()
    End Sub

    Private Sub txtAmountDigit_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAmountDigit.MouseClick
        txtAmountDigit.SelectAll()
    End Sub

    Private Sub frmSystemSet_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Each Focus call tries to move focus and returns whether it succeeded, so every box that
        ' takes focus has its text selected, and the last box to succeed keeps focus.
        If txtNumDigit.Focus Then
            txtNumDigit.SelectAll()
        End If
        If txtUnitDigit.Focus Then
            txtUnitDigit.SelectAll()
        End If
        If txtAmountDigit.Focus Then
            txtAmountDigit.SelectAll()
        End If

    End Sub

    Private Sub dtvInKind_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvInKind.RowPostPaint
        Try
            ' Numbers each row from 1 in its header, so row index 0 shows "1", drawn 20 pixels
            ' right of and 4 pixels below the row's top-left corner in the header text colour.
            Using b As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(dgvInKind.RowHeadersDefaultCellStyle.ForeColor)
                e.Graphics.DrawString((e.RowIndex + 1).ToString(CultureInfo.CurrentUICulture), dgvInKind.DefaultCellStyle.Font, b, e.RowBounds.Location.X + 20, e.RowBounds.Location.Y + 4)
            End Using
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystemSet", "dtvInKind_RowsAdded", Err.Description)
        End Try

    End Sub

    Private Sub dtvInKind_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInKind.CellContentClick

    End Sub

    Private Sub dtvInKind_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvInKind.CellClick
        Try
            ' Reads CurrentCell rather than the event arguments, and acts only when the delete
            ' column is clicked.
            If Not (dgvInKind.CurrentCell.ColumnIndex = dgvInKind.Columns("colDelete").Index) Then Exit Sub

            ' Only a row with a numeric ID has a database record, so an unsaved row is just
            ' removed from the grid.
            If IsNumeric(dgvInKind.CurrentRow.Cells("ID").Value) Then
                executeSQL("Delete From Systemset Where Kind =" & "'" & "BuyKind" & "'" & " And ID =" & dgvInKind.CurrentRow.Cells("ID").Value)
            End If
            dgvInKind.Rows.RemoveAt(dgvInKind.CurrentRow.Index)
            showMSG("删除成功！")

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystemSet", "dtvInKind_CellClick", Err.Description)
        End Try
    End Sub

    Private Sub dgvInKind_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInKind.CellEndEdit
        Try
            ' Reacts only to edits of the kind column, and ignores null, DBNull or whitespace-only
            ' values.
            If Not (dgvInKind.CurrentCell.ColumnIndex = dgvInKind.Columns("colInKind").Index) Then Exit Sub
            If IsNothing(dgvInKind.CurrentRow.Cells("colInKind").Value) = True Or IsDBNull(dgvInKind.CurrentRow.Cells("colInKind").Value) = True Then Exit Sub
            If dgvInKind.CurrentRow.Cells("colInKind").Value.ToString.Trim = "" Then Exit Sub
            Dim dtNew As New DataTable
            Dim strSQL As String = ""
            ' Doubles single quotes so the name fits inside a SQL string literal, e.g. O'Neil
            ' becomes O''Neil.
            Dim strInKind As String = Replace(dgvInKind.CurrentRow.Cells("colInKind").Value.ToString, "'", "''")

            ' A saved row is renamed in place, and this path does not run the duplicate check.
            If IsNumeric(dgvInKind.CurrentRow.Cells("ID").Value) Then
                strSQL = " Update SystemSet set Value1 ='" & strInKind & "' Where id =" & dgvInKind.CurrentRow.Cells("ID").Value & " and Kind ='BuyKind'"
                executeSQL(strSQL)
                Exit Sub
            Else
                ' A new name already stored under 'BuyKind' is refused, and the cell is cleared so
                ' the user can type a different name.
                If GetFirstRecord("Select ID From SystemSet Where Kind='BuyKind' and Value1='" & strInKind & "' ", 1, 0) > 0 Then
                    MsgBox("已存在该入库类型请重新录入！")
                    dgvInKind.CurrentRow.Cells("colInKind").Value = ""
                    Exit Sub
                End If
                ' Runs the insert and select @@IDENTITY in one batch, so the result's first cell
                ' is the new row's ID.
                strSQL = " Insert Into SystemSet(Kind,Value1) Values(" & "'" & "BuyKind" & "'" & ",'" & strInKind & "') select @@IDENTITY "

                dtNew = GetDataResult1(strSQL)

                If dtNew.Rows.Count > 0 Then
                    ' Storing the returned ID sends later edits of this row to the update path and
                    ' lets the delete column remove its database record.
                    dgvInKind.CurrentRow.Cells("ID").Value = dtNew.Rows(0).Item(0)

                End If
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystemSet", "dgvInKind_CellEndEdit", Err.Description)
        End Try
    End Sub


End Class
