''' <summary>The start — a database made by frmCreatDB's path, frmReg's trial, login, the main window.</summary>
<Collection("OBVATOR")>
Public Class LoginTests
    Private ReadOnly fx As ObvatorFixture
    Private Const Rights As String = "11111111111111101"   '15 (员工信息录入) off, 16 (权限分配) on; supplementPower pads the rest with "0"

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub NoUsers_LogsInAsGuest_MainWithAllMenus()
        ' StartTexts are the messages collected while the fixture created the database and started
        ' the program.
        Assert.Equal({"数据库创建成功；数据导入完成。"}, fx.StartTexts)
        Assert.Equal("来宾", gUserName)
        Assert.True(gblnTest)
        Assert.Same(fx.Main, g_frmMain)
        Assert.Contains("来宾", fx.Main.Text)
        Assert.True(fx.Main.mnuEmploy.Visible)
        ' Creating the database imports sixteen colours.
        Assert.Equal(16, fx.Query("select * from Color").Rows.Count)
        Assert.Equal("'", gDatePar)
        Assert.Equal(DAL.SQLHelper.ConnectionString, QueryInterface.DAL.SQLHelper.ConnStr)
        Assert.Contains(fx.DBName, DentalLibrary.ClassAddControl.ConnStr)
    End Sub

    <Fact>
    Public Sub User_LogsInByNameAndPassword_WrongPasswordRefused()
        AddUser()
        Try
            Using dlg As New Dialogs()
                Dim frm As New frmLogin()
                frm.Show()
                Assert.True(frm.Visible)            'two users: no automatic login
                ' The flag is reset so that the assertions below reflect only this form's
                ' attempts.
                blnLogOk = False
                frm.txtName.Text = "zs"
                frm.txtPass.Text = "bad"
                frm.cmdOk.PerformClick()
                ' DoEvents lets the error box show and be answered, so its text is collected
                ' before the check.
                Application.DoEvents()
                Assert.Equal({"密码错误"}, dlg.Texts)
                Assert.False(blnLogOk)
                frm.txtName.Text = "张三"             'by the employee's other name as well
                frm.txtPass.Text = "123"
                frm.cmdOk.PerformClick()
            End Using
            Assert.True(blnLogOk)
            Assert.Equal("张三", gUserName)
            Assert.Equal("技术部", gUserDept)
            ' The stored 17-character rights string comes back padded with "0" to 128 characters.
            Assert.Equal(Rights.PadRight(128, "0"c), gUserPurview)
        Finally
            RemoveUser()
        End Try
    End Sub

    <Fact>
    Public Sub DeptLogin_MainMenusFollowTheUsersRights()
        AddUser()
        ' A DeptPeople row maps the current Windows user name to 张三, so a new main window logs in
        ' as 张三 without a password.
        fx.Query("insert into SystemSet (Kind, Value1, Value2) values ('DeptPeople', @p0, '张三')", Environment.UserName)
        Dim main As frmMain = Nothing
        Try
            Using New Dialogs()
                main = New frmMain()                 'the Windows user's department login: no password asked
                main.Show()
            End Using
            Assert.Equal("张三", gUserName)
            Assert.False(main.mnuEmploy.Visible)
            Assert.True(main.mnuPower.Visible)
            Assert.False(main.mnuSalary.Visible)
        Finally
            fx.Query("delete from SystemSet where Kind='DeptPeople'")
            RemoveUser()
            ' The extra main window is hidden and g_frmMain is pointed back at the fixture's
            ' window, which later tests drive.
            If main IsNot Nothing Then main.Hide()
            g_frmMain = fx.Main
        End Try
    End Sub

    Private Sub AddUser()
        fx.Query("insert into Employ (Name, OtherName, Dept, Worked) values ('001', '张三', '技术部', '在职')")
        fx.Query("insert into Users (UName, UPass, PID, UPurview) select 'zs', '123', ID, @p0 from Employ where Name='001'", Rights)
        ' A second user means the login form cannot log in on its own, so it stays visible and
        ' waits for a name and password.
        fx.Query("insert into Users (UName, UPass, PID, UPurview) values ('other', 'x', 0, '1')")
    End Sub

    ''' <summary>Back to no users, and the guest logged in again the program's way.</summary>
    Private Sub RemoveUser()
        ' Every user and every employee is removed, not just the ones added here.
        fx.Query("delete from Users")
        fx.Query("delete from Employ")
        Using New Dialogs()
            Dim frm As New frmLogin()
            ' With no users left, the login form logs in as the guest again.
            frm.ShowDialog()
        End Using
    End Sub
End Class
