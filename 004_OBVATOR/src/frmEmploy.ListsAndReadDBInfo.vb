Imports System.Data.SqlClient

Partial Public Class frmEmploy
    Inherits System.Windows.Forms.Form

    '部门、直属部门、工序和工种
    Private Sub selectDept()
        ' Fills the employee form's choice lists and loads one Employ row into it. Departments and
        ' procedures come from NewDept and Dept without IsExist=1, in their stored order, while
        ' direct departments are the distinct BigDept values employees already use; getProKind
        ' lists product kinds. readDBInfo copies the row into the controls, turns the Worked text
        ' and nullable dates into check boxes, and fills the procedure and duty lists for the same
        ' ID.
        ResultToCBO(cboDept, "select DName from NewDept where Isnull(IsExist,0)<>1 order by ID", 0)
        ResultToCBO(cboBigDept, "select distinct BigDept from Employ where Isnull(BigDept,'')<>''", 0)
        ResultToCBO(cboProduce, "select Name from Dept where Isnull(IsExist,0)<>1 order by DOrder", 0)
        ResultToCBO(cboWorkKind, "select WorkName from EmployWorkType order by ID", 0)
    End Sub

    Private Sub getProKind()
        ResultToCBO(cboProKind, "select distinct Kind from Product where IsInvalid<>1 and Isnull(Kind,'')<>''", 1)
    End Sub

    '读取员工资料
    Private Sub readDBInfo(ByVal strEID As String)
        ' Val turns a blank or non-numeric ID into 0, so no row matches and the controls keep what
        ' they showed.
        Dim dt As DataTable = ParamTable("select e.*,w.WorkName from Employ e left join EmployWorkType w on w.ID=e.WorkKindID where e.ID=@p0", Val(strEID))
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        txtName.Text = dr("Name") & ""
        txtOtherName.Text = dr("OtherName") & ""
        cboSex.Text = dr("Sex") & ""
        cboNation.Text = dr("Nation") & ""
        If Not IsDBNull(dr("Birth")) Then dtpBirth.Value = dr("Birth")
        txtIDCard.Text = dr("IDCard") & ""
        txtSchool.Text = dr("School") & ""
        cboELevel.Text = dr("Education") & ""
        If Not IsDBNull(dr("GraduateDate")) Then dtpTime.Value = dr("GraduateDate")
        txtTel.Text = dr("Phone") & ""
        txtHomePhone.Text = dr("HomePhone") & ""
        txtQQ.Text = dr("QQ") & ""
        txtMSN.Text = dr("MSN") & ""
        txtEMail.Text = dr("EMail") & ""
        txtAddress.Text = dr("Address") & ""
        txtNowAddress.Text = dr("NowAddress") & ""
        txtRemark.Text = dr("Remark") & ""
        txtResume.Text = dr("Resume") & ""
        txtPhome.Text = dr("Family") & ""
        cboDept.Text = dr("Dept") & ""
        cboBigDept.Text = dr("BigDept") & ""
        cboWorkKind.Text = dr("WorkName") & ""
        ' Only the text 离职 checks the box; any other value, NULL included, leaves it clear.
        chkWorked.Checked = (dr("Worked") & "") = "离职"
        If Not IsDBNull(dr("LeaveTime")) Then dtpLeave.Value = dr("LeaveTime")
        If Not IsDBNull(dr("ArriveTime")) Then dtpCStart.Value = dr("ArriveTime")
        If Not IsDBNull(dr("StartTime")) Then dtpStart.Value = dr("StartTime")
        ' A NULL contract-end or health-card date unchecks its box and leaves the picker's value
        ' unchanged.
        chkCEnd.Checked = Not IsDBNull(dr("CEndTime"))
        If chkCEnd.Checked Then dtpCEnd.Value = dr("CEndTime")
        chkHealth.Checked = Not IsDBNull(dr("HealthCardTime"))
        If chkHealth.Checked Then dtpHealthCard.Value = dr("HealthCardTime")
        txtDot.Text = dr("WorkDot") & ""
        txtSalary.Text = dr("Base") & ""
        ' The ID goes through Val before being joined into the SQL, so only a number reaches the
        ' statement text.
        ResultToList(lstProduce, "select d.Name from EmployProduce ep join Dept d on d.ID=ep.PID where ep.EID=" & Val(strEID) & " order by d.DOrder")
        ResultToList(LstDuty, "select DutyName from Duty where EID=" & Val(strEID) & " order by ID")
    End Sub
End Class
