''' <summary>
''' 制作流程统计 → 工作量报表 (frmSearchPro) opened from the main window's menu: each step of the chosen department
''' with its order's time used (input to finish) and whether the order is delivered.
''' </summary>
<Collection("OBVATOR")>
Public Class WorkloadReportTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Workload_Steps_ShowTheirOwnOrdersTimeUsedAndState()
        ' The delivered order was accepted and input two days before its finish date, so its time
        ' used is expected as "2天".
        Dim day As Date = #9/3/2017#, dept As String = "工量部" & sfx
        Dim delivered As Integer = fx.Id("insert into Mechanic (FactureNo,HName,AcceptDate,InputDate,FinishDate,Finished,IsCancel) values (@p0,'工量医院',@p1,@p1,@p2,1,0)",
                                         "GL1" & sfx, day.AddDays(-2), day)
        ' This order has no InputDate or FinishDate and Finished is 0, so the report should leave
        ' its time used empty and show it as "制作中".
        Dim open As Integer = fx.Id("insert into Mechanic (FactureNo,HName,AcceptDate,Finished,IsCancel) values (@p0,'工量医院',@p1,0,0)", "GL2" & sfx, day)
        ' Both orders get one identical finished step in the department, so the report rows differ
        ' only by their order.
        For Each mid As Integer In {delivered, open}
            fx.Query("insert into MProcedure (MID,DName,EName,STime,OTime,FTime,IsFinished) values (@p0,@p1,'工量员',@p2,@p2,@p3,1)", mid, dept, day.AddHours(9), day.AddHours(11))
        Next
        fx.Main.mnuSearchPro.PerformClick()
        Dim f As frmSearchPro = g_frmSearchPro
        f.cboSearchClass.Text = "工作量报表"
        f.cboItem.Text = "按部门统计"
        f.txtField.Text = dept
        f.radDate.Checked = True
        f.dtpDate.Value = day
        f.btnSearch.PerformClick()
        Dim g As AxMSFlexGridLib.AxMSFlexGrid = f.msgResult
        ' Finds a column index by its header text in row 0. First throws if no header matches.
        Dim col As Func(Of String, Integer) = Function(h) Enumerable.Range(0, g.Cols).First(Function(c) g.TextMatrix(0, c) = h)
        ' Keeps only rows whose column 1 is this run's department. Column 2 and the time-used and
        ' state columns are joined with "|", matching the expected strings.
        Dim rows As String() = Enumerable.Range(1, g.Rows - 1).Where(Function(r) g.TextMatrix(r, 1) = dept).
            Select(Function(r) String.Join("|", {2, col("已用时间"), col("状态")}.Select(Function(c) g.TextMatrix(r, c)))).ToArray()
        Assert.Equal({"GL1" & sfx & "|2天|已交货", "GL2" & sfx & "||制作中"}, rows)
        f.Close()
    End Sub
End Class
