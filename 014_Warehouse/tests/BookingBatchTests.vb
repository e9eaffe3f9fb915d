Imports Warehouse

' 领料发料 of a request in a larger unit (盒 = 10 个): from the only batch in stock, and one that no single batch covers,
' where the batches are split automatically.
Public Class BookingBatchTests
    Inherits WarehouseTest

    ''' <summary>
    ''' Stock is 40 pieces in two batches of 10 and 30, and an approved request asks for 2 boxes. At
    ''' 10 pieces a box that is 20 pieces, more than the first batch holds, so the issue has to span
    ''' both batches.
    ''' </summary>
    <Fact>
    Public Sub RequestInBoxesTakesTheFirstBatchAndTheRestFromTheSecond()
        Dim whid As Integer = Insert("insert into Warehouse (Name) values ('主仓库')")
        Dim pjid As Integer = Insert("insert into PJ (Name,Type,Unit,Symbol,Num) values ('纱布','10cm','个','SB01',40)")
        Dim piece As Integer = Insert("insert into Unit (PJID,Unit,Formula) values (@p0,'个',1)", pjid)
        Dim box As Integer = Insert("insert into Unit (PJID,Unit,Formula) values (@p0,'盒',10)", pjid)
        Insert("insert into WareHousePJNum (WHID,PJID,Num) values (@p0,@p1,40)", whid, pjid)
        ' Num and CurrentNum are counted in pieces, because the batch's UnitID is the piece unit
        ' with formula 1.
        Dim b1 As Integer = Insert("insert into BDetail (BID,PJID,Name,Type,Unit,UnitID,Num,CurrentNum,Price,PostilNumber) values (0,@p0,'纱布','10cm','个',@p1,10,10,2,'B1')", pjid, piece)
        Dim b2 As Integer = Insert("insert into BDetail (BID,PJID,Name,Type,Unit,UnitID,Num,CurrentNum,Price,PostilNumber) values (0,@p0,'纱布','10cm','个',@p1,30,30,2,'B2')", pjid, piece)
        ' Saled 2 is the approved state the issue handler needs. Num and RealNum count boxes
        ' because UnitID is the box unit.
        Insert("insert into NeedBooking (PJID,UnitID,PName,WareName,WareType,Num,RealNum,Person,BDate,Saled) values (@p0,@p1,'技工部','纱布','10cm',2,2,'张三',getdate(),2)", pjid, box)
        LogIn()
        Dim bk As frmBooking = Open(Of frmBooking)(Main.mnuBooking)
        ' The handler runs with a null sender. Any message box it showed would be recorded, so an
        ' empty Messages means it raised no warning.
        Raise(bk, "mnuAllSale_Click", Nothing, EventArgs.Empty)

        '2 盒 = 20 个：B1 整批 1 盒，B2 再取 1 盒
        Assert.Empty(Messages)
        ' Trace: B1 gives all 10 pieces and drops to 0, and B2 gives the other 10 and drops from
        ' 30 to 20. The item total falls from 40 to 20.
        Assert.Equal({0D, 20D}, {CDec(Scalar("select CurrentNum from BDetail where ID=@p0", b1)), CDec(Scalar("select CurrentNum from BDetail where ID=@p0", b2))})
        Assert.Equal(20D, CDec(Scalar("select Num from PJ where ID=@p0", pjid)))
        ' Each batch's detail row records its share in the requested unit: 10 pieces divided by 10
        ' is 1 box.
        Assert.Equal({1D, 1D}, {CDec(Scalar("select Num from Detail where BID=@p0", b1)), CDec(Scalar("select Num from Detail where BID=@p0", b2))})
    End Sub

    <Fact>
    Public Sub RequestInBoxesFromOneBatchTakesItsBaseUnits()
        Dim whid As Integer = Insert("insert into Warehouse (Name) values ('主仓库')")
        Dim pjid As Integer = Insert("insert into PJ (Name,Type,Unit,Symbol,Num) values ('纱布','10cm','个','SB01',30)")
        Dim piece As Integer = Insert("insert into Unit (PJID,Unit,Formula) values (@p0,'个',1)", pjid)
        Dim box As Integer = Insert("insert into Unit (PJID,Unit,Formula) values (@p0,'盒',10)", pjid)
        Insert("insert into WareHousePJNum (WHID,PJID,Num) values (@p0,@p1,30)", whid, pjid)
        Dim b1 As Integer = Insert("insert into BDetail (BID,PJID,Name,Type,Unit,UnitID,Num,CurrentNum,Price,PostilNumber) values (0,@p0,'纱布','10cm','个',@p1,30,30,2,'B1')", pjid, piece)
        Insert("insert into NeedBooking (PJID,UnitID,PName,WareName,WareType,Num,RealNum,Person,BDate,Saled) values (@p0,@p1,'技工部','纱布','10cm',1,1,'张三',getdate(),2)", pjid, box)
        LogIn()
        Dim bk As frmBooking = Open(Of frmBooking)(Main.mnuBooking)
        Raise(bk, "mnuAllSale_Click", Nothing, EventArgs.Empty)

        '1 盒 = 10 个
        Assert.Empty(Messages)
        ' One box is 10 pieces taken from the single batch of 30, which leaves 20; its detail row
        ' records 1 box.
        Assert.Equal(20D, CDec(Scalar("select CurrentNum from BDetail where ID=@p0", b1)))
        Assert.Equal(1D, CDec(Scalar("select Num from Detail where BID=@p0", b1)))
    End Sub
End Class
