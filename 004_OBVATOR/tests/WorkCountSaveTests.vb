''' <summary>工作量计算 (frmNWorkCount): the day's workload saved to employwork for the salary, once per department, worker and product.</summary>
<Collection("OBVATOR")>
Public Class WorkCountSaveTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A six-character suffix cut from a new GUID and appended to the worker, product, departments
    ''' and order number, so this run's rows never match rows left by earlier runs in the shared
    ''' database.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Save_WorkerAlreadySavedInOneDepartment_AddsTheDaysWorkInTheOther()
        ' The same past date is used for the order, for both steps' DoTime and for both ends of
        ' the picker range, so the one-day range covers both steps.
        Dim day As Date = Today.AddDays(-61), worker As String = "两部工人" & sfx, product As String = "两部冠" & sfx
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,AcceptDate,Finished,NeedSend,TryState,IsCancel) values (@p0,'医院',@p1,0,0,0,0)", "WS1" & sfx, day)
        Dim mdid As Integer = fx.Id("insert into MDetail (MID,ToothKind,TPosition,Price) values (@p0,@p1,'11',100)", mid, product)
        Dim depts As String() = {"车瓷部" & sfx, "模型部" & sfx}
        fx.Main.mnuWorkCount.PerformClick()
        Dim f As frmNWorkCount = g_frmWorkCount
        f.dtpStart.Value = day
        f.dtpEnd.Value = day
        Using dlg As New Dialogs("OK", "OK")
            '同一天，工人先在车瓷部做完并存入；之后又在模型部做了这颗，再存一次
            For i As Integer = 0 To 1
                fx.Query("insert into MDDetail (MID,MDID,EName,Dept,EProcedure,PCount,epcount,TeethCount,DoTime) values (@p0,@p1,@p2,@p3,'工序',1,1,1,@p4)", mid, mdid, worker, depts(i), day.AddHours(9 + i))
                f.cmdSave.PerformClick()
            Next
            ' Each save reports exactly one row. The second save is therefore neither refused nor
            ' counted as zero because the pair was already saved.
            Assert.Equal({"保存成功！共 1 条。", "保存成功！共 1 条。"}, dlg.Texts)
        End Using
        f.Close()
        ' Both sides are sorted, so insertion order does not matter. employwork must hold exactly
        ' one row per department, two in all.
        Assert.Equal(depts.OrderBy(Function(d) d).ToArray(),
                     fx.Query("select Dept from employwork where Employ=@p0 and Product=@p1 order by Dept", worker, product).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub
End Class
