Partial Public Class frmBlackList
    Inherits System.Windows.Forms.Form

    '加入（intState=1）或移出（0）黑名单，原因记入操作日志
    Private Sub AddBlacklist(ByVal strHName As String, ByVal intState As Integer, ByVal strReason As String)
        ' The update runs first, and if no row matched, the same batch inserts one. A new name
        ' therefore gets a row with the given state.
        ParamExecute("update Blacklist set State=@p1 where HName=@p0; if @@ROWCOUNT=0 insert into Blacklist (HName,State) values (@p0,@p1)", strHName, intState)
        ' The log entry is written after the update, with the reason following the bracketed name.
        SaveOperatLog("黑名单", IIf(intState = 1, "加入黑名单", "移出黑名单"), "【" & strHName & "】" & strReason)
    End Sub
End Class
