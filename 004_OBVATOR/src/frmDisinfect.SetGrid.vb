Partial Class frmDisinfect

    '订单明细表：序号、产品、牙位、颜色、材料
    Private Sub SetGrid()
        ' Sets msgDetail to five titled columns of fixed widths, with row 0 as the header and one
        ' empty data row.
        Dim arrTitle() As String = {"序号", "产品", "牙位", "颜色", "材料"}
        Dim arrWidth() As Integer = {500, 1500, 1500, 700, 1200}
        msgDetail.Cols = arrTitle.Length
        msgDetail.Rows = 2
        For i As Integer = 0 To arrTitle.Length - 1
            msgDetail.set_TextMatrix(0, i, arrTitle(i))
            msgDetail.set_ColWidth(i, arrWidth(i))
        Next
    End Sub
End Class
