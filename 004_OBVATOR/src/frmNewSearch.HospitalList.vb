' Fills the hospital combo box with distinct hospital names read through cnnGlobal, clearing it
' first so each call replaces its contents. A non-empty strArea takes priority and filters by
' Area, ignoring strHName; otherwise a non-empty strHName filters by name, and with neither, all
' names are listed, by Frequency descending when strFValue1 is "1" and by Name otherwise.
Partial Public Class frmNewSearch
    Inherits System.Windows.Forms.Form

    Private Function selectHName(Optional ByVal strHName As String = "", Optional ByVal strArea As String = "")
        Me.cboxHospitalSqlCondition.Items.Clear()
        Dim HospitalRec As New ADODB.Recordset
        Dim tmpsql As String
        Dim i As Integer
        If strArea = "" Then
            If strHName = "" Then
                If strFValue1 = "1" Then
                    tmpsql = "select distinct Name,Frequency from Hospital order by Frequency desc"
                Else
                    tmpsql = "select distinct Name from Hospital order by Name"
                End If
            Else
                ' Single quotes are doubled so the trimmed name stays inside its SQL string
                ' literal; gDBQuery is appended after the name within that same literal.
                tmpsql = "select distinct Name from Hospital where Name like '" & Replace(Trim(strHName), "'", "''") & gDBQuery & "' order by Name"
            End If
        Else
            tmpsql = "select distinct Name from Hospital where Area='" & Replace(strArea, "'", "''") & "' order by Name"
        End If
        HospitalRec.Open(tmpsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If HospitalRec.RecordCount > 0 Then
            HospitalRec.MoveFirst()
            For i = 0 To HospitalRec.RecordCount - 1
                ' Null names are skipped, so the combo box can end up with fewer entries than
                ' RecordCount.
                If Not IsDBNull(HospitalRec.Fields("Name").Value) Then
                    Me.cboxHospitalSqlCondition.Items.Add(Trim(HospitalRec.Fields("Name").Value))
                End If
                HospitalRec.MoveNext()
            Next
        End If
        HospitalRec.Close()
    End Function

    Private Sub cboxDoctorSqlCondition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxDoctorSqlCondition.SelectedIndexChanged

    End Sub
End Class
