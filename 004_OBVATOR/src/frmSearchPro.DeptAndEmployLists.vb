Partial Public Class frmSearchPro
    Inherits System.Windows.Forms.Form

    '按部门统计：可选的工序
    Private Sub SDept()
        ' Departments whose IsExist is null count as existing, and the list follows DOrder.
        ResultToCBO(cboField, "select Name from Dept where Isnull(IsExist,0)<>1 order by DOrder", 1)
    End Sub

    '按员工统计：工序 strDept 的员工（为空或“全部”时为全部在职员工）
    Private Sub SEmp(ByVal strDept As String)
        If strDept = "" Or strDept = "全部" Then
            ' Employees without an OtherName are skipped.
            ResultToCBO(cboEmp, "select OtherName from Employ where Worked='在职' and Isnull(OtherName,'')<>'' order by OtherName", 1)
        Else
            ' Doubling single quotes keeps the name inside the SQL literal. The department's IDs
            ' lead through EmployProduce to the employee IDs.
            ResultToCBO(cboEmp, "select OtherName from Employ where Worked='在职' and ID in (select EID from EmployProduce where PID in (select ID from Dept where Name='" & Replace(strDept, "'", "''") & "')) order by OtherName", 1)
        End If
    End Sub
End Class
