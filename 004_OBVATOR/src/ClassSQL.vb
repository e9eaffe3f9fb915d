'来料质检的数据访问
Public Class ClassSQL
End Class
