' Lets the user set, save and clear a start and end date for queries, kept in the SystemSet row
' whose Kind is QueryLimit, with Value1 as the start and Value2 as the end. On load, a saved row
' is shown with the editing group enabled. With no row, the pickers are filled from the earliest
' Mechanic AcceptDate and the database's current date, and the group stays locked. The confirm
' button works in two clicks, first unlocking the group and then writing the row, while the cancel
' button locks the group and deletes the row.
Imports Model
Imports QueryInterface
Imports DentalLibrary.Common
Imports DentalLibrary.Manager


Public Class frmQueryLimit

    Private Sub frmQueryLimit_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmQueryLimit = False
    End Sub

    Private Sub frmQueryLimit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim sSql As String = ""
            Dim dtTemp As New DataTable

            sSql = "select Value1 ,Value2  from SystemSet where Kind ='QueryLimit'"
            dtTemp = DataS(sSql)
            If dtTemp.Rows.Count > 0 Then
                ' The stored text goes straight into the pickers' Text, and the save path writes
                ' it back from that same property.
                dtpStart.Text = dtTemp.Rows(0)("Value1")
                dtpEnd.Text = dtTemp.Rows(0)("Value2")
                GroupBox1.Enabled = True
                btnSure.Text = "确定(&S)"
            Else
                ' An aggregate without GROUP BY always returns one row. With no Mechanic rows,
                ' MinTime is NULL and the start date is left as it is.
                dtTemp = DataS("select MIN(AcceptDate) MinTime,GETDATE() NowDate from Mechanic ")
                If dtTemp.Rows.Count > 0 Then
                    If Not IsDBNull(dtTemp.Rows(0)("MinTime")) Then dtpStart.Value = dtTemp.Rows(0)("MinTime")
                    dtpEnd.Value = dtTemp.Rows(0)("NowDate")
                End If
                GroupBox1.Enabled = False
                btnSure.Text = "设置(&S)"
            End If
        Catch ex As Exception
            ' Err is filled from the caught exception, so its number, source and description
            ' describe ex; the description is also logged under the form and method names.
            MsgBox(String.Concat(New String() {"发生错误！错误号：", Err.Number.ToString(), "；错误源：", Err.Source, "；错误描述：", Err.Description}))
            WriteErrLogFile("frmQueryLimit", "frmQueryLimit_Load", Err.Description)
        End Try
    End Sub

    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSure.Click
        Try
            If Not GroupBox1.Enabled Then  '如果为FALSE，则置为TRUE，并更改文本为确定（&S)
                GroupBox1.Enabled = True
                btnSure.Text = "确定(&S)"
                Exit Sub
            End If

            Dim sSql As String = ""
            Dim dtTemp As New DataTable

            ' The row is looked up again on the second click to choose between update and insert,
            ' so this form does not add a second QueryLimit row.
            sSql = "select Value1 ,Value2  from SystemSet where Kind ='QueryLimit'"
            dtTemp = DataS(sSql)
            sSql = ""
            If dtTemp.Rows.Count > 0 Then
                ' Single quotes in the picker text are doubled before the text is placed inside
                ' the SQL string literals.
                sSql = "Update SystemSet set Value1='" & dtpStart.Text.Replace("'", "''") & "',Value2='" & dtpEnd.Text.Replace("'", "''") & "' where Kind ='QueryLimit' "
            Else
                sSql = "Insert Into SystemSet (Kind,Value1,Value2) Values('QueryLimit','" & dtpStart.Text.Replace("'", "''") & "','" & dtpEnd.Text.Replace("'", "''") & "') "
            End If

            If sSql <> "" Then
                SqlCommandExecute(sSql)
                showMSG("保存成功！", msgStyle.sysOK)
            End If
        Catch ex As Exception
            MsgBox(String.Concat(New String() {"发生错误！错误号：", Err.Number.ToString(), "；错误源：", Err.Source, "；错误描述：", Err.Description}))
            WriteErrLogFile("frmQueryLimit", "btnSure_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnCancle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancle.Click
        Try
            GroupBox1.Enabled = False   '置为FALSE,文本置为”设置（&S)
            btnSure.Text = "设置(&S)"
            ' With the row gone, the next load finds none and falls back to the Mechanic dates
            ' with the group locked.
            SqlCommandExecute(" Delete from SystemSet Where Kind ='QueryLimit' ")
            showMSG("取消成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox(String.Concat(New String() {"发生错误！错误号：", Err.Number.ToString(), "；错误源：", Err.Source, "；错误描述：", Err.Description}))
            WriteErrLogFile("frmQueryLimit", "btnCancle_Click", Err.Description)
        End Try
    End Sub
End Class
