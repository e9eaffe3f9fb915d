Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Xml

''' <summary>
''' The 产品管理 windows 材料设置, 卡片制作, 发货提醒 and 网络订单, each opened from the main window as a user
''' does, with data the test makes, then read back where the rest of the program reads it.
''' </summary>
<Collection("OBVATOR")>
Public Class ProductCardRemindTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' These names carry no random suffix, so the seed rows are shared by every test of this class.
    ''' </summary>
    Private Const Hospital As String = "卡片医院26"
    Private Const Product As String = "卡片冠26"

    ''' <summary>A customer with a doctor and the product 卡片冠26 (code KP26).</summary>
    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
        ' xUnit builds a new instance for each test. This check keeps the hospital, doctor and
        ' product from being inserted more than once.
        If fx.Query("select ID from Hospital where Name=@p0", Hospital).Rows.Count > 0 Then Exit Sub
        fx.Query("insert into Hospital (Name,NameCode,Area,AreaCode,Salesman,IsExist,IsVip) values (@p0,'KP26','华南','HN','周业务',0,0)", Hospital)
        fx.Query("insert into Doctor (HID,Name) values ((select ID from Hospital where Name=@p0),'卡医生')", Hospital)
        fx.Query("insert into Product (Name,Type,NetCode,Kind,ShortKind,Price,IsInvalid) values (@p0,'KP26','KP','固定','K',100,0)", Product)
    End Sub

    ''' <summary>An order of the customer, one 卡片冠26 at 11, with its dates.</summary>
    Private Function NewOrder(ByVal fno As String, ByVal day As Date, Optional ByVal finished As Integer = 0, Optional ByVal needSend As Integer = 0, Optional ByVal cancel As Integer = 0, Optional ByVal tryState As Integer = 0) As Integer
        ' The insert and SCOPE_IDENTITY run in one batch, so the new order's ID comes back as the
        ' query's single value. @p2 sets the accept, deliver and finish dates alike.
        Dim id As Integer = CInt(fx.Query("insert into Mechanic (FactureNo,HName,Area,DName,PName,AcceptDate,DeliverDate,FinishDate,Finished,NeedSend,IsCancel,TryState) " &
            "values (@p0,@p1,'华南','卡医生','患者',@p2,@p2,@p2,@p3,@p4,@p5,@p6) select SCOPE_IDENTITY()", fno, Hospital, day, finished, needSend, cancel, tryState).Rows(0)(0))
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,11,'A2',100)", id, Product)
        Return id
    End Function

    <Fact>
    Public Sub MaterialSet_MaterialOfTheOrdersColourAndProduct_RecordedWhenTheOrderIsSaved()
        fx.Query("update SystemSet set Value4='1' where Kind='WareOutKind'")       '不用原料仓库
        Dim input As frmInputInfo = Nothing
        Try
            fx.Main.mnuMaterialSet.PerformClick()
            Dim f As frmMaterialSet = g_frmMaterialSet
            Using dlg As New Dialogs()
                ' Two materials for the product, colours A2 and A3. Only the first matches the
                ' order's A2 colour entered later.
                For Each m As String() In {New String() {"瓷粉26", "A2", "L1"}, New String() {"瓷粉26B", "A3", "L3"}}
                    f.cmdNew.PerformClick()
                    f.txtName.Text = m(0)
                    f.txtType.Text = m(1)
                    f.txtProducer.Text = "厂家26"
                    f.txtLotNO1.Text = m(2)
                    f.txtLotNO2.Text = m(2) & "b"
                    ' IndexOf gives -1 if the product is not listed, and SetItemChecked then
                    ' throws.
                    f.clbProduct.SetItemChecked(f.clbProduct.Items.IndexOf(Product), True)
                    f.cmdSave.PerformClick()
                Next
                Assert.Equal({"保存成功！", "保存成功！"}, dlg.Texts)
            End Using
            f.Close()

            ' Any open input window is closed first, so the menu opens a fresh one.
            If blnInputInfo Then g_frmInputInfo.Close()
            fx.Main.mnuInputInfo.PerformClick()
            input = g_frmInputInfo
            input.cboHName.Text = Hospital
            ' Each field gets an Enter key-up raised on it, running the handler that typing and
            ' pressing Enter would.
            Raise(input.cboHName, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            input.cboDoctor.Text = "卡医生"
            input.txtPName.Text = "材料患者26"
            input.ExCbo.Text = "KP26"
            Raise(input.ExCbo, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            input.txtYSH.Text = "1"
            input.txtZSH.Text = "1"
            Raise(input.txtZSH, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            input.cboColor.Text = "A2"
            Raise(input.cboColor, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Using dlg As New Dialogs("OK")
                input.cmdSave.PerformClick()
                ' Messages are pumped for up to 50 × 20 ms while tmrTest is still enabled, giving
                ' the save time to finish before the checks.
                For i As Integer = 1 To 50
                    Application.DoEvents()
                    If Not input.tmrTest.Enabled Then Exit For
                    Threading.Thread.Sleep(20)
                Next
                Assert.Equal({"保存成功！"}, dlg.Texts)
            End Using
            Dim dt As DataTable = fx.Query("select Material,Provider,CNum1,CNum2,Color,Product from CertificateMaterial where MID=(select ID from Mechanic where PName='材料患者26')")
            ' One CertificateMaterial row for the A2 material. LotNO2 (L1b) is recorded in CNum1
            ' and LotNO1 (L1) in CNum2.
            Assert.Equal({"瓷粉26|厂家26|L1b|L1|A2|" & Product}, dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToArray())
        Finally
            If input IsNot Nothing Then input.Close()
            fx.Query("update SystemSet set Value4='0' where Kind='WareOutKind'")
        End Try
    End Sub

    <Fact>
    Public Sub MaterialSet_ChangedThenDeleted_ProductsRewrittenAndRowsGone()
        ' A material with no lot numbers that is not metal, linked to the product below.
        fx.Query("insert into MaterialSet (Name,Type,Producer,LotNO1,LotNO2,IsMetal) values ('合金26','','厂家',null,null,0)")
        Dim id As Integer = CInt(fx.Query("select ID from MaterialSet where Name='合金26'").Rows(0)(0))
        fx.Query("insert into MaterialSet_Product (MID,PID) values (@p0,(select ID from Product where Name=@p1))", id, Product)
        fx.Main.mnuMaterialSet.PerformClick()
        Dim f As frmMaterialSet = g_frmMaterialSet
        Try
            Dim row As Integer = f.dgvList.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("ID").Value) = id).Index
            ' Clicking column 1 of the material's row loads it, which ticks its linked products.
            Raise(f.dgvList, "OnCellClick", New DataGridViewCellEventArgs(1, row))
            Assert.True(f.clbProduct.GetItemChecked(f.clbProduct.Items.IndexOf(Product)))
            f.chkIsMetal.Checked = True
            f.txtLotNO1.Text = "H1"
            ' Unticking the only product means saving must remove the material's product link.
            f.clbProduct.SetItemChecked(f.clbProduct.Items.IndexOf(Product), False)
            Using dlg As New Dialogs()
                f.cmdSave.PerformClick()
                Assert.Equal({"保存成功！"}, dlg.Texts)
            End Using
            Assert.Equal("合金26|H1|1", String.Join("|", fx.Query("select Name,LotNO1,IsMetal from MaterialSet where ID=@p0", id).Rows(0).ItemArray))
            ' No MaterialSet_Product rows remain, so saving rewrites the links from the current
            ' ticks.
            Assert.Equal(0, fx.Query("select * from MaterialSet_Product where MID=@p0", id).Rows.Count)

            Using dlg As New Dialogs()
                f.cmdDelete.PerformClick()
                Assert.Equal({"删除成功！"}, dlg.Texts)
            End Using
            ' The material row is removed from the database and from the grid.
            Assert.Equal(0, fx.Query("select * from MaterialSet where ID=@p0", id).Rows.Count)
            Assert.DoesNotContain(f.dgvList.Rows.Cast(Of DataGridViewRow)(), Function(r) CInt(r.Cells("ID").Value) = id)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Three orders of one day, the second unticked; a card format 卡片26 that prints the order number at (20, 10), two
    ''' cards a page 50 mm apart (the new database's CardPrintCount row changed). There is no printer here, so Print stops;
    ''' the page is drawn on a bitmap by raising the document's PrintPage as the printer would, and must equal the two
    ''' order numbers drawn in their card slots.
    ''' </summary>
    <Fact>
    Public Sub PrintCard_ChosenOrdersPrintedInTheChosenFormat()
        Dim day As New Date(2019, 3, 26)
        Dim fnos As String() = {"KP26-1", "KP26-2", "KP26-3"}
        For Each fno As String In fnos
            NewOrder(fno, day)
        Next
        ' Format 卡片26 prints the order number at (20, 10) in 宋体 12, not bold.
        fx.Query("insert into PrintSetting (Kind,Content,Cap,Font,FontSize,Bold,IsWhole,x,y) values ('卡片26','FNO','','宋体',12,0,0,20,10)")
        ' Two cards a page and a spacing of 50. Finally puts back 1 and 54.
        fx.Query("update SystemSet set Value1='2',Value2='50' where Kind='CardPrintCount'")
        Dim file As String = Path.Combine(Application.StartupPath, "set.xml")
        Dim saved As String = IO.File.ReadAllText(file)
        Dim expected As New Bitmap(400, 300)
        Try
            Dim xml As New XmlDocument
            xml.Load(file)
            xml.DocumentElement("InPut")("CardFormat").InnerText = "卡片26"   '本机参数：卡片格式
            xml.Save(file)
            fx.Main.mnuCardPrint.PerformClick()
            Dim f As frmPrintCard = g_frmPrintCard
            ' The window takes its card format from set.xml.
            Assert.Equal("卡片26", f.cboCardKind.Text)
            f.cboDateKind.SelectedIndex = 0
            f.dtpStart.Value = day
            f.dtpEnd.Value = day
            f.cmdSearch.PerformClick()
            Assert.Equal(fnos, f.dgvList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("订单号").Value)).ToArray())
            ' Unticking 制卡 on the second order leaves the first and third to print.
            f.dgvList.Rows(1).Cells("制卡").Value = False
            f.chkPreView.Checked = False
            ' The print attempt's messages are absorbed; the page itself is drawn below by
            ' PrintedPage.
            Using New Dialogs()
                f.btnPrint.PerformClick()
            End Using

            Dim more As Boolean
            Dim actual As Bitmap = PrintedPage(f.pdocDefCard, more)
            f.Close()
            ' Both ticked cards fit on one page of two, so no further page is asked for.
            Assert.False(more)
            Dim top As Integer = 3.94 * DefCard.intCardTop
            Using g As Graphics = Graphics.FromImage(expected), font As New Font("宋体", 12)
                g.Clear(Color.White)
                g.DrawString(fnos(0), font, Brushes.Black, 20, top + 10)
                ' The second slot is 197 lower, which is 50 × 3.94, the same factor applied to
                ' intCardTop.
                g.DrawString(fnos(2), font, Brushes.Black, 20, top + 10 + 197)
            End Using
            AssertSamePage(expected, actual)
        Finally
            IO.File.WriteAllText(file, saved)
            ' Restores the card count and spacing and removes the test format, even after a
            ' failure.
            fx.Query("update SystemSet set Value1='1',Value2='54' where Kind='CardPrintCount' delete from PrintSetting where Kind='卡片26'")
        End Try
    End Sub

    ''' <summary>
    ''' The card of an order finished in 质检发货 with 制卡 ticked (the customer, listed there by its code, has the
    ''' product as a card product), as the session's first card print, in the card format a new database ships (格式0,
    ''' named in set.xml). The page, drawn on a bitmap as in PrintCard_…, must equal the order's number, hospital, doctor,
    ''' patient and product at 格式0's places.
    ''' </summary>
    <Fact>
    Public Sub Finished_CardOfTheFinishedOrder_PrintedInTheNewDatabasesFormat()
        Dim mid As Integer = NewOrder("ZJ35-1", New Date(2019, 3, 27))
        ' IsCard 1 makes the product a card product for this hospital.
        fx.Query("insert into PValue (HID,PName,Price,IsCard) values ((select ID from Hospital where Name=@p0),@p1,100,1)", Hospital, Product)
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values ('ZJ35','质检员35','质检部','在职')")
        ' listCardTempID is cleared as well, so no earlier format remains in memory.
        DefCard = New DefCardFormat                     '本次运行的第一次制卡
        listCardTempID.Clear()
        Dim expected As New Bitmap(400, 300)
        Try
            fx.Main.mnuFinished.PerformClick()
            Dim f As frmFinished = g_frmFinished
            f.cboFrmKind.SelectedIndex = 0              '质检
            f.chkPCard.Checked = True
            Using New Dialogs()
                ' The employee number is entered, then the order number. The second entry finishes
                ' the order, and with chkPCard ticked it also prepares the card.
                ProductionTests.Enter(f.txtENo, "ZJ35")
                ProductionTests.Enter(f.txtFNo, "ZJ35-1")
            End Using
            ' Finished 1 confirms the quality check went through.
            Assert.Equal(1, CInt(fx.Query("select Finished from Mechanic where ID=@p0", mid).Rows(0)(0)))
            Dim actual As Bitmap = PrintedPage(f.pdocKTJC1, Nothing)
            f.Close()
            Dim top As Integer = 3.94 * DefCard.intCardTop
            Using g As Graphics = Graphics.FromImage(expected), font As New Font("宋体", 10), label As New Font("宋体", 8, FontStyle.Bold)
                g.Clear(Color.White)
                Dim lines As String() = {"编号:ZJ35-1", "医院:" & Hospital, "医生:卡医生", "患者:患者"}
                For i As Integer = 0 To 3
                    g.DrawString(lines(i), font, Brushes.Black, 20, top + 35 + 25 * i)
                Next
                Dim right As Integer = font.Height * 4.6
                g.DrawString("产品名称:", font, Brushes.Black, New RectangleF(20, top + 10, 320, label.Height * 2 + 5))
                g.DrawString(Product, font, Brushes.Black, New RectangleF(20 + right, top + 10, 320, label.Height * 2 + 5))
            End Using
            AssertSamePage(expected, actual)
        Finally
            ' PValue is removed, because the hospital and product are shared with other tests.
            fx.Query("delete from PValue where PName=@p0", Product)
        End Try
    End Sub

    ''' <summary>
    ''' A card document's page as the printer would get it: drawn on a 400 x 300 bitmap by raising its PrintPage, with no
    ''' message shown; more is whether it asked for another page.
    ''' </summary>
    Private Shared Function PrintedPage(ByVal doc As PrintDocument, ByRef more As Boolean) As Bitmap
        Dim page As New Bitmap(400, 300)
        Using g As Graphics = Graphics.FromImage(page), dlg As New Dialogs()
            g.Clear(Color.White)
            ' The page and margin bounds are both the whole 400 × 300 bitmap.
            Dim e As New PrintPageEventArgs(g, New Rectangle(0, 0, 400, 300), New Rectangle(0, 0, 400, 300), New PageSettings())
            ' OnPrintPage is raised directly, so the document's handlers draw onto the bitmap
            ' without any printer.
            Raise(doc, "OnPrintPage", e)
            ' HasMorePages is copied out before the event args are discarded.
            more = e.HasMorePages
            Assert.Empty(dlg.Texts)
        End Using
        Return page
    End Function

    <Fact>
    Public Sub SendRemind_FromTheToolbar_ListsTheDueOrdersNotShipped_CountsAsQualityAndShipping()
        Dim day As New Date(2019, 4, 26)
        ' Only the first order is open and due that day. The others are finished, shipped,
        ' cancelled, in try-in state, or due the next day.
        NewOrder("TX26-1", day)
        NewOrder("TX26-2", day, finished:=1)
        NewOrder("TX26-3", day, finished:=5, needSend:=2)
        NewOrder("TX26-4", day, cancel:=1)
        NewOrder("TX26-5", day, tryState:=1)
        NewOrder("TX26-6", day.AddDays(1))
        Using New Dialogs()
            ' The toolbar's ButtonClick is raised with the tlbRemind button, as the toolbar
            ' handler picks its action from the button.
            Raise(fx.Main.tlbMain, "OnButtonClick", New ToolBarButtonClickEventArgs(fx.Main.tlbRemind))
        End Using
        Dim f As frmSendRemind = g_frmProRemind
        Try
            f.dtpStart.Value = day
            f.dtpEnd.Value = day
            f.cmdSearch.PerformClick()
            ' Only the open order and the finished one are listed, with 未质检 and 已质检 respectively.
            Assert.Equal({"TX26-1|未质检", "TX26-2|已质检"}, f.dgvList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("订单号").Value & "|" & r.Cells("状态").Value).ToArray())
            ' The summary counts three orders needing shipment, two as quality-checked and one as
            ' shipped, so the shipped TX26-3 is counted but not listed.
            Assert.Equal("共3份需发货，其中已质检2份，1份已发货", f.lblContents.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InsideR_WebOrderDoubleClicked_OpensInOrderReview()
        ' Two web orders for the shared hospital, due five days after today.
        fx.Query("insert into TryMechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate) values ('WR26-1',@p0,'卡医生','网络甲',getdate(),getdate()+5)", Hospital)
        fx.Query("insert into TryMechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate) values ('WR26-2',@p0,'卡医生','网络乙',getdate(),getdate()+5)", Hospital)
        Try
            fx.Main.mnuInsideR.PerformClick()
            Dim f As frmInsideR = g_frmInsideR
            Dim row As Integer = f.dgvList.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("订单号").Value) = "WR26-2").Index
            Using dlg As New Dialogs()
                ' The double-click is raised on the second web order's row. DoEvents then pumps
                ' pending messages before the checks.
                Raise(f.dgvList, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, row))
                Application.DoEvents()
                Assert.Empty(dlg.Texts)
            End Using
            Assert.True(blnTranOrders)
            ' The review window is filled from the double-clicked order, not from the first one.
            Assert.Equal({"WR26-2", Hospital, "网络乙"}, {g_frmTranOrders.txtID.Text, g_frmTranOrders.cboHName.Text, g_frmTranOrders.txtPName.Text})
            g_frmTranOrders.Close()
            f.Close()
        Finally
            ' Both web orders are removed by their number prefix, whatever the test's outcome.
            fx.Query("delete from TryMechanic where FactureNo like 'WR26-%'")
        End Try
    End Sub
End Class
