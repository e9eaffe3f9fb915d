' Keeps an operator's area assignments in the Systemset table in step with the checkbox column of
' the area grid. When the "chk" box is clicked for an operator node in the tree, the click handler
' first deletes any OperatorArea row for that operator and area. It then reinserts the row if the
' box is now checked. The dirty-state handler commits each checkbox edit at once, so the cell's
' Value holds the new checked state without waiting for focus to leave the cell.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DentalLab.modGlobalVariable
Imports Microsoft.VisualBasic
Imports DentalLab.modDataBase
Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    Private Sub dgvAreaDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAreaDetail.CellContentClick
        Try
            If dgvAreaDetail.CurrentCell Is Nothing Then Exit Sub
            ' Only the checkbox column reacts; clicks in any other column do nothing.
            If dgvAreaDetail.CurrentCell.ColumnIndex = dgvAreaDetail.Columns("chk").Index Then
                If tvEmploy.SelectedNode Is Nothing Then
                    Exit Sub
                End If
                ' Level 1 nodes are treated as operators; their Tag is placed unquoted into the
                ' SQL as the numeric PID, and their Text is stored in Value2.
                If Not tvEmploy.SelectedNode.Level = 1 Then
                    MsgBox("请选择操作员！")
                    Exit Sub
                End If

                Dim strSql As String = "" '语句

                ' Deleting before inserting keeps at most one OperatorArea row per operator and
                ' area, however often the box is checked. Single quotes in the area and name are
                ' doubled so they stay inside the SQL literals.
                If CType(dgvAreaDetail.CurrentCell, DataGridViewCheckBoxCell).Value = True Then '选中
                    strSql = "Delete Systemset where Kind='OperatorArea'  And PID=" & tvEmploy.SelectedNode.Tag & " and Value1='" & Replace(Convert.ToString(dgvAreaDetail.CurrentRow.Cells("Area").Value), "'", "''") & "' "
                    strSql += " Insert Into Systemset (Value1,Value2,PID,Kind)  Values('" & Replace(Convert.ToString(dgvAreaDetail.CurrentRow.Cells("Area").Value), "'", "''") & "','" & Replace(tvEmploy.SelectedNode.Text, "'", "''") & "'," & tvEmploy.SelectedNode.Tag & ",'OperatorArea') "
                Else
                    ' An unchecked box only removes the assignment.
                    strSql = "Delete Systemset where Kind='OperatorArea'  And PID=" & tvEmploy.SelectedNode.Tag & " and Value1='" & Replace(Convert.ToString(dgvAreaDetail.CurrentRow.Cells("Area").Value), "'", "''") & "' "
                End If

                If Not strSql = "" Then
                    modDataBase.executeSQL(strSql)
                End If
            End If

        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Sub

    Private Sub dgvAreaDetail_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAreaDetail.CurrentCellDirtyStateChanged
        '这个是关键，能够在用户点击一下就触发CellValueChanged事件,而无需等焦点移出当前单元格
        Try
            ' Committing the pending checkbox edit pushes the toggled value into the cell at once.
            If dgvAreaDetail.IsCurrentCellDirty Then
                dgvAreaDetail.CommitEdit(DataGridViewDataErrorContexts.Commit)

            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
        End Try

    End Sub
End Class
