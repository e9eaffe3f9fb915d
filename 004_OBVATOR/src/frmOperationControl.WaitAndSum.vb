Partial Public Class frmOperationControl
    Inherits System.Windows.Forms.Form

    Private Sub waitstart()
        ' Paired with GetSum(1), which puts the default cursor back.
        Me.Cursor = Cursors.WaitCursor
    End Sub

    '末行为合计：各数值列求和；intKind=1 时统计结束，恢复光标
    Private Sub GetSum(ByVal intKind As Integer)
        '新增行不算，其前一行为合计行
        Dim intLast As Integer = dgwDetail.Rows.Count - 1
        ' When an uncommitted new row sits at the bottom, the row above it becomes the sum row. A
        ' grid with no other rows is left unchanged.
        If intLast >= 0 AndAlso dgwDetail.Rows(intLast).IsNewRow Then intLast -= 1
        If intLast < 0 Then Exit Sub
        Dim rowSum As DataGridViewRow = dgwDetail.Rows(intLast)
        rowSum.Cells(0).Value = "合计"
        For c As Integer = 1 To dgwDetail.Columns.Count - 1
            Dim decSum As Decimal = 0
            Dim blnNum As Boolean = False
            ' Only rows above the sum row are added. A column is written only if at least one cell
            ' is numeric, so 2, blank and 3 give 5, while text columns keep their value.
            For r As Integer = 0 To intLast - 1
                If IsNumeric(dgwDetail.Rows(r).Cells(c).Value) Then
                    decSum += CDec(dgwDetail.Rows(r).Cells(c).Value)
                    blnNum = True
                End If
            Next
            If blnNum Then rowSum.Cells(c).Value = decSum
        Next
        If intKind = 1 Then Me.Cursor = Cursors.Default
    End Sub
End Class
