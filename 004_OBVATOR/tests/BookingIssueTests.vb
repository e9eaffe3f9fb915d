''' <summary>
''' 领料审批 (frmBooking) opened from the main window: a request approved and issued from stock, the issue lines and
''' the sale read back from the database.
''' </summary>
<Collection("OBVATOR")>
Public Class BookingIssueTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A six-character suffix from a fresh GUID is made once per test instance; it keeps the names
    ''' each test inserts apart from rows left by other runs in the shared database.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Issue_OfAnItemWithTwoUnits_IsPricedByTheBatchsUnit()
        Dim ware As String = "双单位瓷块" & sfx, dept As String = "双单位部" & sfx
        Dim pjid As Integer = fx.Id("insert into PJ (Name,Type,Kind,Unit,Price,Num) values (@p0,'A1','瓷块','块',10,20)", ware)
        Dim piece As Integer = fx.Id("insert into Unit (PJID,Unit,Formula) values (@p0,'块',1)", pjid)
        ' The box unit counts 10 pieces. The stock batch below is priced per box while the request
        ' is made in pieces, so the issue has to convert between them.
        Dim box As Integer = fx.Id("insert into Unit (PJID,Unit,Formula) values (@p0,'盒',10)", pjid)
        Dim whid As Integer = fx.Id("insert into Warehouse (Name) values (@p0)", "双单位仓" & sfx)
        fx.Query("insert into WareHousePJNum (WHID,PJID,Num) values (@p0,@p1,20)", whid, pjid)
        '入库批次按盒计价：一盒（10 块）100 元，库存 20 块
        fx.Query("insert into BDetail (PJID,Name,Type,Unit,UnitID,Num,CurrentNum,Price,PostilNumber) values (@p0,@p1,'A1','盒',@p2,2,20,100,'P2U')", pjid, ware, box)
        fx.Query("insert into NeedBooking (PJID,UnitID,PName,WareName,WareType,Num,RealNum,Person,BDate,Saled) values (@p0,@p1,@p2,@p3,'A1',3,3,'申领人',getdate(),0)", pjid, piece, dept, ware)
        Using dlg As New Dialogs()
            fx.Main.mnuBooking.PerformClick()
            Dim frm As frmBooking = g_frmBooking
            frm.tvSet.SelectedNode = frm.tvSet.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = dept)
            ' Approval acts on the clicked row; the row is clicked again before the issue button,
            ' as a user would after approving.
            ClickRow(frm.dgvResult, 0)
            frm.cmdAccept.PerformClick()
            ClickRow(frm.dgvResult, 0)
            frm.txtSend.PerformClick()
            frm.Close()
            Assert.Empty(dlg.Texts)
        End Using
        '3 块，每块 10 元
        Dim dt As DataTable = fx.Query("select d.Num,d.Price,d.RealPrice,s.Sub from Sale s join Detail d on d.SID=s.ID where d.PJID=@p0", pjid)
        ' The batch costs 100 per box of 10, so 10 per piece; 3 pieces give Num 3, Price 10,
        ' RealPrice 30 and the sale's Sub 30.
        Assert.Equal({3D, 10D, 30D, 30D}, dt.Rows(0).ItemArray.Select(Function(v) CDec(v)).ToArray())
    End Sub
End Class
