Partial Public Class frmOperationControl
    Inherits System.Windows.Forms.Form

    Private Sub waitstart()
        Me.Cursor = Cursors.WaitCursor
    End Sub

    '末行为合计：各数值列求和；intKind=1 时统计结束，恢复光标
    Private Sub GetSum(ByVal intKind As Integer)
        If dgwDetail.Rows.Count = 0 Then Exit Sub
        Dim rowSum As DataGridViewRow = dgwDetail.Rows(dgwDetail.Rows.Count - 1)
        rowSum.Cells(0).Value = "合计"
        For c As Integer = 1 To dgwDetail.Columns.Count - 1
            Dim decSum As Decimal = 0
            For r As Integer = 0 To dgwDetail.Rows.Count - 2
                If IsNumeric(dgwDetail.Rows(r).Cells(c).Value) Then decSum += CDec(dgwDetail.Rows(r).Cells(c).Value)
            Next
            rowSum.Cells(c).Value = decSum
        Next
        If intKind = 1 Then Me.Cursor = Cursors.Default
    End Sub
End Class
