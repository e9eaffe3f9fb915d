'屏幕分辨率（每英寸点数）
Public Class ClassDPI
    Public Class CDPI
        '返回 "横向_纵向"，如 "96_96"
        Public Shared Function DPI() As String
            ' DpiX and DpiY come from the Graphics of a 1×1 Bitmap. CInt rounds each value, so
            ' 96.0 and 96.0 give "96_96".
            Using bmp As New Bitmap(1, 1)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Return CInt(g.DpiX) & "_" & CInt(g.DpiY)
                End Using
            End Using
        End Function
    End Class
End Class
