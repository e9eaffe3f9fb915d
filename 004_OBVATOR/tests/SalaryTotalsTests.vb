''' <summary>
''' 工资计算 (frmSalary) and 工资查询 (frmSearchSalary), opened from the main window's menu: the total the grid shows
''' and stores, and the salary rows a search lists.
''' </summary>
<Collection("OBVATOR")>
Public Class SalaryTotalsTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Six hex characters from a new GUID, appended to every name this class inserts, so the
    ''' lookups by name match only this run's rows in a database other tests also fill.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>Types text into a cell of the grid the way the user does: edit, type, leave the cell.</summary>
    Private Shared Sub TypeIn(ByVal dgv As DataGridView, ByVal cell As DataGridViewCell, ByVal text As String)
        ' The current cell is set first because BeginEdit and EndEdit act on it; EndEdit commits
        ' the typed text and ends the edit, so the form recomputes 合计 as it does after the user's
        ' own typing.
        dgv.CurrentCell = cell
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = text
        dgv.EndEdit()
    End Sub

    <Fact>
    Public Sub Salary_AdjustmentTypedThenCleared_TotalAndStoredTotalLeaveItOut()
        Dim dept As String = "调整部" & sfx, emp As String = "调整" & sfx
        ' The department goes into both NewDept and Dept under the same name, and the tree lookup
        ' and the employwork insert below find it by that name.
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values (@p0,0,0) insert into Dept (Name,Dorder,IsExist,IsModle) values (@p0,91,0,0)", dept)
        fx.Query("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'工资类',100,0)", "调整冠" & sfx)
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked,WorkDot,Base,WorkKindID) values (@p0,@p1,@p2,'在职',0,2000,NULL)", "T" & sfx, emp, dept)
        ' Gives the product 1 point in this department, so each tooth of it is worth 1 point.
        fx.Query("insert into processproductdot (PID,ProductID,Dot,Standard) select d.ID,p.ID,1,0 from Dept d,Product p where d.Name=@p0 and p.Name=@p1", dept, "调整冠" & sfx)
        ' Four teeth of the product, not yet settled, dated today.
        fx.Query("insert into employwork (Dept,Employ,Product,EID,PID,IsModle,ToothCount,IntF,IntB,IntBase,IntLost,EWDate,IsSettlement) " &
                 "select @p0,@p1,@p2,e.ID,d.ID,0,4,0,0,0,0,getdate(),0 from Employ e,Dept d where e.OtherName=@p1 and d.Name=@p0", dept, emp, "调整冠" & sfx)
        ' Any earlier DotMoney row is removed first so exactly one rate, 5 per point, is in force;
        ' the Finally block removes it again.
        fx.Query("delete from SystemSet where Kind='DotMoney' insert into SystemSet (Kind,Value1,Value2) values ('DotMoney','5','0')")
        Try
            Using dlg As New Dialogs("Yes")
                fx.Main.mnuSalary.PerformClick()
                Dim frm As frmSalary = g_frmSalary
                ' Checks the first node under the test department's node, which is the only
                ' employee this test adds there.
                frm.tvEmploy.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = dept).Nodes(0).Checked = True
                frm.btnSearch.PerformClick()
                Dim row As DataGridViewRow = frm.dgvDetail.Rows(0)
                Assert.Equal(emp, row.Cells("员工").Value)
                Assert.Equal(2020D, CDec(row.Cells("合计").Value))       '4 points x 5 over no task points, on a 2000 base
                TypeIn(frm.dgvDetail, row.Cells("调整额"), "100")
                ' 2020 from the points and base plus the 100 typed.
                Assert.Equal(2120D, CDec(row.Cells("合计").Value))
                row.Cells("调整额").Value = DBNull.Value              'the user clears the cell: the grid keeps DBNull for it
                ' Setting Value in code raises no end-edit, so the handler is raised by hand; the
                ' total must fall back to 2020, counting the cleared adjustment as 0.
                Raise(frm.dgvDetail, "OnCellEndEdit", New DataGridViewCellEventArgs(row.Cells("调整额").ColumnIndex, 0))
                Assert.Equal(2020D, CDec(row.Cells("合计").Value))
                frm.btnSave.PerformClick()
                frm.Close()
                Assert.Equal({"确认以上所有员工工资？", "确认成功！"}, dlg.Texts)
            End Using
            ' The stored salary must show the cleared adjustment as 0, not the 100 typed before,
            ' and the same 2020 total.
            Dim dt As DataTable = fx.Query("select s.AdjustMent,s.AllSumMoney from EmploySalary s join Employ e on e.ID=s.EID where e.OtherName=@p0", emp)
            Assert.Equal({0D, 2020D}, {CDec(dt.Rows(0)("AdjustMent")), CDec(dt.Rows(0)("AllSumMoney"))})
        Finally
            fx.Query("delete from SystemSet where Kind='DotMoney'")
        End Try
    End Sub

    <Fact>
    Public Sub SearchSalary_AllEmployeesChecked_ListsOnlyTheChosenDays()
        ' One salary is computed on the searched day at 9:00 and one 20 days before, which the
        ' range must leave out.
        Dim emp As String = "查工资" & sfx, day As Date = #3/10/2019#
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,'查工资部','在职')", "Q" & sfx, emp)
        For Each d As Object() In {New Object() {day.AddHours(9), 1000}, New Object() {day.AddDays(-20), 2000}}
            fx.Query("insert into EmploySalary (EID,AllSumMoney,ComputerPerson,ComputerTime,Type) values (@p0,@p1,'计算人',@p2,1)", eid, d(1), d(0))
        Next
        fx.Main.mnuFinance.PerformClick()
        Dim frm As frmSearchSalary = g_frmFinance
        frm.cboDateKind.SelectedIndex = 0
        frm.dtpStart.Value = day
        ' Start and end are the same day, so the 9:00 row is found only if the range covers that
        ' whole day.
        frm.dtpEnd.Value = day
        frm.tvEmploy.Nodes(0).Checked = True
        frm.btnSearch.PerformClick()
        ' The blank new row is skipped; appending "" turns a null name cell into an empty string
        ' before the comparison.
        Dim sums As Decimal() = frm.dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow AndAlso r.Cells(1).Value & "" = emp).
            Select(Function(r) CDec(r.Cells("合计").Value)).ToArray()
        frm.Close()
        Assert.Equal({1000D}, sums)
    End Sub
End Class
