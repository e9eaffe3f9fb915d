Imports System.Runtime.InteropServices

'网络盘映射：把图片服务器的共享目录映射为本机盘符
Public Class NetW
    ''' <summary>
    ''' Wraps the Unicode mpr.dll calls. Both methods return the native integer result, and 0 means
    ''' success.
    ''' </summary>
    Public Class NetworkConnection
        ''' <summary>
        ''' Sequential Unicode layout lets the class marshal field by field to the W functions
        ''' declared below.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
        Private Class NETRESOURCE
            Public dwScope As Integer = 0
            Public dwType As Integer = 1
            Public dwDisplayType As Integer = 0
            Public dwUsage As Integer = 0
            Public lpLocalName As String
            Public lpRemoteName As String
            Public lpComment As String
            Public lpProvider As String
        End Class

        Private Declare Unicode Function WNetAddConnection2 Lib "mpr.dll" Alias "WNetAddConnection2W" (ByVal lpNetResource As NETRESOURCE, ByVal lpPassword As String, ByVal lpUsername As String, ByVal dwFlags As Integer) As Integer
        Private Declare Unicode Function WNetCancelConnection2 Lib "mpr.dll" Alias "WNetCancelConnection2W" (ByVal lpName As String, ByVal dwFlags As Integer, ByVal fForce As Integer) As Integer

        '映射 strRemote（如 \\服务器\共享）到 strDrive，成功返回 0
        Public Shared Function Connect(ByVal strRemote As String, ByVal strDrive As String, ByVal strUser As String, ByVal strPass As String) As Integer
            ' Scope, type, display type and usage keep their field initialisers. Only the local
            ' and remote names are set per call.
            Dim nr As New NETRESOURCE
            nr.lpLocalName = strDrive
            nr.lpRemoteName = strRemote
            ' The native call takes the password before the user name, the reverse of this
            ' method's parameter order. Flags are 0.
            Return WNetAddConnection2(nr, strPass, strUser, 0)
        End Function

        Public Shared Function Disconnect(ByVal strDrive As String) As Integer
            Try
                ' fForce is passed as 1, and any exception from the call is reported as -1.
                Return WNetCancelConnection2(strDrive, 0, 1)
            Catch ex As Exception
                Return -1
            End Try
        End Function
    End Class
End Class
