'Code128 条码图
Public Class Code128
    '生成条码图片：intWeight 为最窄条的像素宽，blnQuiet 为两侧留白，intHeight 为高度
    Public Function MakeBarcodeImage(ByVal strContent As String, ByVal intWeight As Integer, ByVal blnQuiet As Boolean, ByVal intHeight As Integer) As Image
        ' Each Code128 symbol is 11 modules wide: one per character, plus start, check and stop,
        ' plus 2 modules for the stop's final bar. For "AB" that is 11×5+2=57.
        Dim intModules As Integer = 11 * (strContent.Length + 3) + 2
        ' This adds 10 modules of quiet zone on each side.
        If blnQuiet Then intModules += 20
        Dim bc As New BarcodeLib.Barcode
        bc.IncludeLabel = False
        ' The image width is the module count times intWeight, so each module is intWeight pixels
        ' wide.
        Return bc.Encode(BarcodeLib.TYPE.CODE128, strContent, intModules * intWeight, intHeight)
    End Function
End Class
