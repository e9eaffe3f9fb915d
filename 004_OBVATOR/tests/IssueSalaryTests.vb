''' <summary>Issuing salaries (frmIssueSalary), opened from the main window's menu: employees checked in its tree, searched, issued.</summary>
<Collection("OBVATOR")>
Public Class IssueSalaryTests
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub OneEmployeeChecked_OnlyHisSalaryListedAndIssued()
        fx.Query("insert into NewDept (DName,IsExist,IsSalesMan) values ('发放测试部',0,0)")
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values ('F01','钱发放','发放测试部','在职')")
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values ('F02','孙发放','发放测试部','在职')")
        ' Both employees start with a salary of Type 1. Only the issued one should turn to 2.
        fx.Query("insert into EmploySalary (EID,BaseSalary,AllSumMoney,Type) select ID,1000,1000,1 from Employ where Dept='发放测试部'")
        ' The confirmation is answered Yes and the success message OK.
        Using dlg As New Dialogs("Yes", "OK")
            fx.Main.mnuIssueSalary.PerformClick()
            Dim frm As frmIssueSalary = g_frmIssueSalary
            Try
                ' The departments hang under the tree's first root node. Only 钱发放 is checked, so
                ' only that employee's salary should be listed and issued.
                frm.tvEmploy.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = "发放测试部").Nodes.Cast(Of TreeNode)().First(Function(k) k.Text = "钱发放").Checked = True
                frm.btnSearch.PerformClick()
                Assert.Equal({"钱发放"}, frm.dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("员工").Value)).ToArray())
                frm.btnSave.PerformClick()
            Finally
                frm.Close()
            End Try
            Assert.Equal({"发放以上所有员工工资？", "发放成功！"}, dlg.Texts)
        End Using
        Dim dt As DataTable = fx.Query("select e.OtherName,s.Type from EmploySalary s join Employ e on e.ID=s.EID where e.Dept='发放测试部' order by e.Name")
        ' Rows are ordered by Name (F01, F02). The unchecked 孙发放 must keep Type 1.
        Assert.Equal({"钱发放:2", "孙发放:1"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r("OtherName") & ":" & r("Type")).ToArray())
    End Sub
End Class
