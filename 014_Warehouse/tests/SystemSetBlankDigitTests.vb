Imports Warehouse

' A digit box left blank keeps the stored setting while the others are saved.
Public Class SystemSetBlankDigitTests
    Inherits WarehouseTest

    <Fact>
    Public Sub BlankDigitBoxKeepsItsSetting()
        ' The digit settings are the program's globals: they are put back for the other tests.
        Dim saved() As Integer = {NumDigit, UnitDigit, AmountDigit}
        Try
            Insert("insert into SystemSet (Kind,Value1,Value2,Value4) values ('XiaoshuSet','3','4','1')")
            LogIn()
            Dim ss As frmSystemSet = Open(Of frmSystemSet)(Main.mnuSystemSet)
            ss.txtNumDigit.Text = ""
            ss.txtUnitDigit.Text = "5"
            Raise(ss, "Button3_Click", Nothing, EventArgs.Empty)

            Assert.Equal({"确定要保存吗？", "设置成功！"}, Messages)
            Assert.Equal(1, CInt(Scalar("select count(*) from SystemSet where Kind='XiaoshuSet' and Value1='3' and Value2='5' and Value4='1'")))
            Assert.Equal("3", ss.txtNumDigit.Text)
        Finally
            NumDigit = saved(0) : UnitDigit = saved(1) : AmountDigit = saved(2)
        End Try
    End Sub
End Class
