Imports Warehouse

Public Class LoginTests
    Inherits WarehouseTest

    <Fact>
    Public Sub WrongPasswordIsRefusedThenTheKeeperLogsIn()
        ' The first pair is refused with one message and the second logs in. A State of 1 is
        ' ConnectionState.Open.
        OpenMain({"wang", "bad"}, {"王库管", "pw1"})
        Assert.Equal({"用户名或密码错误！"}, Messages)
        Assert.True(Main.Visible)
        Assert.Equal("王库管", gUserName)
        Assert.Equal("仓库", gUserDept)
        Assert.Equal(1, cnnGlobal.State)
    End Sub
End Class
