Imports System.Reflection

''' <summary>
''' The grids' layouts (大事提醒, 使用记录, 凭证管理), 奖惩记录's dates, 员工信息录入's
''' departments, 系统设置's captions and where the child windows open — each opened from the main window as a user does.
''' </summary>
<Collection("OBVATOR")>
Public Class StaffGridTests
    ''' <summary>
    ''' The collection fixture shared by every OBVATOR test; each test reaches the database through
    ''' fx.Query and opens its windows from fx.Main, the fixture's main window.
    ''' </summary>
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Reads column col of every data row, from 1 to Rows-1, so header row 0 is left out; with Rows
    ''' = 4 it returns the texts of rows 1, 2 and 3, and with only the header row it returns an
    ''' empty list.
    ''' </summary>
    Private Shared Function GridColumn(ByVal msg As AxMSFlexGridLib.AxMSFlexGrid, ByVal col As Integer) As List(Of String)
        Return Enumerable.Range(1, msg.Rows - 1).Select(Function(r) msg.get_TextMatrix(r, col)).ToList()
    End Function

    <Fact>
    Public Sub BigRemind_ReminderSavedAndListed()
        ' The Dialogs scope gathers the texts of the message boxes shown inside it, so the closing
        ' Assert.Empty proves that adding and listing the reminder showed no message.
        Using dlg As New Dialogs()
            fx.Main.mnuBigRemind.PerformClick()
            Dim frm As frmBigRemind = g_frmBigRemind
            frm.TCRemind.SelectedIndex = 1                  '设置: the new reminders
            frm.dtpStart.Value = Today.AddDays(3)
            frm.txtRemindContent.Text = "h29检修设备"
            frm.cmdAdd.PerformClick()
            ' The added reminder shows in row 1, column 2 of the settings grid straight after 添加,
            ' before any other page is opened.
            Assert.Equal("h29检修设备", frm.msgStr.get_TextMatrix(1, 2))
            frm.TCRemind.SelectedIndex = 2                  '全部提醒
            Assert.Contains("h29检修设备", GridColumn(frm.msgAllRemind, 2))
            frm.Close()
            Assert.Empty(dlg.Texts)
        End Using
        ' Checked after the window is closed: exactly one stored row with this content, and it is
        ' not yet marked as reminded (IsRemind = 0).
        Assert.Equal(1, fx.Query("select ID from BigRemind where Content='h29检修设备' and IsRemind=0").Rows.Count)
    End Sub

    <Fact>
    Public Sub UseLog_ShowsWhoAndWhen()
        ' The insert and select @@identity run as one batch, so the first cell of the result is
        ' the new employee's ID, which the log row below points at.
        Dim eid As Integer = CInt(fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values ('H29L','h29记录员','h29部','在职') select @@identity").Rows(0)(0))
        fx.Query("insert into Log (Pid,ComputerName,Version,Start,CEnd) values (@p0,'h29','1','2026-03-04 08:05:00','2026-03-04 17:30:00')", eid)
        Dim grid As AxMSFlexGridLib.AxMSFlexGrid = Nothing
        Using dlg As New Dialogs()
            ' frmLog opens modally from the menu click; OnModal hands the visible window to the
            ' action, which keeps its grid and closes it so PerformClick can return, and the grid
            ' is only read after that.
            OnModal(Of frmLog)(Sub(f)
                                   grid = f.msgResult
                                   f.Close()
                               End Sub, Sub() fx.Main.mnuLog.PerformClick())
            Assert.Empty(dlg.Texts)
        End Using
        Assert.Equal("H29L", grid.get_TextMatrix(1, 1))       'the newest log first: the employee's number
        ' Both times go through CDate, so the check holds whatever date format the grid writes
        ' them in.
        Assert.Equal(#3/4/2026 8:05:00 AM#, CDate(grid.get_TextMatrix(1, 2)))
        Assert.Equal(#3/4/2026 5:30:00 PM#, CDate(grid.get_TextMatrix(1, 3)))
    End Sub

    <Fact>
    Public Sub Voucher_OrderAddedAndSaved()
        ' An unfinished order with a total of 320; the two MDetail rows below give it two teeth of
        ' one kind, which the grid shows as its count.
        Dim mid As Integer = CInt(fx.Query("insert into Mechanic (FactureNo,SendMan,HName,DName,PName,Sub,Finished) values ('H29V1','h29业务员','h29诊所','h29医生','h29患者',320,0) select @@identity").Rows(0)(0))
        fx.Query("insert into MDetail (MID,ToothKind,TPosition) values (@p0,'h29烤瓷冠','11') insert into MDetail (MID,ToothKind,TPosition) values (@p0,'h29烤瓷冠','12')", mid)
        Using dlg As New Dialogs()
            fx.Main.mnuVoucher.PerformClick()
            Dim frm As frmVoucher = g_frmVoucher
            frm.txtFNo.Text = "H29V1"
            ' Only OnKeyUp with Enter is raised, and that alone loads the order into the grid by
            ' its number.
            Raise(frm.txtFNo, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            ' Row 1, columns 1, 2, 4, 7 and 8: the salesman, the order number, the clinic, the
            ' count "2" from the two MDetail rows, and the tooth kind.
            Assert.Equal({"h29业务员", "H29V1", "h29诊所", "2", "h29烤瓷冠"}, {1, 2, 4, 7, 8}.Select(Function(c) frm.msgDetail.get_TextMatrix(1, c)).ToArray())
            ' The sum in column 9 is compared as a decimal, so its display format does not matter.
            Assert.Equal(320D, CDec(frm.msgDetail.get_TextMatrix(1, 9)))
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"凭证保存成功！"}, dlg.Texts)
        End Using
        ' Saving writes one VoucherDetail row for the order, carrying its salesman and its 320 as
        ' the price.
        Dim dt As DataTable = fx.Query("select SalesMan,Price from VoucherDetail where MID=@p0", mid)
        Assert.Equal("h29业务员", dt.Rows(0)("SalesMan"))
        Assert.Equal(320D, CDec(dt.Rows(0)("Price")))
    End Sub

    <Fact>
    Public Sub Sanction_EmployeesRecordsListedSavedAndOpened()
        ' The department is stored in NewDept before the employee, so that cboDept can offer it.
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values ('h29奖惩部',0,0) insert into Employ (Name,OtherName,Dept,Worked) values ('H29S','h29钱奖惩','h29奖惩部','在职')")
        ' An existing 迟到 record of -20, dated 2026-02-03, so that its date can be told apart from
        ' today's.
        fx.Query("insert into RAPRecord (EName,Dept,Items,Price,Operator,OTime,OrderTime) values ('h29钱奖惩','h29奖惩部','迟到',-20,'来宾',getdate(),'2026-02-03')")
        Using dlg As New Dialogs()
            fx.Main.mnuRewardsAP.PerformClick()
            Dim frm As frmEmploySanction = g_frmRewardsAP
            Dim dgv As DataGridView = ReportSearchTests.Ctl(Of DataGridView)(frm, "dgvDetail")
            ReportSearchTests.Ctl(Of ComboBox)(frm, "cboDept").Text = "h29奖惩部"
            ReportSearchTests.Ctl(Of ComboBox)(frm, "cboEmploy").Text = "h29钱奖惩"
            ' Reads the grid again on each call and skips the new-row placeholder, so it can be
            ' used both before and after the save.
            Dim reasons As Func(Of String()) = Function() dgv.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("奖惩事由").Value)).ToArray()
            Assert.Equal({"迟到"}, reasons())
            ReportSearchTests.Ctl(Of ComboBox)(frm, "cboReason").Text = "全勤"
            ReportSearchTests.Ctl(Of TextBox)(frm, "txtMoney").Text = "50"
            ReportSearchTests.Ctl(Of Button)(frm, "btnSave").PerformClick()
            ' After 保存 the new 全勤 record is listed first and the earlier 迟到 record second, which
            ' is the row selected below.
            Assert.Equal({"全勤", "迟到"}, reasons())
            dgv.CurrentCell = dgv.Rows(1).Cells("部门")
            ' The click on row 1 (the 迟到 record) loads that record into the editing controls, its
            ' date included.
            Raise(dgv, "OnCellClick", New DataGridViewCellEventArgs(1, 1))
            Assert.Equal(#2/3/2026#, ReportSearchTests.Ctl(Of DateTimePicker)(frm, "dtpOrder").Value.Date)   'the record's own date, to change it
            frm.Close()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using
        ' The 全勤 record was saved before row 1 was clicked, so its OrderTime is the picker's date
        ' at that point, today.
        Assert.Equal(Today, CDate(fx.Query("select OrderTime from RAPRecord where EName='h29钱奖惩' and Items='全勤'").Rows(0)(0)).Date)
    End Sub

    <Fact>
    Public Sub Employee_ChosenAndStoredDepartmentsShown()
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values ('h29员工部',0,0)")
        ' BigDept is written straight onto the employee row; the search below has to show it back.
        fx.Query("insert into Employ (Name,OtherName,Dept,BigDept,Worked) values ('H29E','h29孙部门','h29员工部','h29直属部',N'在职')")
        Using dlg As New Dialogs()
            fx.Main.mnuEmploy.PerformClick()
            Dim frm As frmEmploy = g_frmEmploy
            frm.cboDept.SelectedItem = "h29员工部"
            frm.cboBigDept.SelectedItem = "h29直属部"
            ' Choosing a department in either combo box copies it into the text box beside it.
            Assert.Equal({"h29员工部", "h29直属部"}, {frm.txtDept.Text, frm.txtBigDept.Text})
            frm.Close()

            fx.Main.mnuSearch.PerformClick()                 '查询 → 员工查询 → 修改 opens the stored employee
            Dim f As frmSearch = g_frmSearch
            f.cboSearchClass.Text = "员工查询"
            f.txtOtherName.Text = "h29孙部门"
            f.btnSearch.PerformClick()
            ' Row 1, column 1 picks the found employee before 修改 is clicked.
            f.msgResult.Row = 1
            f.msgResult.Col = 1
            f.mnuEdit.PerformClick()
            ' 修改 opens the stored employee in the window that g_frmEmploy now refers to, with both
            ' departments filled in from the row.
            Assert.Equal({"h29员工部", "h29直属部"}, {g_frmEmploy.txtDept.Text, g_frmEmploy.txtBigDept.Text})
            g_frmEmploy.Close()
            f.Close()
            Assert.Empty(dlg.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ChildWindow_LargerThanTheMainWindow_OpensInsideItsClientArea()
        Using New Dialogs()
            fx.Main.mnuDefHospital.PerformClick()
        End Using
        Dim frm As Form = g_frmDefHospital
        ' The window's size is a precondition: it has to exceed the main client area in width or
        ' height, or else the position check below proves nothing.
        Assert.True(frm.Width > fx.Main.ClientSize.Width OrElse frm.Height > fx.Main.ClientSize.Height)
        Assert.True(frm.Left >= 0 AndAlso frm.Top >= 0, frm.Location.ToString())
        frm.Close()
    End Sub

    <Fact>
    Public Sub SystemSetting_CaptionsAreNotControlNames()
        fx.Main.mnuSystem.PerformClick()
        Dim shown As New List(Of String)
        ' The lambda reads walk only when it runs, after the assignment is done, so it can call
        ' itself for each child.
        Dim walk As Action(Of Control) = Sub(c)
                                             ' Only labels, button-based controls (check and radio
                                             ' boxes among them) and group boxes are checked: any
                                             ' whose shown text equals its name is collected.
                                             If (TypeOf c Is Label OrElse TypeOf c Is ButtonBase OrElse TypeOf c Is GroupBox) AndAlso c.Text = c.Name Then shown.Add(c.Name)
                                             For Each child As Control In c.Controls
                                                 walk(child)
                                             Next
                                         End Sub
        walk(g_frmSystem)
        g_frmSystem.Close()
        ' The names are asserted only after the window is closed, so a failure still leaves no
        ' window open.
        Assert.Empty(shown)
    End Sub
End Class
