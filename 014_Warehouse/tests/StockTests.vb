Imports Warehouse

' Goods into and out of stock: the pre-entry of a delivery, and material requests approved and issued.
Public Class StockTests
    Inherits WarehouseTest

    ''' <summary>
    ''' Fixture for each test: one warehouse holding 100 of the item in its base unit (formula 1),
    ''' and one batch B1 of those 100 at price 2. A purchase-kind setting gives the kind box an
    ''' entry.
    ''' </summary>
    Private ReadOnly whid, pjid, unitid As Integer

    Public Sub New()
        whid = Insert("insert into Warehouse (Name) values ('主仓库')")
        Insert("insert into Provide (Name) values ('华美供应')")
        Dim kind As Integer = Insert("insert into PJKinds (Name) values ('耗材')")
        pjid = Insert("insert into PJ (Name,Type,Unit,Symbol,Kindid,Num) values ('纱布','10cm','包','SB01',@p0,100)", kind)
        unitid = Insert("insert into Unit (PJID,Unit,Formula) values (@p0,'包',1)", pjid)
        Insert("insert into WareHousePJNum (WHID,PJID,Num) values (@p0,@p1,100)", whid, pjid)
        Insert("insert into BDetail (BID,PJID,Name,Type,Unit,UnitID,Num,CurrentNum,Price,PostilNumber) values (0,@p0,'纱布','10cm','包',@p1,100,100,2,'B1')", pjid, unitid)
        Insert("insert into SystemSet (Kind,Value1) values ('BuyKind','采购')")
        LogIn()
    End Sub

    ''' <summary>
    ''' Num and RealNum are both set to num. saled is the approval state: 0 is pending and 2 is
    ''' approved, and an issued request is expected to reach 4.
    ''' </summary>
    Private Function Request(ByVal dept As String, ByVal num As Integer, ByVal saled As Integer) As Integer
        Return Insert("insert into NeedBooking (PJID,UnitID,PName,WareName,WareType,Num,RealNum,Person,BDate,Saled) values (@p0,@p1,@p2,'纱布','10cm',@p3,@p3,'张三',getdate(),@p4)",
                      pjid, unitid, dept, num, saled)
    End Function

    <Fact>
    Public Sub GoodsArePreEnteredForTheirQCSheet()
        ' A sheet not yet in house, which the pre-entry is expected to link to its receipt.
        Insert("insert into QualityCheck (QCNumber,ProviderName,IsInHouse) values ('20240101001','华美供应',0)")
        Insert("insert into PJ (Name,Type,Unit) values ('棉球','小','袋')")       '从未入库：上次进价空，无错
        Dim frm As frmPJIn = Open(Of frmPJIn)(Main.mnuPJIn)
        frm.cboPName.Text = "华美供应"
        frm.cbo_PJInKind.SelectedItem = "采购"
        Run(Sub() frm.cboName.SelectedItem = "棉球")
        ' An item never stocked has no last purchase price and must not raise an error.
        Assert.Equal("", frm.txtOldPrice.Text)
        Run(Sub() frm.cboName.SelectedItem = "纱布")
        ' The last price comes from batch B1 at 2 and is shown with four decimals.
        Assert.Equal("2.0000", frm.txtOldPrice.Text)
        Assert.Equal("包", frm.cboUnit.Text)
        frm.txtNum.Text = "10"
        frm.txtPrice.Text = "2.5"
        Raise(frm, "txtPrice_KeyUp", frm.txtPrice, Enter)
        Raise(frm, "txtDetailTotal_KeyUp", frm.txtDetailTotal, Enter)
        ' 10 at 2.5 gives a line total of 25.
        Assert.Equal("25", frm.txtSub.Text)
        frm.txtPriced.Text = "0"
        ' The sheet number is added straight to the form's list rather than picked in a window.
        frm.QCNumberList.Add("20240101001")
        Raise(frm, "btnpreSave_Click", Nothing, EventArgs.Empty)

        Assert.Equal({"预入库成功"}, Messages)
        Dim bid As Integer = CInt(Scalar("select ID from prepareBuy where PName='华美供应' and Sub=25 and WHID=@p0 and isin=0 and EName='王库管'", whid))
        Assert.Equal(10D, CDec(Scalar("select Num from prepareBDetail where BID=@p0 and PJID=@p1 and Price=2.5 and Sub=25 and Unit='包'", bid, pjid)))
        Assert.Equal(bid, CInt(Scalar("select BID from QualityCheck where QCNumber='20240101001'")))
        ' Pre-entry leaves the item's stock at 100; only the pre-receipt tables change.
        Assert.Equal(100D, CDec(Scalar("select Num from PJ where ID=@p0", pjid)))
    End Sub

    <Fact>
    Public Sub GoodsAreIssuedAndStockFallsByTheAmountInBaseUnits()
        Insert("insert into Hospital (Name,IsExist) values ('仁爱医院',0)")
        ' A case unit worth 10 base units. 2 cases issue 20, so stock falls from 100 to 80 in the
        ' batch, the item and the warehouse.
        Insert("insert into Unit (PJID,Unit,Formula) values (@p0,'箱',10)", pjid)
        Dim bdid As Integer = CInt(Scalar("select ID from BDetail where PJID=@p0", pjid))
        Dim frm As frmPJOut = Open(Of frmPJOut)(Main.mnuPJOut)
        frm.cboCustom.Text = "仁爱医院"
        frm.txtNO.Text = "FP-0701"
        frm.cboName.SelectedItem = "纱布"
        frm.cboUnit.SelectedItem = "箱"
        ' Batch stock is shown in the chosen unit: 100 base units are 10 cases.
        Assert.Equal("10", frm.txtPostilPJNum.Text)
        frm.txtPJAmount.Text = "2"
        frm.txtRealPrice.Text = "30"
        Raise(frm, "btnSelect_Click", Nothing, EventArgs.Empty)
        Run(Sub() frm.btnSave.PerformClick())

        Assert.Equal({"出库成功"}, Messages)
        Assert.Equal(80D, CDec(Scalar("select CurrentNum from BDetail where ID=@p0", bdid)))
        Assert.Equal(80D, CDec(Scalar("select Num from PJ where ID=@p0", pjid)))
        Assert.Equal(80D, CDec(Scalar("select Num from WareHousePJNum where PJID=@p0 and WHID=@p1", pjid, whid)))
        ' The sale total is 2 cases at 30 = 60, and the bill number shown on the form starts with
        ' CK.
        Assert.Equal(1, CInt(Scalar("select count(*) from Sale where BillNo=@p0 and BillNo like 'CK%' and Invoice='FP-0701' and CName='仁爱医院' and WHID=@p1 and Sub=60 and IsSell=1 and EName='王库管'",
                                    frm.txtSaleNo.Text, whid)))
        ' The grid is emptied and then reloaded by pressing Enter in the invoice box, so the row
        ' checked below comes from that reload.
        frm.dgv_Result.Rows.Clear()
        Raise(frm, "txtNO_KeyUp", frm.txtNO, Enter)
        With frm.dgv_Result.Rows.Cast(Of DataGridViewRow)().Single()
            Assert.Equal({"纱布", "箱", "B1", bdid}, {.Cells("名称").Value, .Cells("单位").Value, .Cells("批号").Value, .Cells("_BID").Value})
            ' Quantity and price stay in cases: 2 × 30 = 60.
            Assert.Equal({2D, 30D, 60D}, {CDec(.Cells("数量").Value), CDec(.Cells("折后单价").Value), CDec(.Cells("金额").Value)})
        End With
    End Sub

    <Fact>
    Public Sub RequestsAreApproved()
        Dim a As Integer = Request("技工部", 5, 0), b As Integer = Request("技工部", 8, 0)
        Dim bk As frmBooking = Open(Of frmBooking)(Main.mnuBooking)
        ' Both pending requests are listed before approval.
        Assert.Equal(2, bk.dgvResult.Rows.Count)
        Raise(bk, "mnuAllAgree_Click", Nothing, EventArgs.Empty)

        ' Approval sets state 2, the approver's name and a date on both rows.
        Assert.Equal(2, CInt(Scalar("select count(*) from NeedBooking where ID in (@p0,@p1) and Saled=2 and RPerson='王库管' and RDate is not null", a, b)))
        Assert.All(bk.dgvResult.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal("已审批", r.Cells("审核状态").Value))
    End Sub

    <Fact>
    Public Sub ApprovedRequestIsIssuedAndStockFalls()
        ' An approved request for 30 of the base unit. Stock goes from 100 to 70 in all three
        ' places, and the sale total is 30 at the batch price of 2 = 60.
        Dim id As Integer = Request("技工部", 30, 2)
        Dim bk As frmBooking = Open(Of frmBooking)(Main.mnuBooking)
        Raise(bk, "mnuAllSale_Click", Nothing, EventArgs.Empty)

        Assert.Empty(Messages)
        Assert.Equal(70D, CDec(Scalar("select Num from PJ where ID=@p0", pjid)))
        Assert.Equal(70D, CDec(Scalar("select Num from WareHousePJNum where PJID=@p0 and WHID=@p1", pjid, whid)))
        Assert.Equal(70D, CDec(Scalar("select CurrentNum from BDetail where PJID=@p0", pjid)))
        Assert.Equal(4, CInt(Scalar("select Saled from NeedBooking where ID=@p0", id)))
        Dim sid As Integer = CInt(Scalar("select ID from Sale where BillNo like 'CK%' and CName='技工部' and Person='张三' and WHID=@p0 and Sub=60", whid))
        ' The whole 30 comes from the only batch, B1.
        Assert.Equal(30D, CDec(Scalar("select Num from Detail where SID=@p0 and PJID=@p1 and PostilNumber='B1'", sid, pjid)))
    End Sub

    <Fact>
    Public Sub UnapprovedRequestIsNotIssued()
        Request("技工部", 30, 0)
        Dim bk As frmBooking = Open(Of frmBooking)(Main.mnuBooking)
        Raise(bk, "mnuAllSale_Click", Nothing, EventArgs.Empty)

        ' One pending request blocks the issue: stock stays at 100 and no sale is written.
        Assert.Equal({"未经审核的物品，不允许发货操作！"}, Messages)
        Assert.Equal(100D, CDec(Scalar("select Num from PJ where ID=@p0", pjid)))
        Assert.Equal(0, CInt(Scalar("select count(*) from Sale")))
    End Sub
End Class
