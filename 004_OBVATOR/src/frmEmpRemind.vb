''' <summary>
''' Lists active employees whose contract, health card or probation falls due within day windows
''' read from set.xml, with a remark for each row. On load the form positions itself inside
''' sizePForm, reads the windows, then queries Employ and fills the grid msgResult. selectID keeps
''' the ID of each data row in grid order, so grid row r belongs to selectID(r - 1). ReadXML must
''' run before the query, because both the SQL and RemindText compare against the cutoff dates it
''' sets. Double-clicking a data row opens the employee editor for that ID and then re-reads only
''' that row, updating or removing it.
''' </summary>
Public Class frmEmpRemind
    Inherits System.Windows.Forms.Form
    Dim xmlInfo As New Xml.XmlDocument
    ''' <summary>
    ''' The grid's rows and this list must be changed in pairs; every add or remove on one side is
    ''' matched on the other.
    ''' </summary>
    Private selectID As New ArrayList
    Dim datRemind As Date
    Dim datRemindE As Date
    Dim strFValue1 As String = ""
    ''' <summary>
    ''' CEndTime, HCardTime and datRemind hold the contract, health card and probation cutoffs, each
    ''' set by ReadXML to 23:59:59 of its day.
    ''' </summary>
    Dim CEndTime As Date
    Dim HCardTime As Date


    Private Sub frmEmpRemind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Placed a quarter of the way down the free height and centred across it; for example,
            ' a height of 800 and a form height of 400 give Top = 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2

            ReadXML()
            ' sEmploy calls ReadXML again itself, so set.xml is read twice on load.
            sEmploy()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Function sEmploy()
        Dim strSql As String
        clsEmploy()
        Call ReadXML()
        Dim rsTemp As New ADODB.Recordset
        ' Keeps only '在职' rows that match any of three tests: the contract ends by CEndTime, the
        ' health card expires by HCardTime, or there is no contract end and the start date is on
        ' or before datRemind. The column order matters, because RemindText reads fields 8 to 10
        ' by position.
        strSql = "select ID,Name,Sex,Birth,Phone,IDCard,Dept,OtherName,CEndTime,HealthCardTime,StartTime from Employ where (CEndTime<=" & gDatePar & CEndTime & gDatePar & " or HealthCardTime<=" & gDatePar & HCardTime & gDatePar & " or (CEndTime is null and StartTime<=" & gDatePar & datRemind & gDatePar & ")) and Worked='在职'"
        rsTemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The grid starts with one blank row. Each AddItem appends another, so the row before the
        ' new one is filled and the last row always stays empty.
        If rsTemp.RecordCount > 0 Then
            rsTemp.MoveFirst()
            ' The loop count comes from RecordCount, so it relies on the cursor reporting a real
            ' count.
            For i As Integer = 0 To rsTemp.RecordCount - 1
                selectID.Add(rsTemp.Fields(0).Value)
                Dim intRow As Integer = msgResult.Rows - 1
                msgResult.AddItem("")
                If Not IsDBNull(rsTemp.Fields(1).Value) Then
                    msgResult.TextMatrix(intRow, 1) = rsTemp.Fields(1).Value
                End If
                If Not IsDBNull(rsTemp.Fields(2).Value) Then
                    msgResult.TextMatrix(intRow, 2) = rsTemp.Fields(2).Value
                End If
                If Not IsDBNull(rsTemp.Fields(3).Value) Then
                    msgResult.TextMatrix(intRow, 3) = CountAge(rsTemp.Fields(3).Value, 1)
                End If
                If Not IsDBNull(rsTemp.Fields(4).Value) Then
                    msgResult.TextMatrix(intRow, 4) = rsTemp.Fields(4).Value
                End If
                If Not IsDBNull(rsTemp.Fields(5).Value) Then
                    msgResult.TextMatrix(intRow, 5) = rsTemp.Fields(5).Value
                End If
                If Not IsDBNull(rsTemp.Fields(6).Value) Then
                    msgResult.TextMatrix(intRow, 6) = rsTemp.Fields(6).Value
                End If
                If Not IsDBNull(rsTemp.Fields(7).Value) Then
                    msgResult.TextMatrix(intRow, 7) = rsTemp.Fields(7).Value
                End If
                msgResult.TextMatrix(intRow, 8) = RemindText(rsTemp)
                ' If RemindText finds nothing due, the new row is removed and its ID popped. This
                ' keeps selectID aligned with the grid rows.
                If msgResult.TextMatrix(intRow, 8).Trim = "" Then
                    msgResult.RemoveItem(intRow)
                    selectID.RemoveAt(selectID.Count - 1)
                End If
                rsTemp.MoveNext()
            Next
        End If
        rsTemp.Close()
    End Function
    Private Function clsEmploy()
        msgResult.Clear()
        ' Row 0 is the header and row 1 is the blank trailing row that sEmploy fills first. Column
        ' 0 gets no header or width.
        msgResult.Rows = 2
        msgResult.Cols = 9
        msgResult.ColWidth(1) = 1000
        msgResult.ColWidth(2) = 800
        msgResult.ColWidth(3) = 800
        msgResult.ColWidth(4) = 1500
        msgResult.ColWidth(5) = 1800
        msgResult.ColWidth(6) = 1000
        msgResult.ColWidth(7) = 1200
        msgResult.ColWidth(8) = 2600
        msgResult.TextMatrix(0, 1) = "员工"
        msgResult.TextMatrix(0, 2) = "性别"
        msgResult.TextMatrix(0, 3) = "年龄"
        msgResult.TextMatrix(0, 4) = "电话"
        msgResult.TextMatrix(0, 5) = "身份证号"
        msgResult.TextMatrix(0, 6) = "部门"
        msgResult.TextMatrix(0, 7) = "姓名"
        msgResult.TextMatrix(0, 8) = "备注"
        msgResult.ColAlignment(1) = 1
        msgResult.ColAlignment(2) = 1
        msgResult.ColAlignment(3) = 1
        msgResult.ColAlignment(4) = 1
        msgResult.ColAlignment(5) = 1
        msgResult.ColAlignment(6) = 1
        msgResult.ColAlignment(7) = 1
    End Function
    Private Function ReadXML()
        xmlInfo.Load(Application.StartupPath & "\set.xml")
        Dim strContr As String
        Dim ArrReg() As String
        ' The setting comes from a fixed node path: the second top-level node, its fourth child,
        ' then that node's fifth child. If it is empty, no branch runs and the cutoffs keep their
        ' earlier values.
        strContr = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(4).InnerText
        If strContr = "No" Then
            ' With "No", every cutoff is the end of today, so only items due today or earlier are
            ' listed.
            datRemind = CDate(getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now(), 1)).ToShortDateString & " 23:59:59"
            CEndTime = CDate(getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now(), 1)).ToShortDateString & " 23:59:59"
            HCardTime = CDate(getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now(), 1)).ToShortDateString & " 23:59:59"
        ElseIf strContr <> "" Then
            ' Expects "probation/contract/healthcard" day counts. For example, "30/15/7" puts
            ' datRemind at today + 30, CEndTime at today + 15 and HCardTime at today + 7, each at
            ' 23:59:59. With fewer than three parts, the indexing throws to the caller's handler.
            ArrReg = strContr.Split("/")
            datRemind = CDate(getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now(), 1)).AddDays(ArrReg(0)).ToShortDateString & " 23:59:59"
            CEndTime = CDate(getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now(), 1)).AddDays(ArrReg(1)).ToShortDateString & " 23:59:59"
            HCardTime = CDate(getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now(), 1)).AddDays(ArrReg(2)).ToShortDateString & " 23:59:59"
        End If
    End Function
    Private Function eEmploy()
        Dim ftmEmp As New frmEmploy
        ' Row 0 is the header, hence the - 1. ShowDialog blocks until the editor closes, so
        ' rwEmploy afterwards sees the saved data.
        ftmEmp.strID = selectID(msgResult.Row - 1)
        ftmEmp.ShowDialog()
    End Function
    ''' <summary>
    ''' The remark of the employee at rs's current row (fields 8 CEndTime, 9 HealthCardTime, 10
    ''' StartTime), or "" when nothing is due.
    ''' </summary>
    Private Function RemindText(ByVal rs As ADODB.Recordset) As String
        Dim str As String = ""
        If Not IsDBNull(rs.Fields(8).Value) Then
            ' A date on or before now is reported as already due; a date later than now but within
            ' the cutoff is reported as due soon. For example, a contract ending in two days with
            ' CEndTime fifteen days out gives "合同即将到期。".
            If rs.Fields(8).Value <= CEndTime Then
                If rs.Fields(8).Value <= Now() Then
                    str = "合同已经到期。"
                Else
                    str = "合同即将到期。"
                End If
            End If
        End If
        If Not IsDBNull(rs.Fields(9).Value) Then
            If rs.Fields(9).Value <= HCardTime Then
                If rs.Fields(9).Value <= Now() Then
                    str += "健康证已经到期。"
                Else
                    str += "健康证即将到期。"
                End If
            End If
        End If
        ' Probation is checked only when there is no contract end date, matching the third clause
        ' of the SQL.
        If Not IsDBNull(rs.Fields(10).Value) And IsDBNull(rs.Fields("CEndTime").Value) Then
            If rs.Fields(10).Value <= datRemind Then
                If rs.Fields(10).Value <= Now() Then
                    str += "试用期已经到期。"
                Else
                    str += "试用期即将到期。"
                End If
            End If
        End If
        Return str
    End Function
    Private Function rwEmploy()
        Dim rsTemp As New ADODB.Recordset
        Dim strSql As String
        ' This query filters by ID only, not by the date windows. An edited employee whose dates
        ' move out of range stays in the grid, possibly with an empty remark.
        strSql = "select ID,Name,Sex,Birth,Phone,IDCard,Dept,OtherName,CEndTime,HealthCardTime,StartTime from Employ where Employ.ID=" & selectID(msgResult.Row - 1)
        rsTemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rsTemp.RecordCount > 0 Then
            rsTemp.MoveFirst()
            If Not IsDBNull(rsTemp.Fields(1).Value) Then
                msgResult.TextMatrix(msgResult.Row, 1) = rsTemp.Fields(1).Value
            End If
            If Not IsDBNull(rsTemp.Fields(2).Value) Then
                msgResult.TextMatrix(msgResult.Row, 2) = rsTemp.Fields(2).Value
            End If
            If Not IsDBNull(rsTemp.Fields(3).Value) Then
                msgResult.TextMatrix(msgResult.Row, 3) = CountAge(rsTemp.Fields(3).Value, 1)
            End If
            If Not IsDBNull(rsTemp.Fields(4).Value) Then
                msgResult.TextMatrix(msgResult.Row, 4) = rsTemp.Fields(4).Value
            End If
            If Not IsDBNull(rsTemp.Fields(5).Value) Then
                msgResult.TextMatrix(msgResult.Row, 5) = rsTemp.Fields(5).Value
            End If
            If Not IsDBNull(rsTemp.Fields(6).Value) Then
                msgResult.TextMatrix(msgResult.Row, 6) = rsTemp.Fields(6).Value
            End If
            If Not IsDBNull(rsTemp.Fields(7).Value) Then
                msgResult.TextMatrix(msgResult.Row, 7) = rsTemp.Fields(7).Value
            End If
            ' The remarks are rebuilt rather than appended to the old text.
            msgResult.TextMatrix(msgResult.Row, 8) = RemindText(rsTemp)
        Else
            ' The record no longer exists, so the ID at Row - 1 and grid row Row are removed
            ' together.
            selectID.RemoveAt(msgResult.Row - 1)
            msgResult.RemoveItem(msgResult.Row)
        End If
        rsTemp.Close()
    End Function

    Private Sub frmEmpRemind_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            ' Resets the global flag when the form closes; any exception here is ignored.
            blnEmpRemind = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msgResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.Enter

    End Sub


    Private Sub msgResult_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.DblClick
        Try
            ' The header row and the blank trailing row have no ID in selectID, so double-clicking
            ' them does nothing.
            If msgResult.Row = 0 Or msgResult.Row = msgResult.Rows - 1 Then Exit Sub
            ' Editing is blocked when the sixteenth character of gUserPurview (index 15) is 0.
            If gUserPurview.Substring(15, 1) = 0 Then Exit Sub
            ' g_blnSearch is set before the editor opens, and it is not reset in this form.
            g_blnSearch = True
            Call eEmploy()
            Call rwEmploy()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
