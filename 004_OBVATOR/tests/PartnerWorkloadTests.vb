Imports System.Reflection

''' <summary>
''' 外加工合作单位, 奖惩定义, 入厂质检查询 and 工作量计算, each opened from the main window's menu, its
''' controls set and its buttons clicked, then read back where the program's other windows read the same rows.
''' </summary>
<Collection("OBVATOR")>
Public Class PartnerWorkloadTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' The per-instance random suffix keeps this class's rows apart from those of earlier runs.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>An order (not sent out) accepted on the day with one tooth of the product per position; returns its ID.</summary>
    Private Function NewOrder(ByVal fno As String, ByVal accept As Date, ByVal product As String, ByVal ParamArray positions() As Integer) As Integer
        ' DeliverDate is three days after acceptance. Finished, NeedSend, TryState and IsCancel
        ' are all 0, so the order counts as open and not sent out.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel) values (@p0,@p1,'医生','患者',@p2,@p3,0,0,0,0)",
                                fno & sfx, "合作医院" & sfx, accept, accept.AddDays(3))
        ' One MDetail row per position, all of the same product. Passing 11 and 12 gives a
        ' quantity of 2 for that product.
        For Each pos As Integer In positions
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,@p2,'A2',100)", mid, product, pos)
        Next
        Return mid
    End Function

    Private Shared Function GridRows(ByVal g As DataGridView, ByVal ParamArray cols() As String) As String()
        ' The grid's placeholder new row is skipped. Each remaining row becomes its named cells
        ' passed through Num and joined with spaces, for example "外加工类 X 2".
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join(" ", cols.Select(Function(c) Num(r.Cells(c).Value)))).ToArray()
    End Function

    ''' <summary>A number as "0.##" (money and decimal columns come back as 120.0000), other values as text.</summary>
    Private Shared Function Num(ByVal value As Object) As String
        ' Decimal and Double values go through CDec and "0.##", so 130.0000 becomes "130" and 1.5
        ' stays "1.5". Any other value is concatenated with "", so Nothing becomes an empty
        ' string.
        Return If(TypeOf value Is Decimal OrElse TypeOf value Is Double, CDec(value).ToString("0.##"), value & "")
    End Function

    ''' <summary>A control the designer declared Private WithEvents (VB keeps it behind a property of its name).</summary>
    Private Shared Function Ctl(Of T)(ByVal f As Form, ByVal name As String) As T
        ' Reads the non-public instance property of that name and casts its value to T. If no such
        ' property exists, GetProperty returns Nothing and the GetValue call fails.
        Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    Private Shared Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Sub ClickCell(ByVal g As DataGridView, ByVal intRow As Integer)
        ' The current cell is put on the first visible column, because a DataGridView refuses a
        ' hidden cell as current.
        g.CurrentCell = g.Rows(intRow).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index)
        ' OnCellClick is protected and is raised by reflection with that column and row, running
        ' the window's row-click handler as a user click would.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(g.CurrentCell.ColumnIndex, intRow)})
    End Sub

    <Fact>
    Public Sub OutWorkCompany_PartnerAndItsProduct_AreOfferedByOutWorkSend_UntilDeleted()
        Dim company As String = "合作单位" & sfx, product As String = "外加工冠" & sfx
        fx.Query("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'外加工类',100,0)", product)
        NewOrder("OW1", Today, product, 11, 12)
        fx.Main.mnuCustom.PerformClick()
        Dim f As frmOutWorkCompany = g_frmOutWorkCompany
        Using dlg As New Dialogs("OK")
            f.txtCompanyName.Text = company
            ' Saving the company name alone must succeed before products can be attached to it.
            f.cmdSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using
        f.cboProduct.SelectedIndex = f.cboProduct.FindStringExact(product)
        f.txtPrice.Text = "120"
        f.txtDays.Text = "5"
        ' The first add attaches the product at price 120 with 5 processing days.
        f.cmdAddPro.PerformClick()
        '同一产品再添加：改单价，不添第二行
        f.txtPrice.Text = "130"
        f.cmdAddPro.PerformClick()
        ' Only one grid row after the second add, now at 130 with days still 5, so adding an
        ' existing product updates its price.
        Assert.Equal({product & " 130 5"}, GridRows(f.dgvPro, "产品", "单价", "加工天数"))
        f.Close()

        '外送订单：列出这个单位，点它列出做这种产品的订单，计划返回为今天加 5 天
        fx.Main.mnuSuperabundance.PerformClick()
        Dim s As frmOutWorkSend = g_frmOutWorkSend
        Dim names As String() = s.lstCompany.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("companyname"))).ToArray()
        s.lstCompany.SelectedIndex = Array.IndexOf(names, company)
        ' No answers are given to Dialogs and its Texts must stay empty, so clicking the company
        ' must show no message at all.
        Using dlg As New Dialogs()
            Click(s.lstCompany)
            Assert.Empty(dlg.Texts)
        End Using
        Dim row As DataGridViewRow = s.dgvMechanicList.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("订单号").Value & "" = "OW1" & sfx)
        ' The planned return date is today plus the 5 processing days set for the product.
        Assert.Equal(Today.AddDays(5), CDate(row.Cells("计划返回日期").Value).Date)
        ' The two positions inserted by NewOrder give quantity 2 for the product.
        Assert.Equal({"外加工类 " & product & " 2"}, GridRows(s.dgvOutWorkList, "大类", "义齿产品", "数量"))
        s.Close()

        '删除：外送订单不再列出，单位留在库中（订单返回仍按它汇总）
        fx.Main.mnuCustom.PerformClick()
        f = g_frmOutWorkCompany
        ' The company is selected by its exact text in the maintenance window's own list before
        ' deleting.
        f.lstCompany.SelectedIndex = f.lstCompany.FindStringExact(company)
        Using dlg As New Dialogs("OK")
            f.cmdDelete.PerformClick()
            Assert.Equal({"删除成功！"}, dlg.Texts)
        End Using
        f.Close()
        fx.Main.mnuSuperabundance.PerformClick()
        ' A freshly opened dispatch window no longer offers the deleted company.
        Assert.DoesNotContain(company, g_frmOutWorkSend.lstCompany.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("companyname"))))
        g_frmOutWorkSend.Close()
        ' The company row is still present with IsDelete 1, so deletion only flags it.
        Assert.Equal(1, CInt(fx.Query("select IsDelete from OutWorkCompany where CompanyName=@p0", company).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub RAPDef_ItemSavedAndChanged_GivesItsAmountInTheSanctionRecord()
        Dim item As String = "迟到" & sfx
        fx.Main.mnuRAPDef.PerformClick()
        Dim f As frmRAPDef = g_frmRAPDef
        ' Two OK answers are queued, one for each save message.
        Using dlg As New Dialogs("OK", "OK")
            f.txtItems.Text = item
            ' A negative amount is saved as entered. The later assertions expect -50 and then -80
            ' back.
            f.txtPrice.Text = "-50"
            f.cmdSave.PerformClick()
            '点这一行改金额
            ClickCell(f.dgvList, GridRows(f.dgvList, "奖惩事由").ToList().IndexOf(item))
            ' The text is parsed and normalised through Num, so "-50.00" and "-50" both compare as
            ' "-50".
            Assert.Equal("-50", Num(CDec(f.txtPrice.Text)))
            f.txtPrice.Text = "-80"
            f.cmdSave.PerformClick()
            ' Both saves must report success.
            Assert.Equal({"保存成功！", "保存成功！"}, dlg.Texts)
        End Using
        f.Close()
        ' Exactly one RAPDef row with -80, so the second save changed the loaded row rather than
        ' adding another.
        Assert.Equal({"-80"}, fx.Query("select price from RAPDef where Items=@p0", item).Rows.Cast(Of DataRow)().Select(Function(r) Num(r(0))).ToArray())

        '奖惩记录：事由可选，选中带出金额
        fx.Main.mnuRewardsAP.PerformClick()
        Dim s As frmEmploySanction = g_frmRewardsAP
        ' cboReason and txtMoney are private in the designer code, so they are reached through
        ' Ctl.
        Dim cboReason As ComboBox = Ctl(Of ComboBox)(s, "cboReason")
        cboReason.SelectedIndex = cboReason.Items.IndexOf(item)
        ' Choosing the reason fills the amount from RAPDef.
        Assert.Equal(-80D, CDec(Ctl(Of TextBox)(s, "txtMoney").Text))
        s.Close()

        fx.Main.mnuRAPDef.PerformClick()
        f = g_frmRAPDef
        Using dlg As New Dialogs("OK")
            f.txtItems.Text = item
            ' Delete works from the item text in txtItems; no grid row is selected first.
            f.cmdDelete.PerformClick()
            Assert.Equal({"删除成功！"}, dlg.Texts)
        End Using
        Assert.DoesNotContain(item, GridRows(f.dgvList, "奖惩事由"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SearchIncomeQC_ListsTheDaysRecordsAndTheOrdersRecordWithItsItems()
        ' The day lies 40 days back, so only rows made for it fall in the searched range.
        Dim day As Date = Today.AddDays(-40)
        Dim mid As Integer = NewOrder("IQ1", day, "冠", 11)
        Dim op As Integer = fx.Id("insert into Employ (Name,OtherName,Worked) values (@p0,@p1,'在职')", "Q" & sfx, "质检员" & sfx)
        Dim qc As Integer = fx.Id("insert into TB_IncomingQC (MID,QCtime,QCResult,OperatorID,IsUpdate,FirstInputID) values (@p0,@p1,1,@p2,1,0)", mid, day.AddHours(9), op)
        ' Two check items, one qualified (1) and one not (0). They are shown as 合格 and 不合格.
        For Each item As Object() In {New Object() {"模型完整" & sfx, 1}, New Object() {"附件齐全" & sfx, 0}}
            Dim cid As Integer = fx.Id("insert into StanderKindContent (Dept,Content) values ('入厂质检',@p0)", item(0))
            fx.Query("insert into TB_IncomingQCDetail (INQCID,QCContent,IsQualified) values (@p0,@p1,@p2)", qc, cid, item(1))
        Next
        fx.Main.MnuInQCSearch.PerformClick()
        Dim f As FrmSearchIncomeQC = g_frmSearchIncomeQC
        f.dtpStart.Value = day
        f.dtpEnd.Value = day
        f.cmdSearch.PerformClick()
        Dim rows As String() = GridRows(f.dgvList, "单号", "结果", "质检员", "录入有误")
        ' Array.IndexOf returns -1 if the expected row is absent. The next assertion then prints
        ' every row found.
        Dim intRow As Integer = Array.IndexOf(rows, "IQ1" & sfx & " 让步接收 质检员" & sfx & " 是")
        Assert.True(intRow >= 0, String.Join(" | ", rows))
        ClickCell(f.dgvList, intRow)
        Assert.Equal({"模型完整" & sfx & " 合格", "附件齐全" & sfx & " 不合格"}, GridRows(f.dgvDetail, "质检内容", "结果"))
        '单号：不论日期
        f.dtpStart.Value = Today
        f.dtpEnd.Value = Today
        f.txtFactureNo.Text = "IQ1" & sfx
        f.cmdSearch.PerformClick()
        Assert.Equal({"IQ1" & sfx}, GridRows(f.dgvList, "单号"))
        ' The detail grid still holds two rows after the number search.
        Assert.Equal(2, f.dgvDetail.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub WorkCount_ListsTheDaysWorkload_SavesItOnceForTheSalary()
        ' A day 55 days back, with its own department and product names.
        Dim day As Date = Today.AddDays(-55), dept As String = "车瓷部" & sfx, product As String = "工作量冠" & sfx
        Dim workers As String() = {"工人A" & sfx, "工人B" & sfx}
        Dim pdt As Integer = fx.Id("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'工资类',100,0)", product)
        Dim pid As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist,IsModle) values (@p0,91,0,0)", "车瓷" & sfx)
        '产品点数设置：车瓷做这种产品每颗 3 点（员工工速）；产量奖金按员工的工序产品点数，每颗 4 点
        fx.Query("insert into processproductdot (PID,ProductID,Dot,Standard) values (@p0,@p1,3,0)", pid, pdt)
        Dim mid As Integer = NewOrder("WC1", day, product, 11, 12)
        ' min(ID) picks the first MDetail row of the order, the tooth at 11.
        Dim mdid As Integer = CInt(fx.Query("select min(ID) from MDetail where MID=@p0", mid).Rows(0)(0))
        '制作流程：两个员工各做完这张单的车瓷
        For i As Integer = 0 To 1
            ' WorkDot 2 and Base 1000 are the figures the salary comment further down uses.
            Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked,WorkDot,Base) values (@p0,@p1,@p2,'在职',2,1000)", "WC" & i & sfx, workers(i), dept)
            Dim epid As Integer = fx.Id("insert into EmployProduce (EID,PID,Produce) values (@p0,@p1,@p2)", eid, pid, "车瓷" & sfx)
            fx.Query("insert into EmployProcessProductDot (EPID,ProductID,Dot) values (@p0,@p1,4)", epid, pdt)
            ' Each worker has one finished 车瓷 record on the day, covering 2 teeth, at 10:00 and
            ' 11:00 respectively.
            fx.Query("insert into MDDetail (MID,MDID,EID,PID,EName,Dept,EProcedure,PCount,epcount,TeethCount,DoTime) values (@p0,@p1,@p2,@p3,@p4,@p5,'车瓷',1,1.5,2,@p6)", mid, mdid, eid, pid, workers(i), dept, day.AddHours(10 + i))
        Next
        fx.Main.mnuWorkCount.PerformClick()
        Dim f As frmNWorkCount = g_frmWorkCount
        f.dtpStart.Value = day
        f.dtpEnd.Value = day
        Using dlg As New Dialogs("OK", "OK")
            f.cmdCount.PerformClick()
            ' Only rows containing this run's suffix are kept. Each worker must show the product
            ' with 2 teeth and workload 3.
            Assert.Equal(workers.Select(Function(w) dept & " " & w & " " & product & " 2 3"), GridRows(f.dgvList, "部门", "员工", "产品", "颗数", "工作量").Where(Function(r) r.Contains(sfx)))
            f.cmdSave.PerformClick()
            '再存一次：已存过的不重复
            f.cmdSave.PerformClick()
            ' Left(t, 5) keeps the first five characters, so anything a message adds after 保存成功！
            ' is ignored.
            Assert.Equal({"保存成功！", "保存成功！"}, dlg.Texts.Select(Function(t) Left(t, 5)))
        End Using
        f.Close()
        Dim dt As DataTable = fx.Query("select Dept,Product,ToothCount,EWDate,PID from employwork where Employ=@p0", workers(0))
        ' Only one employwork row for the first worker after two saves: the repeat save adds
        ' nothing.
        Assert.Equal(1, dt.Rows.Count)
        ' The saved row keeps the department, the product, 2 teeth, the work day and the step's
        ' Dept ID.
        Assert.Equal({dept, product, "2", day.ToString("d"), pid.ToString()}, {dt.Rows(0)(0), dt.Rows(0)(1), Num(dt.Rows(0)(2)), CDate(dt.Rows(0)(3)).ToString("d"), dt.Rows(0)(4) & ""})

        '工资计算，员工工速：2 颗 x 3 点 = 6 点，超任务点数 2 点的 4 点 x 每点 5 元 = 20，加底薪 1000；产量奖金：2 颗 x 4 点 = 8 点，(8-2) x 5 = 30
        Try
            ' Each pair is the DotMoney mode written to Value2 and the expected 总点数, 产量奖金 and 合计
            ' for both workers.
            For Each kind As String() In {New String() {"0", "6 20 1020"}, New String() {"1", "8 30 1030"}}
                ' Delete and insert run in one batch, so exactly one DotMoney row exists, with 5
                ' per point in Value1.
                fx.Query("delete from SystemSet where Kind='DotMoney' insert into SystemSet (Kind,Value1,Value2) values ('DotMoney','5',@p0)", kind(0))
                ' The salary window is reopened for each mode, so it reads the DotMoney row just
                ' written.
                fx.Main.mnuSalary.PerformClick()
                Dim s As frmSalary = g_frmSalary
                s.dtpStart.Value = day
                s.dtpEnd.Value = day
                s.btnSearch.PerformClick()
                Assert.Equal(workers.Select(Function(w) dept & " " & w & " " & kind(1)), GridRows(s.dgvDetail, "部门", "员工", "总点数", "产量奖金", "合计").Where(Function(r) r.Contains(sfx)))
                s.Close()
            Next
        Finally
            ' Removing DotMoney in Finally keeps the setting from leaking into other tests, even
            ' on failure.
            fx.Query("delete from SystemSet where Kind='DotMoney'")
        End Try
    End Sub
End Class
