Imports System.Reflection

''' <summary>
''' Production and shipping — process steps (frmNewProcess), internal redo (frmNewInnerRedo), incoming QC
''' (frmIncomingQC), final QC and shipping (frmFinished), delays (frmDelayAsk), order statistics (frmSPro); each form
''' opened from the main window as the program opens it, driven through its controls, then read back from the database.
''' </summary>
<Collection("OBVATOR")>
Public Class ProductionTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A fresh per-test suffix, as xUnit makes one instance of the class per test.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

#Region "helpers"
    ''' <summary>
    ''' Types the text, then raises the key-up of Enter on the box. This is how the tests make each
    ''' form act on a scanned or typed number.
    ''' </summary>
    Friend Shared Sub Enter(ByVal txt As Control, ByVal text As String)
        txt.Text = text
        Raise(txt, "OnKeyUp", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>An employee (number = name) of the department, who can do the given steps; returns his number.</summary>
    Private Function Employee(ByVal name As String, ByVal ParamArray steps() As Integer) As String
        ' The employee's number is name + suffix. The display name is 员工 + name + suffix in 生产部,
        ' and the forms record work under that display name, as the redo test's ReasonPerson
        ' shows.
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,'生产部','在职')", name & sfx, "员工" & name & sfx)
        For Each stepId As Integer In steps
            ' Adds one EmployProduce row per step ID, so the employee is offered exactly these
            ' steps.
            fx.Query("insert into EmployProduce (EID,PID) values (@p0,@p1)", eid, stepId)
        Next
        Return name & sfx
    End Function

    Private Function StepId(ByVal name As String, ByVal order As Integer) As Integer
        ' A step is a Dept row with the given order and EndDays 1; its name carries the suffix.
        Return fx.Id("insert into Dept (Name,Dorder,IsExist,EndDays) values (@p0,@p1,0,1)", name & sfx, order)
    End Function

    ''' <summary>An order of the hospital with two crowns (11, 12) accepted today; returns its ID.</summary>
    Private Function NewOrder(ByVal fno As String, Optional ByVal hname As String = "医院") As Integer
        ' Both flags and Sub are fixed (flags 0, Sub 200). DeliverDate is three days after today's
        ' accept date.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,Sub) " &
                                "values (@p0,@p1,'医生','患者',getdate(),dateadd(dd,3,getdate()),0,0,0,0,200)", fno & sfx, hname & sfx)
        For Each pos As Integer In New Integer() {11, 12}
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',@p1,'A2',100)", mid, pos)
        Next
        Return mid
    End Function

    Private Function Child(Of T As Form)() As T
        ' Returns the newest open MDI child of type T. This is for forms the test cannot reach
        ' through a global.
        Return fx.Main.MdiChildren.OfType(Of T)().Last()
    End Function
