''' <summary>
''' 奖惩记录 (frmEmploySanction): an employee's records listed, one clicked to be changed.
''' </summary>
<Collection("OBVATOR")>
Public Class EmploySanctionTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' The employee typed with a trailing space lists the same records; the clicked one (not the first) is the one shown
    ''' for change.
    ''' </summary>
    <Fact>
    Public Sub ClickRow_EmployeeTypedWithTrailingSpace_ShowsTheClickedRecord()
        Dim strDept As String = "h7奖惩部" & sfx, strName As String = "h7钱" & sfx
        ' One batch creates the department and an employee in it, with @p1 filling both Name and
        ' OtherName.
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values (@p0,0,0) insert into Employ (Name,OtherName,Dept,Worked) values (@p1,@p1,@p0,'在职')", strDept, strName)
        ' The older record by OrderTime; its ID is what the form is expected to show after the
        ' click.
        Dim idOld As Integer = fx.Id("insert into RAPRecord (EName,Dept,Items,Price,Operator,OTime,OrderTime) values (@p0,@p1,'迟到',-20,'来宾',getdate(),'2026-02-03')", strName, strDept)
        fx.Id("insert into RAPRecord (EName,Dept,Items,Price,Operator,OTime,OrderTime) values (@p0,@p1,'早退',-10,'来宾',getdate(),'2026-02-05')", strName, strDept)
        Using dlg As New Dialogs()
            fx.Main.mnuRewardsAP.PerformClick()
            Dim frm As frmEmploySanction = g_frmRewardsAP
            Dim dgv As DataGridView = ReportSearchTests.Ctl(Of DataGridView)(frm, "dgvDetail")
            ReportSearchTests.Ctl(Of ComboBox)(frm, "cboDept").Text = strDept
            ' The trailing space is expected to list the same two records, the later OrderTime
            ' first.
            ReportSearchTests.Ctl(Of ComboBox)(frm, "cboEmploy").Text = strName & " "
            Assert.Equal({"早退", "迟到"}, dgv.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("奖惩事由").Value)).ToArray())
            ' Row 1 is the older record; CurrentCell is set to it before the cell click is raised,
            ' so the clicked row is also the current one.
            dgv.CurrentCell = dgv.Rows(1).Cells("部门")
            Raise(dgv, "OnCellClick", New DataGridViewCellEventArgs(1, 1))
            ' Reason and ID show the clicked record, not the first row.
            Assert.Equal({"迟到", CStr(idOld)}, {ReportSearchTests.Ctl(Of ComboBox)(frm, "cboReason").Text, ReportSearchTests.Ctl(Of TextBox)(frm, "txtID").Text})
            frm.Close()
            Assert.Empty(dlg.Texts)
        End Using
    End Sub
End Class
