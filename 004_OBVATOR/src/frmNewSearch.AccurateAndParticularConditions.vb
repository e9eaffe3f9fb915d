Partial Public Class frmNewSearch
    Inherits System.Windows.Forms.Form

    '详细查询：列表中的订单号（或客户单号）
    Private Function getAccurateSqlCondition() As String
        ' The radio chooses whether the list holds customer numbers or factory numbers.
        Dim strField As String = IIf(radioByCustomerNO.Checked, "e.customnum", "e.factureno")
        Dim strIn As String = ""
        For Each objItem As Object In lsbAccurateInfo.Items
            ' Each item is quoted, with apostrophes doubled, and joined by commas; items A1 and
            ' O'B give 'A1','O''B'.
            strIn &= IIf(strIn = "", "", ",") & "'" & (objItem & "").Replace("'", "''") & "'"
        Next
        ' An empty list would give IN (); addSqlCondition only calls this when the list has items.
        Return "AND " & strField & " IN (" & strIn & ") "
    End Function

    '精确查找：条件框中填写的项按完全相同匹配，不限时间
    Private Function getParticularSqlCondition() As String
        Dim strSqlCondition As String = ""
        ' Each pair is a query column and the text of the control that filters it.
        For Each pair As String() In New String()() { _
            New String() {"e.area", cboxAreaSqlCondition.Text}, New String() {"e.hname", cboxHospitalSqlCondition.Text}, _
            New String() {"e.dname", cboxDoctorSqlCondition.Text}, New String() {"e.pname", txtPatientSqlCondition.Text}, _
            New String() {"h.cuskind", cboxCustomerTypeSqlConidition.Text}, New String() {"mp.dname", cboxDeptSqlCondition.Text}, _
            New String() {"e.sendman", cboxSalesmanSqlCondition.Text}, New String() {"e.boxno", cboxBoxNOSqlCondition.Text}}
            ' Blank boxes are skipped. Others are trimmed and matched exactly, so hospital " X "
            ' gives AND e.hname = 'X'. No date range is added here.
            If pair(1).Trim <> "" Then strSqlCondition &= "AND " & pair(0) & " = '" & pair(1).Trim.Replace("'", "''") & "' "
        Next
        ' All boxes blank returns an empty string, which adds no filter.
        Return strSqlCondition
    End Function
End Class