#End Region

    <Fact>
    Public Sub Process_OrderScannedThroughTwoSteps_ShowsBothInItsProcess()
        ' Orders 1 and 2 set the order in which the worker's step list is expected.
        Dim s1 As Integer = StepId("车瓷", 1), s2 As Integer = StepId("上釉", 2)
        Dim worker As String = Employee("P", s1, s2)
        Dim mid As Integer = NewOrder("P1")
        fx.Main.mnuProcess.PerformClick()
        Dim f As frmNewProcess = g_frmProcess
        Using dlg As New Dialogs("OK", "OK")
            ' The same employee is both assessor and worker. After his number is entered, the step
            ' list holds exactly his two steps.
            Enter(f.txtAssessorID, worker)
            Enter(f.txtEID, worker)
            Assert.Equal(New String() {"车瓷" & sfx, "上釉" & sfx}, f.chklstProcess.Items.Cast(Of String)().ToArray())
            ' Pass 0 checks only the first step and pass 1 only the second. Each pass scans the
            ' order and saves once, so two save messages are expected.
            For i As Integer = 0 To 1
                f.chklstProcess.SetItemChecked(0, i = 0)
                f.chklstProcess.SetItemChecked(1, i = 1)
                Enter(f.txtFactureNO, "P1" & sfx)
                Assert.Equal("共1份订单", f.Label7.Text)
                f.cmdPassOk.PerformClick()
            Next
            Assert.Equal(New String() {"保存成功！", "保存成功！"}, dlg.Texts.ToArray())
        End Using
        Dim steps As DataTable = frmNewControl.GetProcedureRecord(mid, "")
        Assert.Equal(New String() {"车瓷" & sfx, "上釉" & sfx}, steps.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("工序"))).ToArray())
        Assert.All(steps.Rows.Cast(Of DataRow)(), Sub(r) Assert.Equal("完成", r("状态")))
        ' Two steps × two teeth (11 and 12) gives a TeethCount total of 4.
        Assert.Equal(4, CInt(fx.Query("select sum(TeethCount) from MDDetail where MID=@p0", mid).Rows(0)(0)))
        f.Close()
    End Sub

    <Fact>
    Public Sub Process_RefusesAnUnknownOrderAndAStepDoneTwice()
        Dim s1 As Integer = StepId("修型", 1)
        Dim worker As String = Employee("R", s1)
        Dim mid As Integer = NewOrder("R1")
        ' A finished step 修型 and its work record exist beforehand, so scanning R1 hits a step that
        ' is already done.
        fx.Query("insert into MProcedure (MID,DProcedure,EName,FTime,IsFinished) values (@p0,@p1,'某人',getdate(),1)", mid, "修型" & sfx)
        fx.Query("insert into MDDetail (MID,EProcedure,EName,PCount,TeethCount) values (@p0,@p1,'某人',1,2)", mid, "修型" & sfx)
        fx.Main.mnuProcess.PerformClick()
        Dim f As frmNewProcess = g_frmProcess
        ' No answers are given to the Dialogs scope; both refusals must be captured, in scan
        ' order.
        Using dlg As New Dialogs()
            Enter(f.txtAssessorID, worker)
            Enter(f.txtEID, worker)
            Enter(f.txtFactureNO, "NOSUCH" & sfx)
            Enter(f.txtFactureNO, "R1" & sfx)
            Assert.Equal(New String() {"订单号【NOSUCH" & sfx & "】不存在！", "订单号【R1" & sfx & "】的工序【修型" & sfx & "】已经完成，不能再次扫描！"}, dlg.Texts.ToArray())
        End Using
        ' Neither refused scan added the order to the list.
        Assert.Equal("共0份订单", f.Label7.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub InnerRedo_RecordedWithReasonAndSendsTheOrderBackToTheStep()
        Dim s1 As Integer = StepId("堆瓷", 1)
        Dim worker As String = Employee("I", s1)
        Dim mid As Integer = NewOrder("I1")
        ' The step is finished under the worker's display name, which the saved redo must name as
        ' the reason person.
        fx.Query("insert into MProcedure (MID,DProcedure,EName,FTime,IsFinished) values (@p0,@p1,@p2,getdate(),1)", mid, "堆瓷" & sfx, "员工" & worker)
        Dim cls As Integer = fx.Id("insert into ReasonClass (ReasonClass) values (@p0)", "瓷层" & sfx)
        fx.Query("insert into ReasonReDo (ClassID,Reason,inter) values (@p0,@p1,1)", cls, "崩瓷" & sfx)
        ' The toolbar click is raised as the program receives it. The redo form has no global, so
        ' it is found as the last MDI child.
        Raise(fx.Main.tlbMain, "OnButtonClick", New ToolBarButtonClickEventArgs(fx.Main.tlbInnerReDo))
        Dim f As frmNewInnerRedo = Child(Of frmNewInnerRedo)()
        Using dlg As New Dialogs("OK")
            Enter(f.txtEID, worker)
            Enter(f.txtFactureNO, "I1" & sfx)
            f.lstRedoContent.SelectedItem = "返修"
            f.lstProcedure.SelectedItem = "堆瓷" & sfx
            f.lstReceivePerson.SelectedIndex = 0
            f.lstRProcedure.SelectedItem = "堆瓷" & sfx
            ' Picks the reason node under its class; the double-click then adds that reason to the
            ' redo.
            f.tvReason.SelectedNode = f.tvReason.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "瓷层" & sfx).Nodes(0)
            Raise(f.tvReason, "OnDoubleClick", EventArgs.Empty)
            f.cmdOK.PerformClick()
            Assert.Equal(New String() {"内返保存成功！"}, dlg.Texts.ToArray())
        End Using
        Dim redo As DataTable = fx.Query("select i.RedoContent,r.Reason,r.ReasonPerson,d.ProcessName,d.TeethCount,Isnull(d.IsRedo,0) IsRedo from InternalRedo i " &
                                         "join InternalredoReason r on r.InternalRedoID=i.ID join InternalRedoDetail d on d.InternalRedoID=i.ID where i.OrderID=@p0", mid)
        ' The join yields one row: one redo with one reason and one detail.
        Assert.Equal(1, redo.Rows.Count)
        ' The detail covers both teeth (TeethCount 2), and IsRedo reads 0, with null taken as 0.
        Assert.Equal({"返修", "崩瓷" & sfx, "员工" & worker, "堆瓷" & sfx, "2", "0"}, redo.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        ' There is one redo product row per tooth of the order, which makes 2.
        Assert.Equal(2, fx.Query("select ID from InternalRedoProduct where InternalRedoID in (select ID from InternalRedo where OrderID=@p0)", mid).Rows.Count)
        ' Saving reopened the step: an unfinished MProcedure row for 堆瓷 now exists.
        Assert.Equal(1, fx.Query("select ID from MProcedure where MID=@p0 and DProcedure=@p1 and Isnull(IsFinished,0)=0", mid, "堆瓷" & sfx).Rows.Count)
        Assert.True(frmNewProcess.cheReDo(mid, "堆瓷" & sfx, 0))
        f.Close()
    End Sub

    <Fact>
    Public Sub IncomingQC_SavedOnce_AndASecondQCIsRefused()
        Dim mid As Integer = NewOrder("Q1")
        fx.Main.MnuInQC.PerformClick()
        Dim f As frmIncomingQC = g_frmIncomingQc
        Using dlg As New Dialogs("OK")
            Enter(f.txtFactureNo, "Q1" & sfx)
            ' Scanning filled the hospital from the order.
            Assert.Equal("医院" & sfx, f.cmbHospital.Text)
            ' A click in the Qua column of the first row comes before btnRecieve saves the check.
            Raise(f.dgvQC, "OnCellClick", New DataGridViewCellEventArgs(f.dgvQC.Columns("Qua").Index, 0))
            f.btnRecieve.PerformClick()
            ' Scanning the same order again gives the second message. btnCR then gives the
            ' refusal.
            Enter(f.txtFactureNo, "Q1" & sfx)
            f.btnCR.PerformClick()
            Assert.Equal(New String() {"订单【Q1" & sfx & "】入厂质检合格！", "订单【Q1" & sfx & "】已经做过入厂质检。", "该订单已经做过入厂质检，不能重复质检！"}, dlg.Texts.ToArray())
        End Using
        Dim qc As DataTable = fx.Query("select QCResult,IsUpdate,(select count(ID) from TB_IncomingQCDetail where INQCID=q.ID and IsQualified=1) from TB_IncomingQC q where MID=@p0", mid)
        Assert.Equal(1, qc.Rows.Count)
        ' QCResult and IsUpdate are 0. The number of qualified detail rows is one less than the
        ' grid's row count.
        Assert.Equal({"0", "0", (f.dgvQC.Rows.Count - 1).ToString()}, qc.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub Finished_OrderQCedAndShippedByScan_ThenTheShipmentUndone()
        Dim worker As String = Employee("F")
        Dim mid As Integer = NewOrder("F1")
        fx.Main.mnuFinished.PerformClick()
        Dim f As frmFinished = g_frmFinished
        ' Index 2 of cboFrmKind is the mode in which scanning checks and ships the order without
        ' any message box.
        f.cboFrmKind.SelectedIndex = 2
        Using dlg As New Dialogs()
            Enter(f.txtENo, worker)
            Enter(f.txtFNo, "F1" & sfx)
            Assert.Empty(dlg.Texts)
        End Using
        Dim order As DataTable = fx.Query("select Finished,NeedSend,SendTime,FinishDate from Mechanic where ID=@p0", mid)
        ' The scan set Finished 1 and NeedSend 2 and stamped SendTime.
        Assert.Equal({1, 2}, {CInt(order.Rows(0)(0)), CInt(order.Rows(0)(1))})
        Assert.False(IsDBNull(order.Rows(0)("SendTime")))
        ' Row 0 is the header, so rows 1 to Rows − 1 are searched for the order number in column
        ' 1.
        Dim row As Integer = Enumerable.Range(1, f.msgResult.Rows - 1).First(Function(r) f.msgResult.get_TextMatrix(r, 1) = "F1" & sfx)
        f.msgResult.Row = row
        ' Undoing the shipment sets NeedSend back to 1 and clears SendTime, while Finished stays
        ' 1.
        f.mnuBackSend.PerformClick()
        order = fx.Query("select Finished,NeedSend,SendTime from Mechanic where ID=@p0", mid)
        Assert.Equal({1, 1}, {CInt(order.Rows(0)(0)), CInt(order.Rows(0)(1))})
        Assert.True(IsDBNull(order.Rows(0)("SendTime")))
        Using dlg As New Dialogs()
            ' A second undo is refused as not shipped, and rescanning reports the order as already
            ' delivered.
            f.mnuBackSend.PerformClick()
            Enter(f.txtFNo, "F1" & sfx)
            Assert.Equal(New String() {"订单【F1" & sfx & "】还没有发货！", "当前订单已经交货，无需重复操作。"}, dlg.Texts.ToArray())
        End Using
        ' After that rescan, NeedSend reads 2 again.
        Assert.Equal(2, CInt(fx.Query("select NeedSend from Mechanic where ID=@p0", mid).Rows(0)(0)))
        f.Close()
    End Sub

    <Fact>
    Public Sub DelayAsk_QuestionAndNewDeliveryDateRecorded()
        Dim mid As Integer = NewOrder("D1")
        ' A question kind with state 0, not deleted, holding one question.
        Dim kind As Integer = fx.Id("insert into AskQuesKind (AQKindName,State,IsDelete) values (@p0,0,0)", "颜色" & sfx)
        Dim ques As Integer = fx.Id("insert into AskQuesContent (KindID,Content) values (@p0,@p1)", kind, "比色不清" & sfx)
        fx.Main.mnuDelayOrAsk.PerformClick()
        Dim f As frmDelayAsk = g_frmDelayOrAsk
        Using dlg As New Dialogs("OK")
            Enter(f.txtFactureNo, "D1" & sfx)
            ' Picks the question under its kind; the double-click then adds it to the enquiry.
            f.tvQuestion.SelectedNode = f.tvQuestion.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "颜色" & sfx).Nodes(0)
            Raise(f.tvQuestion, "OnDoubleClick", EventArgs.Empty)
            f.dtpDeliverDate.Value = Today.AddDays(7)
            f.btnReseive.PerformClick()
            Assert.Equal(New String() {"订单已进入待问！"}, dlg.Texts.ToArray())
        End Using
        Dim ask As DataTable = fx.Query("select q.AQState,d.QuesID,m.DeliverDate from AskQues q join AskQuesDetail d on d.ADID=q.ID join Mechanic m on m.ID=q.MID where q.MID=@p0", mid)
        Assert.Equal(1, ask.Rows.Count)
        ' The enquiry has state 0 and its detail holds the chosen question. The order's
        ' DeliverDate moved to today + 7.
        Assert.Equal(0, CInt(ask.Rows(0)(0)))
        Assert.Equal(ques, CInt(ask.Rows(0)(1)))
        Assert.Equal(Today.AddDays(7), CDate(ask.Rows(0)(2)).Date)
        f.Close()
    End Sub

    <Fact>
    Public Sub SPro_StatisticsOfAHospital_ListTheTestsOrdersOnly()
        ' A hospital row, so the statistics form can offer the hospital in its combo.
        fx.Query("insert into Hospital (Name,Area) values (@p0,'华东')", "统计医院" & sfx)
        ' S1 and S2 belong to the statistics hospital. S3 belongs to the plain test hospital and
        ' must not be listed.
        Dim m1 As Integer = NewOrder("S1", "统计医院"), m2 As Integer = NewOrder("S2", "统计医院")
        NewOrder("S3")
        ' Only S2 is marked shipped, which gives one shipped and one unshipped order.
        fx.Query("update Mechanic set NeedSend=2,SendTime=getdate() where ID=@p0", m2)
        ' Any statistics form still open is closed first, so the menu opens a new one into
        ' g_frmSPro.
        If blnSPro Then g_frmSPro.Close()
        fx.Main.mnuSPro.PerformClick()
        Dim f As frmSPro = g_frmSPro
        f.cboHName.SelectedItem = "统计医院" & sfx
        f.cboTimeKind.SelectedIndex = 0
        f.radDates.Checked = True
        f.btnSearch.PerformClick()
        ' The placeholder new row is skipped.
        Assert.Equal(New String() {"S1" & sfx, "S2" & sfx}, f.dgwDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("制作单号").Value)).ToArray())
        Assert.Equal("共2条：1条已发货记录；1条未发货记录。", f.lblShowRows.Text)
        ' With only unshipped orders, just S1 remains.
        f.chkUnSend.Checked = True
        f.btnSearch.PerformClick()
        Assert.Equal(New Integer() {m1}, f.dgwDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("ID").Value)).ToArray())
        f.Close()
    End Sub
End Class
