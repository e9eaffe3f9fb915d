Partial Class frmWasteSteel

    '废料明细表：名称、产生原因、数量、处理方式、累计数量、备注；最后一行为空白输入行
    Private Sub SetGrid()
        ' Index 0 is an untitled narrow column; arrWidth is read by the same index, so it must
        ' stay the same length as arrTitle.
        Dim arrTitle() As String = {"", "名称", "产生原因", "数量", "处理方式", "累计数量", "备注"}
        Dim arrWidth() As Integer = {300, 1500, 1500, 800, 1200, 1000, 2000}
        msgInfo.Cols = arrTitle.Length
        ' The header row plus one blank input row.
        msgInfo.Rows = 2
        For i As Integer = 0 To arrTitle.Length - 1
            msgInfo.set_TextMatrix(0, i, arrTitle(i))
            msgInfo.set_ColWidth(i, arrWidth(i))
        Next
    End Sub
End Class
