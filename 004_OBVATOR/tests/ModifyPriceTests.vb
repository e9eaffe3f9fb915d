''' <summary>
''' 修改订单价格 (frmModifyPrice, opened for an order by 订单统计's menu): one grid row per product and price, the
''' changed prices saved to the order's detail lines.
''' </summary>
<Collection("OBVATOR")>
Public Class ModifyPriceTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub ModifyPrice_OneOfTwoPricesOfAProductChanged_TheOtherLinesKeepTheirPrice()
        Dim product As String = "改价冠" & sfx
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,IsCancel,Sub) values (@p0,@p1,'医生','患者',getdate(),getdate()+3,0,0,400)",
                                   "MP" & sfx, "改价医院" & sfx)
        ' Three lines for the same product: teeth 11 and 12 at 100, and tooth 21 at 200. The old
        ' total is 400.
        For Each d In {New With {.Pos = 11, .Price = 100}, New With {.Pos = 12, .Price = 100}, New With {.Pos = 21, .Price = 200}}
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,@p2,'A2',@p3)", mid, product, d.Pos, d.Price)
        Next
        Dim f As New frmModifyPrice With {.MID = mid}
        Using dlg As New Dialogs("OK")
            f.Show()
            '单价 100 的一行（两颗）改为 120
            Dim row As DataGridViewRow = f.dgwDetail.Rows.Cast(Of DataGridViewRow)().Single(Function(r) Not r.IsNewRow AndAlso CDec(r.Cells("单价").Value) = 100)
            f.dgwDetail.CurrentCell = row.Cells("单价")
            row.Cells("单价").Value = 120
            ' Setting the value in code raises no end-edit event, so it is raised here. That
            ' recomputes the total as 2×120 + 200 = 440.
            Raise(f.dgwDetail, "OnCellEndEdit", New DataGridViewCellEventArgs(row.Cells("单价").ColumnIndex, row.Index))
            Assert.Equal("440", CDec(f.txtSub.Text).ToString("0.##"))
            f.btnSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using
        ' Both lines that were at 100 become 120, and the 200 line keeps its price.
        Assert.Equal({"120", "120", "200"}, fx.Query("select Price from MDetail where MID=@p0 order by TPosition", mid).Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0)).ToString("0.##")).ToArray())
        ' The new total is saved to the order as well.
        Assert.Equal("440", CDec(fx.Query("select Sub from Mechanic where ID=@p0", mid).Rows(0)(0)).ToString("0.##"))
    End Sub
End Class
