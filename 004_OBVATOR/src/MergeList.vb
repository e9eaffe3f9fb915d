'导出 Excel 时待合并的单元格：起始行、列和列名
Public Class MergeList
    Public Row As Integer
    Public Col As Integer
    Public ColumnName As String
End Class
