''' <summary>
''' 材料成本核算 (frmManagementProductMeterialCost, opened modal by MenuItem7) by small class: a product entered
''' without a class is costed in the 未定义大类 group like any other.
''' </summary>
<Collection("OBVATOR")>
Public Class MaterialCostKindTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub MaterialCost_BySmallClass_ProductWithoutClassIsCosted()
        Dim material As String = "无类瓷粉" & sfx, product As String = "无类冠" & sfx
        Dim start As New Date(2010, 3, 8)
        fx.Query("insert into PJ (Name,Type,Price,IsDelete) values (@p0,'100g',10,0)", material)
        fx.Query("insert into Product (Name,Price,IsInvalid) values (@p0,100,0)", product)
        ' This SystemSet row links the product to the material, which is how the material gets
        ' costed for the product.
        fx.Query("insert into SystemSet (Kind,Value1,Value2) values ('WareHouseAndPro',@p0,@p1)", product, material)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,IsCancel) values (@p0,@p1,'医生','患者',@p2,@p2,0,0)",
                                   "MC" & sfx, "成本医院" & sfx, start)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,11,'A2',100)", mid, product)
        ' The production step falls two days after the start, inside the six-day period.
        fx.Query("insert into MDDetail (MID,ProName,DoTime) values (@p0,@p1,@p2)", mid, product, start.AddDays(2))
        '3 天前盘点剩余 5，期内没有出库：5 / 9 天 × 6 天 × 单价 10
        fx.Query("insert into MaterialLeft (Name,AMount,InPutDate) values (@p0,5,@p1)", material, start.AddDays(-3))
        Dim shown As String() = Nothing
        Try
            Using dlg As New Dialogs()
                OnModal(Of frmManagementProductMeterialCost)(Sub(w)
                                                                 ' The window's controls are looked up by name,
                                                                 ' searching nested containers too.
                                                                 Dim ctl = Function(name As String) w.Controls.Find(name, True)(0)
                                                                 CType(ctl("rdbKind"), RadioButton).Checked = True
                                                                 CType(ctl("dtpStart"), DateTimePicker).Value = start
                                                                 CType(ctl("dtpEnd"), DateTimePicker).Value = start.AddDays(6)
                                                                 CType(ctl("btnAnalys"), Button).PerformClick()
                                                                 shown = CType(ctl("dgvTotal"), DataGridView).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                                                     Select(Function(r) String.Join(" ", r.Cells("大类").Value, r.Cells("小类").Value, r.Cells("产品数量").Value, CDec(r.Cells("材料成本").Value).ToString("0.####"))).ToArray()
                                                                 '窗体关闭后留着（My.Forms），还回按产品统计
                                                                 CType(ctl("rdbProduct"), RadioButton).Checked = True
                                                                 w.Close()
                                                             End Sub, Sub() fx.Main.MenuItem7.PerformClick())
                Assert.Empty(dlg.Texts)
            End Using
        Finally
            '没有大类的产品会排到产品定义列表的最前面，别的测试不该看到它
            fx.Query("delete from Product where Name=@p0", product)
        End Try
        ' The small class is empty, so the joined line has two spaces between the group name and
        ' the count of 1.
        Assert.Equal({"未定义大类  1 33.3333"}, shown)
    End Sub
End Class
