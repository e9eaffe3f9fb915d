Imports System.Reflection

''' <summary>
''' 成品检验, 领料剩余, 领料申请, 质检产品设置 and 质检内容定义, each opened from its menu item, driven
''' through its controls, then read back where the rest of the program reads what it wrote.
''' </summary>
<Collection("OBVATOR")>
Public Class ProductionSetupTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Six hex digits of a fresh GUID. xUnit builds a new instance of the class for each test, so
    ''' each test adds its own suffix to the names and order numbers it inserts. This keeps its rows
    ''' apart from other tests' rows and from earlier runs' rows in the shared database.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    ''' <summary>
    ''' xUnit passes in the collection fixture. Every class marked Collection("OBVATOR") gets the
    ''' same fixture, and tests of one collection do not run in parallel.
    ''' </summary>
    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>An order of this test's hospital accepted on the given day, with one tooth of the product.</summary>
    Private Function NewOrder(ByVal fno As String, ByVal product As String, ByVal day As Date) As Integer
        ' Only the order number and the hospital carry the suffix; the doctor and the patient are
        ' fixed. The accept and deliver dates are both the given day, and Finished, NeedSend,
        ' TryState and IsCancel all start at 0.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel) " &
                                "values (@p0,@p1,'医生','患者',@p2,@p2,0,0,0,0)", fno & sfx, "医院" & sfx, day)
        ' Adds one detail row on tooth 11, shade A2, price 100. Its ToothKind is the product name,
        ' so reports that go by product find this order.
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,11,'A2',100)", mid, product)
        Return mid
    End Function

    <Fact>
    Public Sub ProductFinish_ScannedOrderIsMarkedChecked_ASecondScanIsRefused()
        Dim mid As Integer = NewOrder("PF", "成品冠", Today)
        fx.Main.mnuProFinish.PerformClick()
        Dim f As frmProductFinish = g_frmProductFinish
        Using dlg As New Dialogs("OK")
            ' The same order number is scanned twice. The first scan records the final check and
            ' the second must be refused.
            For i As Integer = 1 To 2
                f.txtFactureNO.Text = "PF" & sfx
                Raise(f.txtFactureNO, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Next
            ' Exactly one message is expected, and it is the refusal. So the first scan must have
            ' passed without any message box.
            Assert.Equal({"已经进行过成品检验，不允许扫描！"}, dlg.Texts.ToArray())
        End Using
        ' The first scan set ProductFinish to 1, and the refused second scan left it there.
        Assert.Equal(1, CInt(fx.Query("select ProductFinish from Mechanic where ID=@p0", mid).Rows(0)(0)))
        ' The grid has one row and the count label reads 1, so the refused scan added nothing to
        ' the list.
        Assert.Equal({"PF" & sfx, "医院" & sfx, "共1份"}, {f.dgvList.Rows(0).Cells(0).Value, f.dgvList.Rows(0).Cells(1).Value, f.lblCount.Text})
        f.Close()
    End Sub

    <Fact>
    Public Sub MaterialLeft_CountSaved_IsTheStartStockOfTheMaterialCost()
        Dim material As String = "剩余瓷粉" & sfx, product As String = "成本冠" & sfx
        Dim start As New Date(2011, 5, 9)
        ' The material's price of 10 is the unit price the cost figure below is multiplied by.
        fx.Query("insert into PJ (Name,Type,Price,IsDelete) values (@p0,'100g',10,0)", material)
        fx.Query("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'成本类',100,0)", product)
        ' A WareHouseAndPro setting row puts the product in Value1 and the material in Value2. The
        ' cost row expected for the product rests on this pairing.
        fx.Query("insert into SystemSet (Kind,Value1,Value2) values ('WareHouseAndPro',@p0,@p1)", product, material)
        ' One order of the product, accepted on start, gets a production record two days later.
        ' That date lies inside the six-day period analysed below.
        fx.Query("insert into MDDetail (MID,ProName,DoTime) values (@p0,@p1,@p2)", NewOrder("ML", product, start), product, start.AddDays(2))
        fx.Main.mnuLeft.PerformClick()
        Dim f As frmleft = g_frmleft
        Assert.Equal("领料剩余", f.Text)
        Using dlg As New Dialogs("OK")
            f.cboName.Text = material
            f.txtAmount.Text = "5"
            ' The stock count is dated three days before start. From the count date to the period
            ' end (start + 6) is 9 days, and the period itself is 6 days, which gives the 9 and 6
            ' in the cost comment below.
            f.dtpDate.Value = start.AddDays(-3)
            f.cmdSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        f.Close()
        '材料成本核算：3 天前盘点剩余 5，期内没有出库，按 5 / 9 天 × 6 天 × 单价 10 计
        Dim cost As Object = Nothing
        Using New Dialogs()
            ' The cost window opens modally. The first lambda works in it once it is shown, and
            ' the second lambda opens it from MenuItem7.
            OnModal(Of frmManagementProductMeterialCost)(Sub(w)
                                                             ' The window is handled only as a Form, so its
                                                             ' controls are looked up by name through the whole
                                                             ' control tree (Find with searchAllChildren True).
                                                             Dim ctl = Function(name As String) w.Controls.Find(name, True)(0)
                                                             CType(ctl("dtpStart"), DateTimePicker).Value = start
                                                             CType(ctl("dtpEnd"), DateTimePicker).Value = start.AddDays(6)
                                                             CType(ctl("btnAnalys"), Button).PerformClick()
                                                             ' Takes the total row whose 义齿产品 cell equals the
                                                             ' product. Appending "" turns a Nothing or DBNull
                                                             ' cell into an empty string before the comparison.
                                                             cost = CType(ctl("dgvTotal"), DataGridView).Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("义齿产品").Value & "" = product).Cells("材料成本").Value
                                                             ' Closing the window inside the callback lets the
                                                             ' modal call return and the test go on.
                                                             w.Close()
                                                         End Sub, Sub() fx.Main.MenuItem7.PerformClick())
        End Using
        ' The comparison is rounded to 4 decimals, so 5 / 9 × 6 × 10 = 33.3333… matches 33.3333.
        Assert.Equal(33.3333, CDbl(cost), 4)
    End Sub

    <Fact>
    Public Sub PJBooking_RequestMade_IsListedForApprovalAsPending()
        Dim ware As String = "申领瓷块" & sfx, dept As String = "申领部" & sfx
        ' The ware has 10 blocks of 50 in stock with spec A2, and the approval grid shows that
        ' spec under 规格.
        Dim pjid As Integer = fx.Id("insert into PJ (Name,Type,Kind,Unit,Price,Num,IsDelete) values (@p0,'A2','瓷块','块',50,10,0)", ware)
        ' A unit row with formula 1 for the ware. The saved request must carry this row's ID.
        Dim unitID As Integer = fx.Id("insert into Unit (PJID,Unit,Formula) values (@p0,'块',1)", pjid)
        fx.Main.mnuPJBooking.PerformClick()
        Dim f As frmPJBooking = g_frmPJBooking
        Using dlg As New Dialogs("OK")
            f.cboWareName.Text = ware
            f.txtNum.Text = "3"
            f.cboPName.Text = dept
            f.txtPerson.Text = "申领人" & sfx
            f.cmdSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        f.Close()
        Dim dr As DataRow = fx.Query("select PJID,UnitID,WareType,Num,RealNum,Saled from NeedBooking where WareName=@p0", ware).Rows(0)
        ' The request keeps the chosen ware's PJ and Unit IDs and is stored with Saled 1.
        Assert.Equal({pjid, unitID, 1}, {CInt(dr("PJID")), CInt(dr("UnitID")), CInt(dr("Saled"))})
        '领料审批：该部门下一条审批中的申请，申请数与实发数都是 3
        fx.Main.mnuBooking.PerformClick()
        Dim b As frmBooking = g_frmBooking
        ' Departments sit under the tree's first root node. The suffix makes the test's department
        ' unique, so First finds exactly it, and selecting it fills dgvResult with that
        ' department's requests.
        b.tvSet.SelectedNode = b.tvSet.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = dept)
        Dim row As DataGridViewRow = b.dgvResult.Rows(0)
        ' Quantities are formatted with "0.##", so a stored 3.00 reads "3". ChangePJBState(1)
        ' gives the state text expected for Saled 1.
        Assert.Equal({ware, "A2", "申领人" & sfx, "3", "3", ChangePJBState(1)},
                     {row.Cells("申请物品").Value, row.Cells("规格").Value, row.Cells("申请人").Value, CDec(row.Cells("申请").Value).ToString("0.##"), CDec(row.Cells("实发").Value).ToString("0.##"), row.Cells("审核状态").Value})
        b.Close()
    End Sub

    <Fact>
    Public Sub PJBooking_OpenedFromTheSearch_ShowsThatRequestAndSavesItsChange()
        Dim ware As String = "查询瓷块" & sfx, person As String = "查询人" & sfx
        Dim pjid As Integer = fx.Id("insert into PJ (Name,Type,Kind,Unit,Price,Num,IsDelete) values (@p0,'A3','瓷块','块',50,10,0)", ware)
        ' The request is inserted directly: dated today, with Num and RealNum 2 and Saled 1, so
        ' the search below by today's date finds it.
        fx.Query("insert into NeedBooking (PJID,PName,WareName,WareType,Num,RealNum,Person,BDate,Saled) values (@p0,'查询部',@p1,'A3',2,2,@p2,getdate(),1)", pjid, ware, person)
        fx.Main.mnuSearch.PerformClick()
        Dim s As frmSearch = g_frmSearch
        s.cboSearchClass.Text = "领料申请"
        s.cboWEmp.Text = person
        s.radDate.Checked = True
        s.dtpDate.Value = Today
        s.btnSearch.PerformClick()
        ' Row 1 is the first data row, because row 0 of this grid holds the headers. mnuEdit then
        ' opens the selected request.
        s.msgResult.Row = 1
        s.msgResult.Col = 1
        Dim shown As String = Nothing
        Using dlg As New Dialogs("OK")
            ' The edit window opens modally. The lambda records what it shows, changes the number
            ' to 5, saves and closes it.
            OnModal(Of frmPJBooking)(Sub(w)
                                         shown = String.Join(" ", w.cboWareName.Text, w.cboWareType.Text, w.txtNum.Text, w.cboPName.Text, w.txtPerson.Text)
                                         w.txtNum.Text = "5"
                                         w.cmdSave.PerformClick()
                                         w.Close()
                                     End Sub, Sub() s.mnuEdit.PerformClick())
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        ' The edit window showed the inserted request: ware, spec, number 2, department and
        ' person.
        Assert.Equal(ware & " A3 2 查询部 " & person, shown)
        ' The search grid was refreshed after the save, and column 3 of row 1 now reads 5.
        Assert.Equal("5", CDec(s.msgResult.get_TextMatrix(1, 3)).ToString("0.##"))
        Dim dr As DataRow = fx.Query("select Num,RealNum,Saled from NeedBooking where WareName=@p0", ware).Rows(0)
        ' Both the requested and the real number became 5, and Saled stayed 1.
        Assert.Equal({5D, 5D, 1D}, {CDec(dr(0)), CDec(dr(1)), CDec(dr(2))})
        s.Close()
    End Sub

    <Fact>
    Public Sub ProductKind_KindWithAProduct_IsOfferedByTheQCSearch()
        Dim kind As String = "质检类别" & sfx, product As String = "类别冠" & sfx
        fx.Query("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'类别类',100,0)", product)
        fx.Main.mnuProductKind.PerformClick()
        Dim f As frmProductKind = g_frmProductKind
        Using dlg As New Dialogs("OK")
            f.txtKindName.Text = kind
            f.txtKindRemark.Text = "按行业标准"
            ' Saves the kind with its remark; cmdAdd then adds the product to it. Only one save
            ' message is expected across these two clicks.
            f.cmdSaveKind.PerformClick()
            f.cboProduct.Text = product
            f.cmdAdd.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        f.Close()
        ' StanderProduct keeps the product's name in its own Name column as well, so both p.Name
        ' and sp.Name must equal the product.
        Dim dr As DataRow = fx.Query("select k.Remark,p.Name,sp.Name from StanderKind k join StanderProduct sp on sp.KindID=k.ID join Product p on p.ID=sp.ProductID where k.Name=@p0", kind).Rows(0)
        Assert.Equal({"按行业标准", product, product}, dr.ItemArray)
        fx.Main.mnuSearchQC.PerformClick()
        ' Opening the QC search is enough for its big-kind combo to list the new kind.
        Assert.Contains(kind, g_frmCheckQCGather.cboPBigKind.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
        g_frmCheckQCGather.Close()
    End Sub

    <Fact>
    Public Sub QCContent_ItemDefinedAndCopiedToAStep_IsAColumnOfThatStepsQCSearch()
        Dim kind As String = "内容类别" & sfx, product As String = "内容冠" & sfx, step1 As String = "预检" & sfx, step2 As String = "复检" & sfx, item As String = "咬合" & sfx
        Dim kid As Integer = fx.Id("insert into StanderKind (Name) values (@p0)", kind)
        Dim pid As Integer = fx.Id("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'内容类',100,0)", product)
        fx.Query("insert into StanderProduct (KindID,ProductID,Name) values (@p0,@p1,@p2)", kid, pid, product)
        ' The two steps are Dept rows with orders 91 and 92, inserted in one batch of two
        ' statements.
        fx.Query("insert into Dept (Name,Dorder,IsExist) values (@p0,91,0) insert into Dept (Name,Dorder,IsExist) values (@p1,92,0)", step1, step2)
        fx.Main.mnuQCContent.PerformClick()
        Dim f As frmQCContent = g_frmQCContent
        Using dlg As New Dialogs("OK", "OK")
            f.cboKind.Text = kind
            f.cboDept.Text = step1
            f.txtFirstKind.Text = "5.2"
            f.txtSecKind.Text = "外观"
            f.txtContent.Text = item
            f.txtResult.Text = "无高点"
            f.cmdSave.PerformClick()
            ' A click on row 0, column 1 of the list selects the item just saved, and the copy
            ' works on that item.
            Raise(f.dgvList, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
            ' cmdCopy opens frmDeptAdd modally. Choosing step2 there and adding copies the item to
            ' that step; the second OK answers the copy message.
            OnModal(Of frmDeptAdd)(Sub(w)
                                       w.cboDept.Text = step2
                                       w.benAdd.PerformClick()
                                   End Sub, Sub() f.cmdCopy.PerformClick())
            Assert.Equal({"保存成功！", "复制成功！"}, dlg.Texts.ToArray())
        End Using
        f.Close()
        Dim copy As DataTable = fx.Query("select ID,KindID,FirstKind,SecKind,QCYear from StanderKindContent where Dept=@p0 and Content=@p1", step2, item)
        ' Skip(1) drops the copy's own ID. The copy keeps the kind and both headings, and its
        ' QCYear is the current year.
        Assert.Equal({kid.ToString(), "5.2", "外观", Today.Year.ToString()}, copy.Rows(0).ItemArray.Skip(1).Select(Function(v) v.ToString()).ToArray())
        '质检查询（按工序汇总）：复检工序上按该内容检查过的一张订单，内容是其中一列
        Dim day As New Date(2011, 6, 13)
        ' A fixed day, so a search range from that day to that day takes only this check. The
        ' check is on step2 with Content 1.
        Dim scid As Integer = fx.Id("insert into StanderCheck (MID,CheckProcedure,CheckPerson,OperatTime,Content) values (@p0,@p1,'质检员',@p2,1)", NewOrder("QC", product, day), step2, day)
        ' The detail links the check to the copied item's ID with result 1, which the summary
        ' shows as √ in that item's column.
        fx.Query("insert into StanderCheckdetail (StanderCheckID,StanderKindContentID,Content) values (@p0,@p1,1)", scid, copy.Rows(0)("ID"))
        ' The DirectOut setting exists only while the search runs. Finally removes it even when an
        ' assertion fails, so later tests do not read it.
        fx.Query("insert into SystemSet (Kind,Value1) values ('DirectOut',@p0)", "出厂" & sfx)
        Try
            fx.Main.mnuSearchQC.PerformClick()
            Dim q As frmNewCheckQCGather = g_frmCheckQCGather
            ' Kind index 1 together with rdbProcess gives the summary by step, and lstProcedure
            ' limits it to step2.
            q.cboKind.SelectedIndex = 1
            q.dtpStart.Value = day
            q.dtpend.Value = day
            q.rdbProcess.Checked = True
            q.lstProcedure.SelectedItem = step2
            q.cmdSearch.PerformClick()
            Dim row As DataGridViewRow = q.dgwSet.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("订单号").Value & "" = "QC" & sfx)
            Assert.Equal("√", row.Cells(item).Value)
            q.Close()
        Finally
            fx.Query("delete from SystemSet where Kind='DirectOut' and Value1=@p0", "出厂" & sfx)
        End Try
    End Sub
End Class
