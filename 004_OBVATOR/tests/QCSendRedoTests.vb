Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Xml

''' <summary>
''' 过程质检 / 出厂质检 (frmNewProcessQC), 消毒记录 (frmDisinfect), 装箱发货 (frmNewSendOrder) with
''' 装箱发货查询 (frmSendInfo), 外返分析 (frmRedoInput); each opened from its menu item, driven through its controls,
''' then read back through the form that lists the result or from the database.
''' </summary>
<Collection("OBVATOR")>
Public Class QCSendRedoTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A fresh per-test suffix, as xUnit makes one instance of the class per test.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

#Region "helpers"
    ''' <summary>An order of one product on teeth 11 and 12, accepted today; returns its ID.</summary>
    Private Function NewOrder(ByVal fno As String, ByVal product As String, Optional ByVal finished As Integer = 0) As Integer
        ' BoxNo starts as B01. Finished is a parameter so that shipping tests can begin from a
        ' finished order.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,Sub,BoxNo) " &
                                "values (@p0,@p1,'医生','患者',getdate(),dateadd(dd,3,getdate()),@p2,0,0,0,200,'B01')", fno & sfx, "质检医院" & sfx, finished)
        For Each pos As Integer In {11, 12}
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,@p2,'A2',100)", mid, product, pos)
        Next
        Return mid
    End Function

    Private Function OpenStep(ByVal mid As Integer, ByVal dept As String, ByVal procedure As String) As Integer
        ' Opens a step that is unfinished, started now and has an empty EName. Returns the new
        ' row's ID.
        Return fx.Id("insert into MProcedure (MID,DName,DProcedure,EName,STime,IsFinished) values (@p0,@p1,@p2,'',getdate(),0)", mid, dept, procedure)
    End Function

    ''' <summary>Pumps the message loop until done() or 10 s.</summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        ' Polls with DoEvents so timers and form events run. After 10 s it returns without error,
        ' and the caller's next assertion fails instead.
        Dim till As Date = Now.AddSeconds(10)
        Do Until done() OrElse Now > till
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>set.xml beside the program with the given "group/node" values, put back afterwards.</summary>
    Private NotInheritable Class SetXml
        Implements IDisposable
        Private ReadOnly file As String = Path.Combine(Application.StartupPath, "set.xml")
        ''' <summary>
        ''' Field initializers run before the constructor body. So the file's text is saved before
        ''' any change, and Dispose writes it back unchanged.
        ''' </summary>
        Private ReadOnly saved As String = IO.File.ReadAllText(file)

        Public Sub New(ByVal ParamArray values() As String)
            Dim doc As New XmlDocument
            doc.Load(file)
            ' The values come in pairs: an XPath from the root element, then its new inner text.
            ' An odd count runs past the array's end.
            For i As Integer = 0 To values.Length - 1 Step 2
                doc.DocumentElement.SelectSingleNode(values(i)).InnerText = values(i + 1)
            Next
            doc.Save(file)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            IO.File.WriteAllText(file, saved)
        End Sub
    End Class

    ''' <summary>
    ''' Answers the print previews shown while it lives: each one's pages are drawn again on a bitmap (its document's
    ''' PrintPage raised until no more pages), Pages gets their count and Seen what describe() says then, and the
    ''' preview is closed.
    ''' </summary>
    Private NotInheritable Class Previews
        Implements IDisposable
        Public ReadOnly Seen As New List(Of String)
        Public ReadOnly Pages As New List(Of Integer)
        Private ReadOnly describe As Func(Of String)
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, and it keeps ticking while a modal preview
        ''' runs its own message loop.
        ''' </summary>
        Private WithEvents tmr As New Timer With {.Interval = 100}

        Public Sub New(ByVal describe As Func(Of String))
            Me.describe = describe
            tmr.Start()
        End Sub

        Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
            ' ToArray takes a snapshot, because closing a preview changes OpenForms. Only visible
            ' previews are handled.
            For Each dlg As PrintPreviewDialog In Application.OpenForms.OfType(Of PrintPreviewDialog)().Where(Function(f) f.Visible).ToArray()
                Try
                    Dim n As Integer = 0
                    Using bmp As New Bitmap(600, 850), g As Graphics = Graphics.FromImage(bmp)
                        Dim pe As PrintPageEventArgs
                        Do
                            ' The page and margin bounds are 583 × 827 hundredths of an inch,
                            ' which is A5 (148 × 210 mm), the paper Template inserts.
                            pe = New PrintPageEventArgs(g, New Rectangle(0, 0, 583, 827), New Rectangle(0, 0, 583, 827), New PageSettings())
                            ' OnPrintPage is protected, so it is invoked by reflection; it raises
                            ' the document's PrintPage handlers on the bitmap.
                            GetType(PrintDocument).GetMethod("OnPrintPage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg.Document, New Object() {pe})
                            n += 1
                        Loop While pe.HasMorePages AndAlso n < 10
                    End Using
                    Pages.Add(n)
                    ' describe() runs after the pages are drawn, so it reads the values the print
                    ' left behind.
                    Seen.Add(describe())
                Finally
                    ' The preview is closed even when drawing throws, so the modal call returns.
                    ' The exception still leaves the tick.
                    dlg.Close()
                End Try
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the timer leaves any later preview unanswered.
            tmr.Dispose()
        End Sub
    End Class

    ''' <summary>The texts but Mono's own word that this machine has no printer, which its print preview shows.</summary>
    Private Shared Function ButNoPrinter(ByVal texts As List(Of String)) As String()
        Return texts.Where(Function(t) t <> "No printers are installed.").ToArray()
    End Function

    ''' <summary>A print template (tb_mb) of one item, the hospital's name; returns its mbid.</summary>
    Private Function Template(ByVal name As String) As Integer
        ' A5 paper of 148 × 210 and a template with row spacing 8. Its single item has xmid 0 at
        ' (5,5), 100 wide, in Arial 12.
        Dim paper As Integer = fx.Id("insert into tb_paper (zzname,zsizew,zsizeh) values ('A5',148,210)")
        Dim mbid As Integer = fx.Id("insert into tb_mb (mbname,zzid,rowpicth) values (@p0,@p1,8)", name & sfx, paper)
        fx.Query("insert into tb_xmys (mbid,xmid,x,y,xmsizeh,xmsizew,ztid,size) values (@p0,0,5,5,1,100,'Arial',12)", mbid)
        Return mbid
    End Function
#End Region

#Region "过程质检 / 出厂质检 frmNewProcessQC"
    ''' <summary>QC kind of the product with two items at the step, in the latest year; returns the items' IDs.</summary>
    Private Function QCItems(ByVal product As String, ByVal dept As String) As Integer()
        Dim pid As Integer = fx.Id("insert into Product (Name) values (@p0)", product)
        Dim kind As Integer = fx.Id("insert into StanderKind (Name,Remark) values (@p0,'')", "质检大类" & sfx)
        fx.Query("insert into StanderProduct (KindID,ProductID) values (@p0,@p1)", kind, pid)
        ' Two items in a fixed order, each with QCYear '9999' so it is the latest year, and result
        ' 符合. The IDs come back in the same order.
        Return {"边缘密合", "咬合接触"}.Select(Function(c) fx.Id("insert into StanderKindContent (KindID,Dept,FirstKind,SecKind,Content,QCYear,Result) values (@p0,@p1,'外观',@p2,@p3,'9999','符合')",
                                                            kind, dept, c, c & sfx)).ToArray()
    End Function

    <Fact>
    Public Sub ProcessQC_ScannedOrder_SavesItsItemsAsListedBy过程质检查询()
        Dim stepName As String = "过程质检" & sfx, product As String = "质检冠" & sfx
        ' ISQC 1 makes the Dept row a QC step, with order 50.
        fx.Query("insert into Dept (Name,Dorder,IsExist,ISQC,EndDays) values (@p0,50,0,1,1)", stepName)
        Dim items As Integer() = QCItems(product, stepName)
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,'质检部','在职')", "QC" & sfx, "质检员" & sfx)
        Dim mid As Integer = NewOrder("QC1", product)
        ' The open step is in 生产部, and the QC save must finish it.
        Dim mpid As Integer = OpenStep(mid, "生产部", stepName)

        fx.Main.mnuNewProcess.PerformClick()
        Dim f As frmNewProcessQC = g_frmNewProcessQC
        Assert.Equal("过程质检", f.Text)
        Enter(f.txtAssessorID, "QC" & sfx)
        Enter(f.txtFactureNO, "QC1" & sfx)
        ' Scanning the order picked its open QC step.
        Assert.Equal(stepName, f.txtDept.Text)
        Assert.Equal({"边缘密合" & sfx, "咬合接触" & sfx}, f.dgvSet.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("质检内容").Value)).ToArray())
        ' The second item is marked failed, and the next-step result is set to bad.
        f.dgvSet.Rows(1).Cells("合格").Value = False
        f.radNextResultBad.Checked = True
        Using dlg As New Dialogs()
            f.cmdOk.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using

        Dim check As DataRow = fx.Query("select ID,MPID,CheckProcedure,CheckPerson,Content from StanderCheck where MID=@p0", mid).Rows.Cast(Of DataRow)().Single()
        ' MPID is the opened step's ID and the person is the display name. Content is 0.
        Assert.Equal({CStr(mpid), stepName, "质检员" & sfx, "0"}, {check("MPID"), check("CheckProcedure"), check("CheckPerson"), check("Content")}.Select(Function(v) CStr(v)).ToArray())
        ' The details are ordered by item ID: the first passed (1) and the second failed (0).
        Assert.Equal({items(0) & " 1", items(1) & " 0"}, fx.Query("select StanderKindContentID,Content from StanderCheckdetail where StanderCheckID=@p0 order by StanderKindContentID", check("ID")).Rows.
                     Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)).ToArray())
        ' Saving the check finished the step.
        Assert.Equal(1, CInt(fx.Query("select IsFinished from MProcedure where ID=@p0", mpid).Rows(0)(0)))

        '过程质检查询：单张报表列出订单各工序和质检结果
        fx.Main.mnuSearchQC.PerformClick()
        Dim q As frmNewCheckQCGather = g_frmCheckQCGather
        Using dlg As New Dialogs()
            q.NumTextBox.Text = "QC1" & sfx
            Raise(q.NumTextBox, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Assert.Empty(dlg.Texts)
        End Using
        Assert.Equal({stepName & " 不合格"}, q.dgwSet.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                     Select(Function(r) r.Cells("工序名称").Value & " " & r.Cells("过程质检结果").Value).ToArray())
        '双击打开这次质检（只读）：各项及结果
        Dim shown As String() = Nothing
        ' The double-click opens the saved check modally. The timer's tick reads its items and
        ' closes it, so Raise can return.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' Only modal windows are taken. The scanning window f is
                                     ' still open and is not modal.
                                     For Each w As frmNewProcessQC In Application.OpenForms.OfType(Of frmNewProcessQC)().Where(Function(x) x.Modal).ToArray()
                                         Try
                                             shown = w.dgvSet.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("质检内容").Value & " " & r.Cells("结果").Value)).ToArray()
                                         Finally
                                             w.Close()
                                         End Try
                                     Next
                                 End Sub
            tmr.Start()
            ' The current cell is placed on row 0 before the double-click.
            q.dgwSet.CurrentCell = q.dgwSet.Rows(0).Cells(0)
            Raise(q.dgwSet, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, 0, 5, 5, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)))
        End Using
        Assert.Equal({"边缘密合" & sfx & " 合格", "咬合接触" & sfx & " 不合格"}, shown)
        q.Close()
    End Sub

    <Fact>
    Public Sub EndQC_SaysSoAndTakesTheDirectOutStep_ProcessQCAnotherQCStep()
        Dim outStep As String = "出厂检" & sfx, processStep As String = "车瓷检" & sfx
        ' Only the process step has a Dept row with ISQC 1. The final step exists only as the
        ' DirectOut value.
        fx.Query("insert into Dept (Name,Dorder,IsExist,ISQC,EndDays) values (@p0,60,0,1,1)", processStep)
        fx.Query("insert into SystemSet (Kind,Value1) values ('DirectOut',@p0)", outStep)
        Try
            Dim mid As Integer = NewOrder("QC2", "烤瓷冠")
            OpenStep(mid, "质检部", outStep)
            OpenStep(mid, "生产部", processStep)
            ' A third open step, 上釉, is neither of the two, and neither form may take it.
            OpenStep(mid, "生产部", "上釉" & sfx)
            fx.Main.mnuEndQC.PerformClick()
            Dim f As frmNewProcessQC = g_frmEndQC
            ' Both QC windows are frmNewProcessQC. The end-QC menu fills g_frmEndQC and the
            ' process menu fills g_frmNewProcessQC.
            fx.Main.mnuNewProcess.PerformClick()
            Dim p As frmNewProcessQC = g_frmNewProcessQC
            Assert.Equal({"出厂质检", "过程质检"}, {f.Text, p.Text})
            Enter(f.txtFactureNO, "QC2" & sfx)
            Enter(p.txtFactureNO, "QC2" & sfx)
            Assert.Equal({outStep, processStep}, {f.txtDept.Text, p.txtDept.Text})
            f.Close()
            p.Close()
        Finally
            fx.Query("delete from SystemSet where Kind='DirectOut' and Value1=@p0", outStep)
        End Try
    End Sub
#End Region

#Region "消毒记录 frmDisinfect"
    <Fact>
    Public Sub Disinfect_FinishesItsOwnStep_NotAnotherOpenStepOfTheDepartment()
        Dim stepName As String = "进厂消毒" & sfx, dept As String = "消毒部" & sfx
        Dim sid As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist,EndDays) values (@p0,1,0,1)", stepName)
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,@p2,'在职')", "XD" & sfx, "消毒员" & sfx, dept)
        fx.Query("insert into EmployProduce (EID,PID) values (@p0,@p1)", eid, sid)
        ' The DisinfectDept setting points at the disinfect step through PID, with Value1 1.
        fx.Query("insert into SystemSet (Kind,Value1,PID) values ('DisinfectDept','1',@p0)", sid)
        fx.Query("insert into SystemSet (Kind,Value1) values ('DisinfectTime','0.02')")       '1.2 秒
        Try
            Dim mid As Integer = NewOrder("XD1", "烤瓷冠")
            ' Another open step of the same department, which the disinfect save must leave open.
            OpenStep(mid, dept, "模型修整" & sfx)
            fx.Main.mnuDisinfect.PerformClick()
            Dim f As frmDisinfect = g_frmDisinfect
            Using dlg As New Dialogs()
                Enter(f.txtAssessorID, "XD" & sfx)
                Enter(f.txtFactureNO, "XD1" & sfx)
                ' Waits for the start time to fill after the scan.
                WaitFor(Function() f.txtStartTime.Text <> "")
                f.cmdStart.PerformClick()
                ' Saving is enabled only after the disinfect time has passed.
                WaitFor(Function() f.cmdSave.Enabled)
                f.cmdSave.PerformClick()
                Assert.Equal({"保存成功。"}, dlg.Texts)
            End Using
            Dim steps As String() = fx.Query("select DProcedure,Remark,EName,IsFinished from MProcedure where MID=@p0 order by ID", mid).Rows.Cast(Of DataRow)().
                Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) Convert.ToString(v)))).ToArray()
            ' Convert.ToString turns DBNull into "". The other step is untouched, and a new
            ' disinfect step is finished with its remark and the display name.
            Assert.Equal({"模型修整" & sfx & "|||0", stepName & "|进厂消毒|消毒员" & sfx & "|1"}, steps)
            f.Close()
        Finally
            ' Removes this test's DisinfectDept row and every DisinfectTime row, even when an
            ' assertion fails.
            fx.Query("delete from SystemSet where (Kind='DisinfectDept' and PID=@p0) or Kind='DisinfectTime'", sid)
        End Try
    End Sub
#End Region

#Region "装箱发货 frmNewSendOrder"
    <Fact>
    Public Sub SendOrder_NoteIsFoundBy装箱发货查询_BoxNoGoesToTheOrder()
        Dim mid As Integer = NewOrder("FH1", "烤瓷冠", 1)
        fx.Main.mnuSendOrder.PerformClick()
        Dim f As frmNewSendOrder = g_frmSendOrder
        ' The note number is read as the window opens, and the shipping message must name it.
        Dim sendNum As String = f.txtSendNum.Text
        Using dlg As New Dialogs()
            Enter(f.txtFNo, "FH1" & sfx)
            ' The typed box number replaces the order's B01.
            f.txtBoxNo.Text = "BX" & sfx
            f.txtDeliveryNum.Text = "KD" & sfx
            f.cmdSend.PerformClick()
            Assert.Equal({"送货单【" & sendNum & "】已发货，共1份订单！"}, dlg.Texts)
        End Using
        Assert.Equal("BX" & sfx, CStr(fx.Query("select BoxNo from Mechanic where ID=@p0", mid).Rows(0)(0)))
        f.Close()

        fx.Main.mnuSendInfo.PerformClick()
        Dim s As frmSendInfo = g_frmSendInfo
        ' Searching by express number finds the note with its one order.
        s.txtExpressN.Text = "KD" & sfx
        s.btnSearch.PerformClick()
        Assert.Equal({sendNum & " 1"}, s.dgvTotal.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                     Select(Function(r) r.Cells("送货单号").Value & " " & r.Cells("订单数量").Value).ToArray())
        s.Close()
    End Sub

    <Fact>
    Public Sub SendOrder_PrintsTheDeliveryNoteAndExpressSlipThroughTheirTemplates_AsksForAMissingOne()
        Dim invoice As Integer = Template("发货单"), express As Integer = Template("快递单")
        NewOrder("FH2", "烤瓷冠", 1)
        fx.Main.mnuSendOrder.PerformClick()
        Dim f As frmNewSendOrder = g_frmSendOrder
        Enter(f.txtFNo, "FH2" & sfx)
        Dim sendNum As String = f.txtSendNum.Text
        ' With DeliverNo empty, printing the express slip asks for a format.
        Using xml As New SetXml("SendPrint/DeliverNo", ""), dlg As New Dialogs()
            f.btnPrintDeliver.PerformClick()
            Assert.Equal({"未指定打印格式，请在本机设置中进行指定！"}, dlg.Texts)
        End Using
        ' Both template IDs are set. describe records the template ID and the order that each
        ' preview printed.
        Using xml As New SetXml("SendPrint/Invoice", CStr(invoice), "SendPrint/DeliverNo", CStr(express), "Remind/BookingPrint", "001"),
              dlg As New Dialogs(), pv As New Previews(Function() DentalLibrary.ClassAddControl.MBid & " " & DentalLibrary.ClassAddControl.orderID)
            f.chkSend.Checked = True
            f.chkDeliverNo.Checked = True
            f.cmdSend.PerformClick()
            ' Waits for both previews; the invoice comes first, then the express slip.
            WaitFor(Function() pv.Seen.Count = 2)
            Assert.Equal({invoice & " FH2" & sfx, express & " FH2" & sfx}, pv.Seen)
            ' Apart from the no-printer text, only the shipping message appears.
            Assert.Equal({"送货单【" & sendNum & "】已发货，共1份订单！"}, ButNoPrinter(dlg.Texts))
        End Using
        f.Close()
    End Sub
#End Region

#Region "外返分析 frmRedoInput"
    <Fact>
    Public Sub RedoInput_SavesTheProductsIdAndPrintsTheReworkSlip()
        Dim product As String = "外返冠" & sfx
        Dim mid As Integer = NewOrder("WF1", product)
        fx.Query("insert into Product (Name) values (@p0)", "别的" & product)            '产品与订单明细的 ID 不同
        Dim pid As Integer = fx.Id("insert into Product (Name) values (@p0)", product)
        fx.Main.mnuBackReason.PerformClick()
        Dim f As frmRedoInput = g_frmRedoInput
        Enter(f.txtFactureNo, "WF1" & sfx)
        Using dlg As New Dialogs()
            ' Saves, then prints while OuterPrint names no template, which gives the second
            ' message.
            f.btnSave.PerformClick()
            f.btnPrint.PerformClick()
            Assert.Equal({"外返分析保存成功！", "未指定打印格式，请在本机设置中进行指定！"}, dlg.Texts)
        End Using
        ' The saved product has the Product table's ID, with Num 2 for the order's two teeth.
        Assert.Equal({pid & " 2"}, fx.Query("select p.ProductID,p.Num from OutReDoProduct p join OutReDo o on o.ID=p.OutReDoID where o.NewMID=@p0", mid).Rows.
                     Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)).ToArray())

        ' OuterPrint now names a fresh template. describe has nothing to record here.
        Using xml As New SetXml("SendPrint/OuterPrint", CStr(Template("外返单"))), dlg As New Dialogs(), pv As New Previews(Function() "")
            f.btnPrint.PerformClick()
            ' The rework slip drew one page.
            Assert.Equal({1}, pv.Pages)
            Assert.Empty(ButNoPrinter(dlg.Texts))
        End Using
        f.Close()
    End Sub
#End Region
End Class
