Imports System.Reflection

''' <summary>
''' 外加工送出 (frmOutWorkSend, opened by mnuSuperabundance): a partner company picked, an order ticked, its
''' products offered in the tree, the ticked ones saved as the order's dispatch.
''' </summary>
<Collection("OBVATOR")>
Public Class OutWorkSendTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A random six-character hex suffix is added to every name and order number this test inserts.
    ''' Lookups then cannot match rows left by earlier runs or by other tests in the shared
    ''' database.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    ''' <summary>
    ''' xUnit passes in the one fixture shared by the OBVATOR collection, so the main window and the
    ''' database connection are the same across these test classes.
    ''' </summary>
    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub OutWorkSend_OnlyTheFirstOfTwoProductsTicked_TheOrderIsSentWithThatProduct()
        Dim company As String = "外送单位" & sfx
        ' fx.Id runs the insert and returns the new row's ID. IsDelete 0 keeps the company in the
        ' list the dispatch window offers.
        Dim cid As Integer = fx.Id("insert into OutWorkCompany (CompanyName,IsDelete) values (@p0,0)", company)
        Dim pid As New List(Of Integer)
        ' Two products, each offered by the company at its own price (120 and 150). The Product
        ' rows themselves are priced 100, so the asserted 120 can only have come from
        ' OutWorkCompanyPro.
        For Each d In {New With {.Name = "外送甲冠" & sfx, .Price = 120}, New With {.Name = "外送乙冠" & sfx, .Price = 150}}
            pid.Add(fx.Id("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'外送类',100,0)", d.Name))
            fx.Query("insert into OutWorkCompanyPro (CompanyID,ProID,Price,DaysNum) values (@p0,@p1,@p2,5)", cid, pid.Last(), d.Price)
        Next
        ' The order is neither finished, sent, nor cancelled, and is due three days after
        ' acceptance, so it qualifies to be listed for dispatch.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel) values (@p0,@p1,'医生','患者',getdate(),getdate()+3,0,0,0,0)",
                                   "OS" & sfx, "外送医院" & sfx)
        ' One tooth of each product, so the order carries both products the tree is expected to
        ' list.
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,11,'A2',100)", mid, "外送甲冠" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,21,'A2',100)", mid, "外送乙冠" & sfx)

        fx.Main.mnuSuperabundance.PerformClick()
        Dim s As frmOutWorkSend = g_frmOutWorkSend
        Try
            Using dlg As New Dialogs("OK")
                ' FindIndex gives -1 if the company is not listed. Setting the index alone does
                ' not load the orders; the list's Click handler does that.
                s.lstCompany.SelectedIndex = s.lstCompany.Items.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CStr(r("companyname")) = company)
                ' OnClick is protected, so it is invoked through reflection to run the list's
                ' Click handlers without a real mouse click.
                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.lstCompany, {EventArgs.Empty})
                '点选这张订单：它的两种产品列入树中，都选中；只留第一种
                Dim row As DataGridViewRow = s.dgvMechanicList.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("MID").Value & "" = CStr(mid))
                s.dgvMechanicList.CurrentCell = row.Cells("chk")
                ' The chk cell is made current, then CellContentClick is raised for column 0 of
                ' that row, as ticking the box would. This fills the product tree.
                Raise(s.dgvMechanicList, "OnCellContentClick", New DataGridViewCellEventArgs(0, row.Index))
                Assert.Equal({"外送甲冠" & sfx, "外送乙冠" & sfx}, s.trvHalfPro.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                s.trvHalfPro.Nodes(1).Checked = False
                ' EndEdit commits the pending tick in the grid, so Save sees the order as ticked.
                s.dgvMechanicList.EndEdit()
                s.cmdSave.PerformClick()
                Assert.Equal({"保存成功！"}, dlg.Texts)
            End Using
        Finally
            ' Closing in Finally frees the window even when an assertion fails, so the next test
            ' can open it again from the menu.
            s.Close()
        End Try
        Dim sent As DataTable = fx.Query("select d.ProID,d.ProNum,d.Price,o.SumPrice from OutWorkSend o join OutWorkSendDetail d on d.OutWorkSendID=o.ID where o.MID=@p0 and o.CompanyID=@p1", mid, cid)
        ' One detail row is expected: first product, quantity 1 (one tooth), unit price 120, and
        ' SumPrice 1 × 120 = 120. "0.##" turns 120.0000 into "120".
        Assert.Equal({pid(0) & " 1 120 120"}, sent.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r(0), r(1), CDec(r(2)).ToString("0.##"), CDec(r(3)).ToString("0.##"))).ToArray())
    End Sub
End Class
