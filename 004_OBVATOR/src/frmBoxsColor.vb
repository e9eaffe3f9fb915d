''' <summary>
''' Lists the rows returned by strSQL, which the caller sets before showing the form, in the
''' msgResult grid with a closing total row. The caller reads strBackColor after the user
''' double-clicks a data row and the form closes.
''' </summary>
Public Class frmBoxsColor
    Public strSQL As String = ""
    Public strBackColor As String = ""

    Private Sub frmBoxsColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim intTotal As Integer = 0
            Dim rs As New ADODB.Recordset
            rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                ' Data row i+1 sits below header row 0, and i equals RecordCount after the loop,
                ' so with 3 records the total lands in row 4.
                For i = 0 To rs.RecordCount - 1
                    msgResult.AddItem("")
                    msgResult.TextMatrix(i + 1, 0) = i + 1
                    If IsDBNull(rs.Fields.Item(0).Value) = False Then msgResult.TextMatrix(i + 1, 1) = rs.Fields.Item(0).Value
                    If IsDBNull(rs.Fields.Item(1).Value) = False Then
                        msgResult.TextMatrix(i + 1, 2) = rs.Fields.Item(1).Value
                        ' Null values are left out of the sum.
                        intTotal += rs.Fields.Item(1).Value
                    End If
                    rs.MoveNext()
                Next
                msgResult.TextMatrix(i + 1, 1) = "合计："
                msgResult.TextMatrix(i + 1, 2) = intTotal
            End If
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.Enter

    End Sub

    Private Sub msgResult_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.DblClick
        Try
            ' Row 0 is the header and the last row holds the total, so neither can be picked.
            If msgResult.Row <= 0 Or msgResult.Row >= msgResult.Rows - 1 Then Exit Sub

            strBackColor = msgResult.TextMatrix(msgResult.Row, 1)
            ' An empty cell keeps the form open with strBackColor empty.
            If strBackColor <> "" Then
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
