'卡片打印的临时内容（制作卡）
Public Class TempPrintC
End Class

'卡片打印的临时内容（明细）
Public Class TempPrintD
End Class
