Partial Public Class frmSOrC
    Inherits System.Windows.Forms.Form

    '本机的 IPv4 地址
    Private Function getIP() As String
        ' The first IPv4 address the host name resolves to is returned; loopback is returned when
        ' there is none.
        For Each ip As Net.IPAddress In Net.Dns.GetHostAddresses(Net.Dns.GetHostName())
            If ip.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then Return ip.ToString
        Next
        Return "127.0.0.1"
    End Function
End Class
