''' <summary>
''' Faults met in production, shipping and order statistics — a step made by 工序定义 done in 制作流程, the
''' sent count of 订单统计, the first opening of 卡片指定, the captions of 质检发货's buttons; each form opened from the main
''' window's menu as the program opens it, then its controls or the database read back.
''' </summary>
<Collection("OBVATOR")>
Public Class ProductionFaultTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Six hex characters of a new GUID suffix the names, so reruns on the same database create
    ''' fresh steps, employees, orders and hospitals.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub DefDept_StepSavedWithRemarkAndRatio_IsDoneInProcess()
        Using dlg As New Dialogs("OK")
            fx.Main.mnuDefDept.PerformClick()
            Dim d As frmDefDept = g_frmDefDept
            d.txtName.Text = "抛光" & sfx
            d.txtRemark.Text = "细抛"
            d.txtPercent.Text = "15"
            d.cmdSave.PerformClick()
            ' Selecting the saved step reloads its remark and ratio into the editor.
            d.lstDept.SelectedItem = "抛光" & sfx
            Assert.Equal({"细抛", "15"}, {d.txtRemark.Text, d.txtPercent.Text})
            d.Close()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using
        Dim dept As DataTable = fx.Query("select ID,Remark,PlanPercent from Dept where Name=@p0", "抛光" & sfx)
        ' Val normalises PlanPercent so that 15 and 15.00 both compare as "15".
        Assert.Equal({"细抛", "15"}, {CStr(dept.Rows(0)("Remark")), Val(dept.Rows(0)("PlanPercent") & "").ToString()})
        ' The employee is linked to the new step through EmployProduce.
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,'生产部','在职')", "W" & sfx, "员工W" & sfx)
        fx.Query("insert into EmployProduce (EID,PID) values (@p0,@p1)", eid, dept.Rows(0)("ID"))
        ' The order is due three days after acceptance and has a single detail row.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel) " &
                                "values (@p0,'医院','医生','患者',getdate(),dateadd(dd,3,getdate()),0,0,0,0)", "W1" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',11,'A2',100)", mid)
        fx.Main.mnuProcess.PerformClick()
        Dim f As frmNewProcess = g_frmProcess
        Using dlg As New Dialogs("OK")
            ' Assessor, worker, the ticked new step and the order number are entered before
            ' passing.
            ProductionTests.Enter(f.txtAssessorID, "W" & sfx)
            ProductionTests.Enter(f.txtEID, "W" & sfx)
            f.chklstProcess.SetItemChecked(f.chklstProcess.Items.IndexOf("抛光" & sfx), True)
            ProductionTests.Enter(f.txtFactureNO, "W1" & sfx)
            f.cmdPassOk.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using
        f.Close()
        '没有清货天数的工序：计划结束时间就是收模时间
        Dim done As DataTable = fx.Query("select p.ETime,m.AcceptDate from MProcedure p join Mechanic m on m.ID=p.MID where p.MID=@p0 and p.DProcedure=@p1", mid, "抛光" & sfx)
        ' Compared to the minute, as formatted strings.
        Assert.Equal(CDate(done.Rows(0)(1)).ToString("yyyy-MM-dd HH:mm"), CDate(done.Rows(0)(0)).ToString("yyyy-MM-dd HH:mm"))
    End Sub

    <Fact>
    Public Sub SPro_AnOrderAwaitingShipment_CountsAsUnsent()
        fx.Query("insert into Hospital (Name,Area) values (@p0,'华南')", "发货统计" & sfx)
        '订单录入把新订单的发货时间存成 9990-09-09（frmInputInfo），发货后才是真实时间
        For Each strSend As String In {"9990-09-09", Today.ToString("yyyy-MM-dd")}
            ' IIf sets NeedSend 0 for the placeholder send time and 2 for today's.
            fx.Query("insert into Mechanic (FactureNo,HName,AcceptDate,Finished,NeedSend,SendTime,IsCancel) values (@p0,@p1,getdate(),0,@p2,@p3,0)",
                     "T" & strSend & sfx, "发货统计" & sfx, IIf(strSend.StartsWith("9990"), 0, 2), strSend)
        Next
        ' An instance left open earlier is closed first, so the form read below is the one this
        ' menu click opens.
        If blnSPro Then g_frmSPro.Close()
        fx.Main.mnuSPro.PerformClick()
        Dim f As frmSPro = g_frmSPro
        f.cboHName.SelectedItem = "发货统计" & sfx
        f.cboTimeKind.SelectedIndex = 0
        f.radDates.Checked = True
        f.btnSearch.PerformClick()
        ' Two orders: the one with a real send time counts as sent, the placeholder one as unsent.
        Assert.Equal("共2条：1条已发货记录；1条未发货记录。", f.lblShowRows.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub CardHP_FirstOpening_ShowsAKindsProductsPerHospital()
        Dim pid As Integer = fx.Id("insert into Product (Name,Kind,IsInvalid) values (@p0,@p1,0)", "卡片冠" & sfx, "卡片类" & sfx)
        Dim hid As Integer = fx.Id("insert into Hospital (Name,Area,IsExist) values (@p0,@p1,0)", "卡片医院" & sfx, "卡片区" & sfx)
        ' IsNotCard 1 for this hospital and product is expected to show as √ in the grid.
        fx.Query("insert into ProductNotCard (HID,PID,IsNotCard) values (@p0,@p1,1)", hid, pid)
        If blnfrmCardHP Then g_frmCardHP.Close()
        Using dlg As New Dialogs()
            fx.Main.mnuCardNotPrint.PerformClick()
            Dim f As frmCardHP = g_frmCardHP
            f.tvHospital.SelectedNode = f.tvHospital.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "卡片区" & sfx)
            f.tvProduct.SelectedNode = f.tvProduct.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "卡片类" & sfx)
            ' The first opening must show no message box.
            Assert.Empty(dlg.Texts)
            ' Columns are the products of the selected kind, rows the hospitals of the selected
            ' area.
            Assert.Equal({"卡片冠" & sfx}, f.dgvDetail.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray())
            Assert.Equal("卡片医院" & sfx, f.dgvDetail.Rows(0).HeaderCell.Value)
            Assert.Equal("√", f.dgvDetail.Rows(0).Cells(0).Value)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Finished_ButtonsUnderTheGrid_ShowTheirCaptions()
        fx.Main.mnuFinished.PerformClick()
        Dim f As frmFinished = g_frmFinished
        Dim blank As New List(Of String)
        For Each btn As Button In {f.cmdClear, f.cmdPCard, f.cmdReDoTo, f.cmdSearch, f.cmdPrintTable, f.cmdSaveAs, f.cmdClose}
            ' Each button is painted into an off-screen bitmap by raising OnPaint through Raise.
            Using bmp As New Drawing.Bitmap(btn.Width, btn.Height), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                Raise(btn, "OnPaint", New PaintEventArgs(g, btn.ClientRectangle))
                '边框以内（四周各 4 点）有与底色不同的点，即画出了标题
                Dim back As Drawing.Color = bmp.GetPixel(4, 4)
                ' Pixel (4,4) is the background; a button whose inner area, 4 pixels in from each
                ' edge, is all that colour is blank, and its Text is collected so the assert names
                ' it.
                If Not (From x In Enumerable.Range(4, btn.Width - 8) From y In Enumerable.Range(4, btn.Height - 8) Where bmp.GetPixel(x, y) <> back).Any() Then blank.Add(btn.Text)
            End Using
        Next
        f.Close()
        Assert.Empty(blank)
    End Sub
End Class
