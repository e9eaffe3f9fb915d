Imports System.Data.SqlClient

Partial Public Class frmBlackList
    Inherits System.Windows.Forms.Form

    '加入（intState=1）或移出（0）黑名单，原因记入操作日志
    Private Sub AddBlacklist(ByVal strHName As String, ByVal intState As Integer, ByVal strReason As String)
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            conn.Open()
            Dim cmd As New SqlCommand("update Blacklist set State=@State where HName=@HName; if @@ROWCOUNT=0 insert into Blacklist (HName,State) values (@HName,@State)", conn)
            cmd.Parameters.AddWithValue("@HName", strHName)
            cmd.Parameters.AddWithValue("@State", intState)
            cmd.ExecuteNonQuery()
        End Using
        SaveOperatLog("黑名单", IIf(intState = 1, "加入黑名单", "移出黑名单"), "【" & strHName & "】" & strReason)
    End Sub
End Class
