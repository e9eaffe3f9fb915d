Imports System.Data.SqlClient

Partial Public Class frmEmploy
    Inherits System.Windows.Forms.Form

    '部门、直属部门和工序
    Private Sub selectDept()
        ResultToCBO(cboDept, "select DName from NewDept where Isnull(IsExist,0)<>1 order by ID", 0)
        ResultToCBO(cboBigDept, "select distinct BigDept from Employ where Isnull(BigDept,'')<>''", 0)
        ResultToList(lstAllPro, "select Name from Dept where Isnull(IsExist,0)<>1 order by DOrder")
    End Sub

    Private Sub getProKind()
        ResultToCBO(cboProKind, "select distinct Kind from Product where IsInvalid<>1 and Isnull(Kind,'')<>''", 1)
    End Sub

    '读取员工资料
    Private Sub readDBInfo(ByVal strEID As String)
        Dim dt As New DataTable
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            Dim ada As New SqlDataAdapter("select * from Employ where ID=@ID", conn)
            ada.SelectCommand.Parameters.AddWithValue("@ID", Val(strEID))
            ada.Fill(dt)
        End Using
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        txtName.Text = dr("Name") & ""
        txtOtherName.Text = dr("OtherName") & ""
        cboSex.Text = dr("Sex") & ""
        If Not IsDBNull(dr("Birth")) Then dtpBirth.Value = dr("Birth")
        txtIDCard.Text = dr("IDCard") & ""
        txtTel.Text = dr("Phone") & ""
        cboDept.Text = dr("Dept") & ""
        cboBigDept.Text = dr("BigDept") & ""
        chkWorked.Checked = (dr("Worked") & "") = "在职"
        If Not IsDBNull(dr("StartTime")) Then dtpStart.Value = dr("StartTime")
        If Not IsDBNull(dr("CEndTime")) Then dtpCEnd.Value = dr("CEndTime")
        If Not IsDBNull(dr("GraduateDate")) Then dtpTime.Value = dr("GraduateDate")
        If Not IsDBNull(dr("HealthCardTime")) Then dtpHealthCard.Value = dr("HealthCardTime")
        txtDot.Text = dr("WorkDot") & ""
        txtSalary.Text = dr("Base") & ""
        ResultToList(lstProduce, "select d.Name from EmployProduce ep join Dept d on d.ID=ep.PID where ep.EID=" & Val(strEID) & " order by d.DOrder")
    End Sub
End Class
