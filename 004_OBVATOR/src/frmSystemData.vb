' Edits DataDictionary entries of one kind in a grid. Choosing a kind in the list reloads the grid
' with that kind's ID, DataKind and DataRemark values. RowsAdded and getSelectKind put the
' selected kind into the Kind cell, so rows typed by the user carry it. Ending an edit either
' inserts a row that has no ID and stores the returned identity in its ID cell, or updates the row
' by its ID. The Delete column removes a row from the database when its ID is numeric, and always
' from the grid. RowPostPaint draws 1-based row numbers.
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports DentalLab.modGlobalVariable
Imports Microsoft.VisualBasic
Imports DentalLab.modDataBase
Public Class frmSystemData

    ''' <summary>
    ''' Clears the grid and refills it from the table in order, so grid row i matches table row i.
    ''' </summary>
    Private Sub getSelectKind(ByVal strKind As String)
        Dim i As Integer = 0
        Dim strsql As String = ""
        Dim dt As New DataTable
        dgvContent.Rows.Clear()

        strsql = "select * from DataDictionary Where DataKind='" & Replace(strKind, "'", "''") & "'"
        dt = DataS(strsql)
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                ' Rows.Add raises RowsAdded, which fills Kind from the list selection; the next
                ' lines then overwrite it with the stored values.
                dgvContent.Rows.Add()
                dgvContent.Rows(i).Cells("ID").Value = dt.Rows(i)("ID")
                dgvContent.Rows(i).Cells("Kind").Value = dt.Rows(i)("DataKind")
                dgvContent.Rows(i).Cells("Content").Value = dt.Rows(i)("DataRemark")
            Next
        End If
        ' Puts the kind into the grid's last row as well, so an entry typed there is saved under
        ' this kind by CellEndEdit.
        dgvContent.Rows(dgvContent.Rows.Count - 1).Cells("Kind").Value = strKind
    End Sub


    Private Sub dgvContent_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContent.CellClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = dgvContent.Columns("Delete").Index Then
                ' Rows with no Content are ignored, so clicking Delete on such a row does nothing.
                If IsNothing(dgvContent.CurrentRow.Cells("Content").Value) Then Exit Sub

                ' A row without a numeric ID was never saved, so it is only removed from the grid.
                If IsNumeric(dgvContent.CurrentRow.Cells("ID").Value) Then
                    UpdateDate("Delete from DataDictionary Where ID=" & dgvContent.CurrentRow.Cells("ID").Value)
                End If
                dgvContent.Rows.RemoveAt(dgvContent.CurrentRow.Index)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystemData", "dgvContent_CellClick", Err.Description)
        End Try
    End Sub

    Private Sub dgvContent_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContent.CellContentClick

    End Sub

    Private Sub dgvContent_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContent.CellEndEdit
        ' Empty, null or blank values are not saved, so clearing a cell leaves the database row
        ' unchanged.
        If dgvContent.CurrentCell.Value Is Nothing Then
            Exit Sub
        ElseIf IsDBNull(dgvContent.CurrentCell.Value) Then
            Exit Sub
        ElseIf dgvContent.CurrentCell.Value.ToString.Trim = "" Then
            Exit Sub
        End If
        Dim strsql As String = ""
        ' An empty ID marks a row that has not been saved yet. The insert and SELECT @@IDENTITY
        ' run in one batch, and the returned key is stored in the ID cell. Example: typing "A" in
        ' a new row inserts it and the ID cell gets, say, 17; editing it to "B" then runs the
        ' Update with ID=17.
        If IsNothing(dgvContent.CurrentRow.Cells("ID").Value) Then
            strsql = "Insert Into DataDictionary (DataKind,DataRemark)  Values('" & Replace(Convert.ToString(dgvContent.CurrentRow.Cells("Kind").Value), "'", "''") & "','" & Replace(Convert.ToString(dgvContent.CurrentRow.Cells("Content").Value), "'", "''") & "') select @@identity "
            dgvContent.CurrentRow.Cells("ID").Value = DataS(strsql).Rows(0).Item(0)
        Else
            ' Writes both kind and remark back by ID, whichever of the two cells was edited.
            strsql = " Update DataDictionary Set DataKind='" & Replace(Convert.ToString(dgvContent.CurrentRow.Cells("Kind").Value), "'", "''") & "',DataRemark='" & Replace(Convert.ToString(dgvContent.CurrentRow.Cells("Content").Value), "'", "''") & "'  " & " Where ID=" & dgvContent.CurrentRow.Cells("ID").Value
            UpdateDate(strsql)
        End If
    End Sub

    Private Sub dgvContent_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvContent.RowPostPaint
        Try
            Using sb As New SolidBrush(dgvContent.RowHeadersDefaultCellStyle.ForeColor)

                ' Draws the number over the row header, 20 px in and 4 px down from the row's
                ' top-left corner.
                e.Graphics.DrawString((e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture), dgvContent.DefaultCellStyle.Font, sb, e.RowBounds.Location.X + 20, e.RowBounds.Location.Y + 4)
            End Using
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystemData", "dgvContent_RowPostPaint", Err.Description)
        End Try
    End Sub

    Private Sub lstDataKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDataKind.SelectedIndexChanged
        Try
            Call getSelectKind(lstDataKind.SelectedItem.ToString)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystemData", "lstDataKind_SelectedIndexChanged", Err.Description)
        End Try
    End Sub

    Private Sub dgvContent_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvContent.RowsAdded
        ' Without a selected kind or a Kind column, new rows are left unchanged.
        If lstDataKind.SelectedItem Is Nothing Then Exit Sub
        If dgvContent.Columns("Kind") Is Nothing Then Exit Sub
        dgvContent.Rows(e.RowIndex).Cells("Kind").Value = lstDataKind.SelectedItem.ToString
    End Sub

End Class
