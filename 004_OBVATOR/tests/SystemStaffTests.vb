Imports System.Xml

''' <summary>
''' System settings, staff and their rights, customers, material requests, payroll, backup — each opened from
''' the main window's menu as a user does, its controls set, its buttons clicked, then the database read back.
''' </summary>
<Collection("OBVATOR")>
Public Class SystemStaffTests
    ''' <summary>
    ''' The shared collection fixture, as in the other OBVATOR test classes.
    ''' </summary>
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub SystemSetting_SavedAndReadBack()
        Using dlg As New Dialogs()
            fx.Main.mnuSystem.PerformClick()
            Dim frm As frmSystem = g_frmSystem
            ' A page is picked by its caption in lstPar, and its controls are set only after that.
            frm.lstPar.SelectedIndex = frm.lstPar.Items.IndexOf("文字对照")
            frm.txtFinish.Text = "终检"
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using
        ' 文字对照 is stored as a SystemSet row of Kind WordContrast, with the fixed word in Value1
        ' and the shown caption in Value2.
        Assert.Equal("终检", fx.Query("select Value2 from SystemSet where Kind='WordContrast' and Value1='质检'").Rows(0)(0))
        ' Opening the window again must read the stored caption back into txtFinish.
        fx.Main.mnuSystem.PerformClick()
        Assert.Equal("终检", g_frmSystem.txtFinish.Text)
        g_frmSystem.Close()
    End Sub

    ''' <summary>
    ''' 工种系数 shows what it stored, so a second 保存 keeps it; 不按工种系数 and 材料存入原料仓库 can both be switched back.
    ''' </summary>
    <Fact>
    Public Sub SystemSetting_SalaryPageAndWarehouseSwitch_ReadBackAndSwitchedBack()
        ' The Finally deletes the DotMoney and MddetailCheck settings whether or not the asserts
        ' pass, so later tests do not start with them.
        Try
            Using dlg As New Dialogs()
                fx.Main.mnuSystem.PerformClick()
                Dim frm As frmSystem = g_frmSystem
                frm.lstPar.SelectedIndex = frm.lstPar.Items.IndexOf("工种系数")
                frm.txtMoney.Text = "2"
                frm.rdbNoLevel.Checked = True
                ' Item 1 of cboDateKind is read back as 按完成时间 after the window is reopened.
                frm.cboDateKind.SelectedIndex = 1
                ' A new work type with factor 1.5, which the second round below changes to 2.
                frm.dgvFactor.Rows.Add("设置测试工种", 1.5D)
                frm.cmdSave.PerformClick()
                frm.lstPar.SelectedIndex = frm.lstPar.Items.IndexOf("出库设置")
                frm.chknoWarehouse.Checked = True
                ' The 出库设置 page is saved with its own click, which makes two of the four success
                ' messages before the reopen.
                frm.cmdSave.PerformClick()
                frm.Close()
                fx.Main.mnuSystem.PerformClick()
                frm = g_frmSystem
                ' All four settings are compared as one string array, in the order txtMoney,
                ' rdbNoLevel, cboDateKind and chknoWarehouse.
                Assert.Equal({"2", "True", "按完成时间", "True"}, {frm.txtMoney.Text, CStr(frm.rdbNoLevel.Checked), frm.cboDateKind.Text, CStr(frm.chknoWarehouse.Checked)})
                ' Both switches are still enabled after the reopen, so they can be set back below.
                Assert.True(frm.rdbLevel.Enabled And frm.chknoWarehouse.Enabled)
                frm.lstPar.SelectedIndex = frm.lstPar.Items.IndexOf("工种系数")
                frm.rdbLevel.Checked = True
                frm.dgvFactor.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("工种").Value) = "设置测试工种").Cells("系数").Value = 2D
                frm.cmdSave.PerformClick()
                frm.lstPar.SelectedIndex = frm.lstPar.Items.IndexOf("出库设置")
                frm.chknoWarehouse.Checked = False
                frm.cmdSave.PerformClick()
                frm.Close()
                ' Four saves give four success messages, two on each page.
                Assert.Equal({"保存成功！", "保存成功！", "保存成功！", "保存成功！"}, dlg.Texts)
            End Using
            ' Value1 holds txtMoney's 2, and Value2 reads 0 once rdbLevel has been chosen and
            ' saved again.
            Assert.Equal({"2", "0"}, fx.Query("select Value1,Value2 from SystemSet where Kind='DotMoney'").Rows(0).ItemArray)
            ' chknoWarehouse cleared and saved gives 0 in Value4.
            Assert.Equal("0", fx.Query("select Value4 from SystemSet where Kind='WareOutKind'").Rows(0)(0))
            ' Single fails if the second save added a row instead of updating the first one.
            Assert.Equal(2D, CDec(fx.Query("select Factor from EmployWorkType where WorkName='设置测试工种'").Rows.Cast(Of DataRow)().Single()(0)))   'its own row, updated
        Finally
            fx.Query("delete from SystemSet where Kind in ('DotMoney','MddetailCheck')")
        End Try
    End Sub

    <Fact>
    Public Sub Employee_AddedWithRights_RightsLimitTheMainMenu()
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values ('员工测试部',0,0)")
        ' Declared outside the Try so that the Finally can hide the second main window.
        Dim main As frmMain = Nothing
        Try
            Using dlg As New Dialogs()
                fx.Main.mnuEmploy.PerformClick()
                Dim frmE As frmEmploy = g_frmEmploy
                frmE.txtName.Text = "E15"
                frmE.txtOtherName.Text = "赵权限"
                frmE.cboDept.Text = "员工测试部"
                frmE.cmdSave.PerformClick()
                frmE.Close()

                fx.Main.mnuPower.PerformClick()
                Dim frmP As frmPower = g_frmPower
                frmP.cboDept.Text = "员工测试部"
                ' The first entry of lstDoc is added; 清空 then clears every box before the one
                ' right is checked.
                frmP.lstDoc.SelectedIndex = 0
                frmP.cmdAdd.PerformClick()
                frmP.cmdClear.PerformClick()
                frmP.CheckBox17.Checked = True          '权限分配 (right 16) on; 员工录入 (15) and the rest off
                frmP.cmdSave.PerformClick()
                frmP.Close()
                ' One message for saving the employee and one for saving the rights.
                Assert.Equal({"保存成功！", "保存成功！"}, dlg.Texts)
            End Using
            ' Users is joined to Employ through PID, so the login row found is the one made for
            ' this employee.
            Dim dtUser As DataTable = fx.Query("select u.UName,u.UPurview from Users u join Employ e on e.ID=u.PID where e.OtherName='赵权限' and e.Dept='员工测试部'")
            Assert.Equal("E15", dtUser.Rows(0)("UName"))
            ' UPurview is a 128-character flag string: 16 zeros and then a 1 put the single 1 at
            ' index 16, the 权限分配 right, and the padding fills the rest with 0.
            Assert.Equal("00000000000000001".PadRight(128, "0"c), dtUser.Rows(0)("UPurview"))

            '该员工在本机登录（部门自动登录），主菜单按其权限显示
            fx.Query("insert into SystemSet (Kind,Value1,Value2) values ('DeptPeople',@p0,'赵权限')", Environment.UserName)
            ' A new frmMain is shown within a Dialogs scope; after SystemSet maps this machine's
            ' user name to 赵权限, that user is the one logged in.
            Using New Dialogs()
                main = New frmMain()
                main.Show()
            End Using
            Assert.Equal("赵权限", gUserName)
            ' Only the granted right's menu stays visible; 员工录入 and 系统设置 are hidden.
            Assert.True(main.mnuPower.Visible)
            Assert.False(main.mnuEmploy.Visible)
            Assert.False(main.mnuSystem.Visible)
        Finally
            ' Deletes every Users row and the test's employees, along with the login mapping.
            fx.Query("delete from SystemSet where Kind='DeptPeople' delete from Users delete from Employ where Dept='员工测试部'")
            If main IsNot Nothing Then main.Hide()
            Using New Dialogs()
                Dim frm As New frmLogin()               'back to the guest
                frm.ShowDialog()
            End Using
            ' The global main window is pointed back at the fixture's own window for the tests
            ' that follow.
            g_frmMain = fx.Main
        End Try
    End Sub

    <Fact>
    Public Sub Employee_EmptyFieldAndDuplicateRefused()
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values ('拒绝测试部',0,0)")
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values ('R15','钱已有','拒绝测试部','在职')")
        Try
            Using dlg As New Dialogs()
                fx.Main.mnuEmploy.PerformClick()
                Dim frm As frmEmploy = g_frmEmploy
                frm.txtOtherName.Text = "孙新"
                ' The first save has no 工号, so it is refused with 请输入工号！.
                frm.cmdSave.PerformClick()
                frm.txtName.Text = "R15"
                frm.cboDept.Text = "拒绝测试部"
                ' The second save reuses R15, which the setup gave to another employee, so it is
                ' refused as a duplicate.
                frm.cmdSave.PerformClick()
                frm.Close()
                Assert.Equal({"请输入工号！", "工号【R15】已经存在，请重新输入！"}, dlg.Texts)
            End Using
            ' Neither refused save stored the new employee.
            Assert.Equal(0, fx.Query("select ID from Employ where OtherName='孙新'").Rows.Count)
        Finally
            fx.Query("delete from Employ where Dept='拒绝测试部'")
        End Try
    End Sub

    <Fact>
    Public Sub Customer_WithDoctorAndPrice_Saved()
        ' A product of its own kind, listed at 260, so that the tree has a node for it and the
        ' saved price can be told apart from the list price.
        fx.Query("insert into Product (Name,Type,Kind,Price,IsInvalid) values ('客户测试冠','KH15','客户测试类',260,0)")
        Using dlg As New Dialogs()
            fx.Main.mnuDefHospital.PerformClick()
            Dim frm As frmHospitalDef = g_frmDefHospital
            frm.btnSave.PerformClick()                  'no name: refused
            frm.txtName.Text = "价格测试诊所"
            ' Rows.Add returns the index of the new row, and both cells are set through it.
            Dim n As Integer = frm.dgvDoctor.Rows.Add()
            frm.dgvDoctor.Rows(n).Cells("colDoctorNm").Value = "周医生"
            frm.dgvDoctor.Rows(n).Cells("colSex").Value = "女"
            ' The product node is found under the last top-level node of the tree, in its child
            ' named 客户测试类, as that child's first node.
            Dim nodePro As TreeNode = frm.trvProList.Nodes(frm.trvProList.Nodes.Count - 1).Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = "客户测试类").Nodes(0)
            nodePro.Checked = True
            frm.tbcList.SelectedTab = frm.TabPage2      'the product list page
            ' With the product list page shown, 添加 puts the checked products into dgvPrice.
            frm.btnAdd.PerformClick()
            ' Appending "" turns an empty cell into an empty string, so the search does not stop
            ' on blank rows; the price is lowered from 260 to 240.
            frm.dgvPrice.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("Product").Value & "" = "客户测试冠").Cells("Price").Value = 240
            frm.btnSave.PerformClick()
            frm.Close()
            Assert.Equal({"请输入医院名称！", "保存成功！"}, dlg.Texts)
        End Using
        Dim hid As Integer = CInt(fx.Query("select ID from Hospital where Name='价格测试诊所'").Rows(0)(0))
        Assert.Equal("女", fx.Query("select Sex from Doctor where HID=@p0 and Name='周医生'", hid).Rows(0)(0))
        ' The clinic's own price, 240, is stored instead of the list price.
        Assert.Equal(240D, CDec(fx.Query("select Price from PValue where HID=@p0 and PName='客户测试冠'", hid).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub MaterialRequest_ApprovedAndIssued()
        ' A material with 10 on hand, priced at 50.
        fx.Query("insert into PJ (Name,Type,Kind,Unit,Price,Num) values ('审批测试瓷块','A15','瓷块','块',50,10)")
        Dim pjid As Integer = CInt(fx.Query("select ID from PJ where Name='审批测试瓷块'").Rows(0)(0))
        ' A unit with factor 1 for the material, and a warehouse of its own.
        fx.Query("insert into Unit (PJID,Unit,Formula) values (@p0,'块',1) insert into Warehouse (Name) values ('审批测试仓')", pjid)
        Dim unitID As Integer = CInt(fx.Query("select ID from Unit where PJID=@p0", pjid).Rows(0)(0))
        ' 10 of the material are stocked in that warehouse.
        fx.Query("insert into WareHousePJNum (WHID,PJID,Num) select ID,@p0,10 from Warehouse where Name='审批测试仓'", pjid)
        ' A batch of 10 carrying the note number P15, which the issued detail must keep.
        fx.Query("insert into BDetail (PJID,Name,Type,Unit,UnitID,Num,CurrentNum,Price,PostilNumber) values (@p0,'审批测试瓷块','A15','块',@p1,10,10,50,'P15')", pjid, unitID)
        ' A request of 3 from 审批测试部, not yet approved or issued (Saled = 0).
        fx.Query("insert into NeedBooking (PJID,UnitID,PName,WareName,WareType,Num,RealNum,Person,BDate,Saled) values (@p0,@p1,'审批测试部','审批测试瓷块','A15',3,3,'吴申请',getdate(),0)", pjid, unitID)
        Using dlg As New Dialogs()
            fx.Main.mnuBooking.PerformClick()
            Dim frm As frmBooking = g_frmBooking
            frm.tvSet.SelectedNode = frm.tvSet.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = "审批测试部")
            ClickRow(frm.dgvResult, 0)
            Assert.False(frm.txtSend.Enabled)           'not approved yet: cannot be issued
            ' Approval, followed by a second click on the row so that the issue control is enabled
            ' again for that row.
            frm.cmdAccept.PerformClick()
            ClickRow(frm.dgvResult, 0)
            frm.txtSend.PerformClick()
            frm.Close()
            Assert.Empty(dlg.Texts)
        End Using
        Assert.Equal(4, CInt(fx.Query("select Saled from NeedBooking where WareName='审批测试瓷块'").Rows(0)(0)))
        ' The sale written by the issue, joined to its detail rows through SID.
        Dim dtSale As DataTable = fx.Query("select s.CName,s.Person,d.Num,d.PostilNumber from Sale s join Detail d on d.SID=s.ID where d.PJID=@p0", pjid)
        Assert.Equal("审批测试部", dtSale.Rows(0)("CName"))
        Assert.Equal(3D, CDec(dtSale.Rows(0)("Num")))
        Assert.Equal("P15", dtSale.Rows(0)("PostilNumber"))
        ' Stock in the warehouse drops from 10 to 7 after the 3 are issued.
        Assert.Equal(7D, CDec(fx.Query("select Num from WareHousePJNum where PJID=@p0", pjid).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub Salary_ComputedFromRecordedWork()
        ' Setup: a department and a process; the next lines add a product worth 2 points in that
        ' process, a work type with factor 1.5, and an employee with a 10-point quota and a 3000
        ' base.
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values ('工资测试部',0,0) insert into Dept (Name,Dorder,IsExist,IsModle) values ('工资测试工序',90,0,0)")
        fx.Query("insert into Product (Name,Kind,Price,IsInvalid) values ('工资测试冠','工资类',100,0) insert into EmployWorkType (WorkName,Factor) values ('工资测试工种',1.5)")
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked,WorkDot,Base,WorkKindID) select 'S15','郑工资','工资测试部','在职',10,3000,ID from EmployWorkType where WorkName='工资测试工种'")
        fx.Query("insert into processproductdot (PID,ProductID,Dot,Standard) select d.ID,p.ID,2,0 from Dept d,Product p where d.Name='工资测试工序' and p.Name='工资测试冠'")
        ' One unsettled work record of 8 teeth of the product in that process.
        fx.Query("insert into employwork (Dept,Employ,Product,EID,PID,IsModle,ToothCount,IntF,IntB,IntBase,IntLost,EWDate,IsSettlement) " &
                 "select '工资测试部','郑工资','工资测试冠',e.ID,d.ID,0,8,0,0,0,0,getdate(),0 from Employ e,Dept d where e.Name='S15' and d.Name='工资测试工序'")
        ' Any DotMoney setting is replaced with 5 per point, so the sum below does not depend on
        ' what an earlier test left.
        fx.Query("delete from SystemSet where Kind='DotMoney' insert into SystemSet (Kind,Value1,Value2) values ('DotMoney','5','0')")
        Try
            ' The Yes answers the 确认以上所有员工工资？ question.
            Using dlg As New Dialogs("Yes")
                fx.Main.mnuSalary.PerformClick()
                Dim frm As frmSalary = g_frmSalary
                ' The department's first employee node is checked before 查询.
                frm.tvEmploy.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = "工资测试部").Nodes(0).Checked = True
                frm.btnSearch.PerformClick()
                Assert.Equal("郑工资", frm.dgvDetail.Rows(0).Cells("员工").Value)
                Assert.Equal(16D, CDec(frm.dgvDetail.Rows(0).Cells("总点数").Value))  '8 teeth x 2 points
                frm.btnSave.PerformClick()
                frm.Close()
                Assert.Equal({"确认以上所有员工工资？", "确认成功！"}, dlg.Texts)
            End Using
            '(16-10) x 5 x 1.5 = 45 over the 3000 base
            Dim dt As DataTable = fx.Query("select s.AllDot,s.ExMoney,s.AllSumMoney from EmploySalary s join Employ e on e.ID=s.EID where e.Name='S15'")
            ' The extra pay is 45, as worked out in the comment above.
            Assert.Equal(45D, CDec(dt.Rows(0)("ExMoney")))
            ' 3000 base plus 45 extra gives 3045.
            Assert.Equal(3045D, CDec(dt.Rows(0)("AllSumMoney")))
            ' The work record is marked settled (1) once the salary is confirmed.
            Assert.Equal(1, CInt(fx.Query("select IsSettlement from employwork where Employ='郑工资'").Rows(0)(0)))
        Finally
            fx.Query("delete from SystemSet where Kind='DotMoney'")
        End Try
    End Sub

    <Fact>
    Public Sub Backup_ThenRestore_BringsBackTheSavedData()
        ' A temporary folder named after the fixture's database, so the backup file found is this
        ' test's one.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obvator15_" & fx.DBName)
        IO.Directory.CreateDirectory(dir)
        Dim setXml As String = Application.StartupPath & "/set.xml"
        ' The text of set.xml is kept, so that the Finally can write it back unchanged.
        Dim strSet As String = IO.File.ReadAllText(setXml)
        Dim realMain As frmMain = g_frmMain
        Try
            Dim doc As New XmlDocument
            doc.Load(setXml)
            ' The backup folder is written into RestorePath, so the restore window lists the file
            ' made below.
            doc.DocumentElement("Backup")("RestorePath").InnerText = dir
            doc.Save(setXml)
            ' A marker row stored before the backup; it must still be there after the restore.
            fx.Query("insert into Color (Code) values ('备份前')")
            Dim dialog As Form = Nothing                  'disposed here: Mono's finalizer of an undisposed dialog touches its owner
            Using dlg As New Dialogs()
                OnModal(Of frmBackup)(Sub(f)
                                          dialog = f
                                          f.lblDisplay.Text = dir
                                          f.cmdBackup.PerformClick()
                                          f.Close()
                                      End Sub, Sub() fx.Main.mnuBackUp.PerformClick())
                dialog.Dispose()
                Assert.Equal({"数据库备份完成"}, dlg.Texts)
            End Using
            ' Exactly one .bak file is made in the folder.
            Assert.Single(IO.Directory.GetFiles(dir, "*.bak"))
            ' A marker row stored after the backup; the restore must take it away.
            fx.Query("insert into Color (Code) values ('备份后')")

            g_frmMain = Nothing                           'a restore closes the main window for a restart: not the tests' one
            ' Yes confirms the restore, and OK answers the restart message.
            Using dlg As New Dialogs("Yes", "OK")
                OnModal(Of frmRestore)(Sub(f)
                                           dialog = f
                                           f.lstBackup.SelectedIndex = 0
                                           f.cmdRestore.PerformClick()
                                       End Sub, Sub() fx.Main.mnuRestore.PerformClick())
                dialog.Dispose()
                Assert.Equal({"建议您在恢复数据库前做好备份，确实要恢复数据库吗？", "数据库恢复完成，按确定按钮重新启动程序。"}, dlg.Texts)
            End Using
            ' Emptying the connection pools makes the queries below open new connections rather
            ' than reuse ones from before the restore.
            Data.SqlClient.SqlConnection.ClearAllPools()
            Assert.Equal(1, fx.Query("select ID from Color where Code='备份前'").Rows.Count)
            Assert.Equal(0, fx.Query("select ID from Color where Code='备份后'").Rows.Count)
        Finally
            g_frmMain = realMain
            ' The shared connection is closed and opened again through openDB before set.xml is
            ' put back and the folder is deleted.
            cnnGlobal.Close()                             'the restart after a restore: the connection made again
            openDB()
            IO.File.WriteAllText(setXml, strSet)
            IO.Directory.Delete(dir, True)
        End Try
    End Sub
End Class
