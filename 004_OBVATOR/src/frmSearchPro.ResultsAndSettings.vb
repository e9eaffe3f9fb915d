' Fills the msgResult grid of a search form with order and procedure-step rows, and loads the
' form's print settings. GetFinishInfo lists Mechanic orders accepted between strStart and strEnd.
' getResult lists MProcedure steps chosen by the form's filters and calls getMainInfo on each row
' to add the parent order's details. clsPercent rebuilds a nine-column summary header and fills
' the rows through ResetField. The row fillers write into an existing row and then AddItem a blank
' row for the next record, so the grid must already hold a header and a blank row before they run;
' getResult also refills listMPID and listID with one entry per record. ReadXML reads print flags
' from set.xml by fixed node positions.
Partial Public Class frmSearchPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists each order accepted in the strStart–strEnd range, one grid row per record starting
    ''' below the header, ordered by FinishDate then AcceptDate; orders whose Finished value is 1 or
    ''' 4 get red text and others black, but the color is set only when FactureNO is present.
    ''' </summary>
    Private Function GetFinishInfo()
        Dim dblPercent As Double
        Dim dblPView As Double
        Dim span As TimeSpan
        Dim intTemp As Integer = 0
        Dim intFinish As Integer = 0
        Dim rstTemp As New ADODB.Recordset
        Dim strSql As String
        strSql = "select * from Mechanic where AcceptDate>=" & gDatePar & strStart & gDatePar & " and AcceptDate<=" & gDatePar & strEnd & gDatePar & ""
        ' Unless the character at position 29 of gUserPurview is 1, orders from hospitals flagged
        ' isvip = 1 are left out.
        If gUserPurview.Substring(29, 1) <> 1 Then strSql &= " and HName in (select Name from hospital where isvip <> 1) "
        strSql &= getQueryLimitMID()
        strSql &= " order by FinishDate,AcceptDate"
        rstTemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rstTemp.RecordCount > 0 Then
            Dim I As Integer = 0
            Dim intIndex As Integer = 0
            Dim strNote As String = ""
            Dim datGet As Date = Now
            Dim datRes As Date = Now
            Dim datSend As Date = Now
            Dim datEnd As Date
            For I = 0 To rstTemp.RecordCount - 1
                ' The three dates are reset to Now for every record, so a null AcceptDate,
                ' DeliverDate or FinishDate makes the matching duration start or end at the
                ' current time.
                datGet = Now
                datRes = Now
                datSend = Now
                If IsDBNull(rstTemp.Fields("FactureNO").Value) = False Then
                    If IsDBNull(rstTemp.Fields("Finished").Value) = False Then
                        If rstTemp.Fields("Finished").Value = 1 Or rstTemp.Fields("Finished").Value = 4 Then
                            intFinish += 1
                            msgResult.Row = I + 1 + intIndex
                            msgResult.CellForeColor = Color.Red
                        Else
                            intTemp += 1
                            msgResult.Row = I + 1 + intIndex
                            msgResult.CellForeColor = Color.Black
                        End If
                    Else
                        intTemp += 1
                        msgResult.Row = I + 1 + intIndex
                        msgResult.CellForeColor = Color.Black
                    End If
                    msgResult.TextMatrix(I + 1 + intIndex, 1) = rstTemp.Fields("FactureNO").Value
                End If
                If IsDBNull(rstTemp.Fields("HName").Value) = False Then msgResult.TextMatrix(I + 1 + intIndex, 2) = rstTemp.Fields("HName").Value
                If IsDBNull(rstTemp.Fields("DName").Value) = False Then msgResult.TextMatrix(I + 1 + intIndex, 3) = rstTemp.Fields("DName").Value
                If IsDBNull(rstTemp.Fields("PName").Value) = False Then msgResult.TextMatrix(I + 1 + intIndex, 4) = rstTemp.Fields("PName").Value
                If IsDBNull(rstTemp.Fields("AcceptDate").Value) = False Then msgResult.TextMatrix(I + 1 + intIndex, 5) = rstTemp.Fields("AcceptDate").Value : datGet = rstTemp.Fields("AcceptDate").Value
                If IsDBNull(rstTemp.Fields("DeliverDate").Value) = False Then msgResult.TextMatrix(I + 1 + intIndex, 6) = rstTemp.Fields("DeliverDate").Value : datRes = rstTemp.Fields("DeliverDate").Value
                If IsDBNull(rstTemp.Fields("FinishDate").Value) = False Then msgResult.TextMatrix(I + 1 + intIndex, 7) = rstTemp.Fields("FinishDate").Value : datSend = rstTemp.Fields("FinishDate").Value
                If IsDBNull(rstTemp.Fields("Remark").Value) = False Then msgResult.TextMatrix(I + 1 + intIndex, 8) = rstTemp.Fields("Remark").Value
                ' Column 9 is the time from acceptance to finish, with zero parts left out and a
                ' negative span giving an empty cell: accepted at 09:00 and finished two days
                ' later at 14:30 gives 2天5时30分, while exactly three days gives only 3天.
                datEnd = getDateAndTime(modGlobalFunction.[getType].type_Datetime, datSend, 1)
                span = datEnd.Subtract(datGet)
                strSql = ""
                If span.Days > 0 Then strSql = span.Days & "天"
                If span.Hours > 0 Then strSql &= span.Hours & "时"
                If span.Minutes > 0 Then strSql &= span.Minutes & "分"
                msgResult.TextMatrix(I + 1 + intIndex, 9) = strSql
                ' Column 10 uses the same format for the time from DeliverDate to finish.
                datEnd = getDateAndTime(modGlobalFunction.[getType].type_Datetime, datSend, 1)
                span = datEnd.Subtract(datRes)
                strSql = ""
                If span.Days > 0 Then strSql = span.Days & "天"
                If span.Hours > 0 Then strSql &= span.Hours & "时"
                If span.Minutes > 0 Then strSql &= span.Minutes & "分"
                msgResult.TextMatrix(I + 1 + intIndex, 10) = strSql
                ' Column 11 shows what GetFirstRecord returns for the departments of this order's
                ' steps whose FTime is later than ETime.
                msgResult.TextMatrix(I + 1 + intIndex, 11) = GetFirstRecord("select Distinct DName from MProcedure where MID=" & rstTemp.Fields("ID").Value & " and FTime>ETime", 0, 1)
                ' The blank row added here is the target for the next record, and one trailing
                ' blank row stays after the last record.
                msgResult.AddItem("")
                rstTemp.MoveNext()
                ' DoEvents keeps the form responsive on long result sets, but lets other UI events
                ' run while the recordset is still open.
                System.Windows.Forms.Application.DoEvents()
            Next
        End If
        rstTemp.Close()
    End Function

    ''' <summary>
    ''' Fills the summary rows by department through SDept when cboItem reads 按部门统计 (by department),
    ''' otherwise by employee through SEmp with the txtField text.
    ''' </summary>
    Private Function ResetField()
        If cboItem.Text = "按部门统计" Then
            SDept()
        Else
            SEmp(txtField.Text)
        End If
    End Function

    ''' <summary>
    ''' Lists MProcedure steps into the grid, one row per step. Each step ID goes to listMPID and
    ''' its order ID (MID) to listID, with 0 for a null, so list index k matches the k-th row
    ''' written. Without strBoxColor the query comes from the form filters; with it, the query is
    ''' replaced by one for the unfinished steps of the txtField department.
    ''' </summary>
    Private Function getResult(Optional ByVal strBoxColor As String = "")
        Dim intTemp As Integer = 0
        Dim datFTime1 As Date = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
        Dim datFTime2 As Date = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
        Dim datETime1 As Date = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
        Dim datETime2 As Date = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
        Dim rstTemp As New ADODB.Recordset
        listMPID.Clear()
        listID.Clear()
        Dim strSql As String
        Dim strOrder As String = ""
        Dim span As TimeSpan
        strSql = "select ID,MID,DName,EName,OTime,Assessor,FTime from MProcedure where ID>0 "
        ' A blank txtField or 全部 (all) adds no department or employee filter; in employee mode the
        ' name is taken from cboEmp.
        If txtField.Text <> "" And txtField.Text <> "全部" Then
            If cboItem.Text = "按部门统计" Then
                strSql &= " and DName='" & txtField.Text.Replace("'", "''") & "'"
            Else
                strSql &= " and EName='" & cboEmp.Text.Replace("'", "''") & "'"
            End If
        End If
        If cboHName.Text <> "" Then
            strSql = strSql & " and MID in (select ID from Mechanic where HName='" & cboHName.Text.Replace("'", "''") & "')"
        End If
        ' The IsFinished filter applies only when exactly one of the two boxes is checked; both or
        ' neither return finished and unfinished steps alike.
        If chkIsDeptFinish.Checked = True And chkUnDeptFinish.Checked = False Then
            strSql = strSql & " and IsFinished=1"
        ElseIf chkIsDeptFinish.Checked = False And chkUnDeptFinish.Checked = True Then
            strSql = strSql & " and IsFinished=0"
        End If
        ' Index 0 of cboTimeKind applies the date range to STime, and any other index applies it
        ' to FTime.
        If cboTimeKind.SelectedIndex = 0 Then
            strOrder = "STime"
        Else
            strOrder = "FTime"
        End If
        strSql = strSql & " and " & strOrder & ">=" & gDatePar & strStart & gDatePar & " and " & strOrder & "<=" & gDatePar & strEnd & gDatePar

        If chkShowDelay.Checked = True Then
            strSql = strSql & " and FTime>ETime"
        End If
        If gUserPurview.Substring(29, 1) <> 1 Then strSql &= " and mid in (select id from mechanic where hname in(select name from hospital where isvip <> 1) ) "
        ' Any Mechanic.id in the clause from getQueryLimitMID is rewritten to mid, so it refers to
        ' this table's MID column.
        strSql &= getQueryLimitMID.Replace("Mechanic.id", "mid")
        strSql &= " order by DName,EName,ID"

        ' The box-color query drops everything built above, including the date range, the checkbox
        ' filters and the ordering; only the purview and getQueryLimitMID limits are added back.
        If strBoxColor <> "" Then
            strSql = "select ID,MID,DName,EName,OTime,Assessor,FTime from MProcedure  where Isfinished=0 and DName='" & txtField.Text.Replace("'", "''") & "' and MID in (select ID from Mechanic where BoxColor='" & strBoxColor.Replace("'", "''") & "'"
            If cboCountry.Text <> "" Then strSql &= " and HName in (select Name from Hospital where HCountry ='" & cboCountry.Text.Replace("'", "''") & "')"
            If cboArea.Text <> "" Then
                strSql &= " and area='" & cboArea.Text.Replace("'", "''") & "'"
            End If
            If cboHospital.Text <> "" Then
                strSql &= " and HName='" & cboHospital.Text.Replace("'", "''") & "'"
            End If
            ' This parenthesis closes the Mechanic subquery, so country, area and hospital filter
            ' orders, not steps.
            strSql &= ")"
            If gUserPurview.Substring(29, 1) <> 1 Then strSql = strSql & " and mid in (select id from mechanic where hname in(select name from hospital where isvip <> 1) ) "
            strSql = strSql & getQueryLimitMID.Replace("Mechanic.id", "mid")
        End If
        rstTemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rstTemp.RecordCount > 0 Then
            Dim I As Integer
            ' Fields are read by position: 0 ID, 1 MID, 2 DName, 3 EName, 4 OTime, 5 Assessor, 6
            ' FTime; reordering the select list in either query shifts every cell.
            For I = 0 To rstTemp.RecordCount - 1
                intTemp = 0
                If IsDBNull(rstTemp.Fields(0).Value) = False Then
                    listMPID.Add(rstTemp.Fields(0).Value)
                Else
                    listMPID.Add(0)
                End If
                If IsDBNull(rstTemp.Fields(1).Value) = False Then
                    listID.Add(rstTemp.Fields(1).Value)
                Else
                    listID.Add(0)
                End If

                ' Each record goes into the grid's last row, which must be blank before the first
                ' record; the AddItem below supplies the next one.
                If IsDBNull(rstTemp.Fields(2).Value) = False Then msgResult.TextMatrix((msgResult.Rows - 1), 1) = rstTemp.Fields(2).Value
                If IsDBNull(rstTemp.Fields(4).Value) = False Then
                    ' Columns 4 and 5 show OTime and FTime in month-day-time form, or the current
                    ' time when null, and the same values feed the column 7 duration.
                    msgResult.TextMatrix((msgResult.Rows - 1), 4) = getDateAndTime(modGlobalFunction.[getType].type_MonthDayTime, rstTemp.Fields(4).Value, 1) : datFTime1 = rstTemp.Fields(4).Value
                Else
                    msgResult.TextMatrix((msgResult.Rows - 1), 4) = getDateAndTime(modGlobalFunction.[getType].type_MonthDayTime, Now, 1) : datFTime1 = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
                End If
                If IsDBNull(rstTemp.Fields(6).Value) = False Then
                    msgResult.TextMatrix((msgResult.Rows - 1), 5) = getDateAndTime(modGlobalFunction.[getType].type_MonthDayTime, rstTemp.Fields(6).Value, 1)
                Else
                    msgResult.TextMatrix((msgResult.Rows - 1), 5) = getDateAndTime(modGlobalFunction.[getType].type_MonthDayTime, Now, 1)
                End If
                If IsDBNull(rstTemp.Fields(3).Value) = False Then msgResult.TextMatrix((msgResult.Rows - 1), 6) = rstTemp.Fields(3).Value
                If IsDBNull(rstTemp.Fields(5).Value) = False Then msgResult.TextMatrix((msgResult.Rows - 1), 8) = rstTemp.Fields(5).Value
                If IsDBNull(rstTemp.Fields(6).Value) = False Then
                    datETime1 = rstTemp.Fields(6).Value
                Else
                    datETime1 = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
                End If
                ' datFTime2 and datETime2 are reset to now for each record. If the order has no
                ' InputDate or no Mechanic row is found, datFTime2 stays at now.
                datFTime2 = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1) : datETime2 = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
                ' getMainInfo fills order columns 2, 3, 8, 10, 12 and 13 of the current row and
                ' returns InputDate and finishDate through the two ByRef dates.
                getMainInfo(rstTemp.Fields(1).Value, datFTime2, datETime2)

                strSql = "select ID from MPRecord where IsFinished=0 and MPID=" & rstTemp.Fields(0).Value & ""
                ' Column 11 is the count of this step's MPRecord rows with IsFinished=0, taken by
                ' countKind.
                intTemp = countKind(strSql)
                msgResult.TextMatrix((msgResult.Rows - 1), 11) = intTemp.ToString
                ' Column 9 is the order's time from InputDate to finishDate, or to now when
                ' unfinished, in the same day/hour/minute format.
                span = datETime2.Subtract(datFTime2)

                strSql = ""
                If span.Days > 0 Then
                    strSql = span.Days & "天"
                End If
                If span.Hours > 0 Then
                    strSql = strSql & span.Hours & "时"
                End If
                If span.Minutes > 0 Then
                    strSql = strSql & span.Minutes & "分"
                End If
                msgResult.TextMatrix((msgResult.Rows - 1), 9) = strSql

                ' Column 7 is the step's own duration from OTime to FTime; OTime 08:00 and FTime
                ' 10:45 on the same day give 2时45分.
                span = datETime1.Subtract(datFTime1)

                strSql = ""
                If span.Days > 0 Then
                    strSql = span.Days & "天"
                End If
                If span.Hours > 0 Then
                    strSql = strSql & span.Hours & "时"
                End If
                If span.Minutes > 0 Then
                    strSql = strSql & span.Minutes & "分"
                End If
                msgResult.TextMatrix((msgResult.Rows - 1), 7) = strSql

                msgResult.AddItem("")
                rstTemp.MoveNext()
                System.Windows.Forms.Application.DoEvents()
            Next
        End If
        rstTemp.Close()
    End Function

    ''' <summary>
    ''' Looks up a step's parent order and copies its details into the grid's last row, so it must
    ''' run before the caller's AddItem; when no order matches, only the status column is written
    ''' and the ByRef dates keep the caller's values.
    ''' </summary>
    Private Function getMainInfo(ByVal intID As Integer, ByRef datGet As Date, ByRef datSend As Date)
        Dim strFactureNo As String
        Dim intTemp As Integer = 0
        Dim rstTemp As New ADODB.Recordset
        Dim strSql As String
        strSql = "select * from Mechanic where ID=" & intID & getQueryLimitMID() & ""
        rstTemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rstTemp.RecordCount > 0 Then
            If IsDBNull(rstTemp.Fields("FactureNo").Value) = False Then msgResult.TextMatrix(msgResult.Rows - 1, 2) = rstTemp.Fields("FactureNo").Value
            If IsDBNull(rstTemp.Fields("Finished").Value) = False Then intTemp = rstTemp.Fields("Finished").Value
            If IsDBNull(rstTemp.Fields("AcceptDate").Value) = False Then msgResult.TextMatrix(msgResult.Rows - 1, 3) = rstTemp.Fields("AcceptDate").Value

            If IsDBNull(rstTemp.Fields("DeliverDate").Value) = False Then msgResult.TextMatrix(msgResult.Rows - 1, 8) = getDateAndTime(modGlobalFunction.[getType].type_MonthDayTime, (rstTemp.Fields("DeliverDate").Value), 1)
            If IsDBNull(rstTemp.Fields("InputDate").Value) = False Then datGet = rstTemp.Fields("InputDate").Value
            ' An order with no finishDate counts as finishing now, so its duration keeps growing
            ' until it is finished.
            If IsDBNull(rstTemp.Fields("finishDate").Value) = False Then datSend = rstTemp.Fields("finishDate").Value Else datSend = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
            If IsDBNull(rstTemp.Fields("DName").Value) = False Then msgResult.TextMatrix(msgResult.Rows - 1, 12) = rstTemp.Fields("DName").Value
            If IsDBNull(rstTemp.Fields("PName").Value) = False Then msgResult.TextMatrix(msgResult.Rows - 1, 13) = rstTemp.Fields("PName").Value
        End If
        rstTemp.Close()
        ' A Finished value of 0 or 4, or no matching order, gives 制作中 (in production); any other
        ' value gives 已交货 (delivered).
        If intTemp = 0 Or intTemp = 4 Then
            msgResult.TextMatrix(msgResult.Rows - 1, 10) = "制作中"
        Else
            msgResult.TextMatrix(msgResult.Rows - 1, 10) = "已交货"
        End If
    End Function

    ''' <summary>
    ''' Rebuilds cmbSaleMan from the distinct OtherName values of staff not marked 离职 (resigned) in
    ''' newdept departments with IsExist not 1 and IsSalesMan 1; on an error a message box shows it
    ''' and the list keeps what was added before the failure.
    ''' </summary>
    Private Sub FillSaleMan()
        cmbSaleMan.Items.Clear()
        Dim strSql As String = ""
        Dim I As Integer = 0
        Dim dtEmp As DataTable = New DataTable
        Try
            strSql = "select Distinct isnull(OtherName,'') OtherName from employ where  Worked<>'离职' And Dept in(select DName  from newdept where IsExist <>1 and IsSalesMan =1)"
            dtEmp = DataS(strSql)
            For I = 0 To dtEmp.Rows.Count - 1
                cmbSaleMan.Items.Add(dtEmp.Rows(I)("othername").ToString)
            Next
        Catch ex As Exception
            MsgBox(ex.Message & "|填充业务员时 发生错误")
        End Try
    End Sub


    Private Function ReadXML()
        ' With no resolver, Load does not fetch external DTDs or entities referenced from set.xml.
        xmlInfo.XmlResolver = Nothing
        xmlInfo.Load(Application.StartupPath & "\set.xml")
        ' Values are read by position: ChildNodes.Item(1) is the second top-level node, usually
        ' the root after the XML declaration, and every index counts comment nodes too. Adding,
        ' removing or reordering a node in set.xml shifts these reads, and a missing position
        ' returns Nothing, so InnerText throws.
        strFValue3 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText
        printcard = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(11).InnerText
        printper = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(12).InnerText
        printcode = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(14).InnerText
        printreport = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(15).InnerText

    End Function

    ''' <summary>
    ''' Resets the grid to a header row, one blank row and nine columns, writes the summary headers,
    ''' then fills the rows through ResetField.
    ''' </summary>
    Private Function clsPercent()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 9
        msgResult.ColWidth(1) = 1500
        msgResult.ColWidth(2) = 1500
        msgResult.ColWidth(3) = 1500
        msgResult.ColWidth(4) = 1500
        msgResult.ColWidth(5) = 1500
        msgResult.ColWidth(6) = 1500
        msgResult.ColWidth(7) = 1500
        msgResult.ColWidth(8) = 1500

        ' In department mode column 0 is hidden by zero width and column 1 holds the department;
        ' in employee mode column 0 shows the department and column 1 the employee.
        If cboItem.Text = "按部门统计" Then
            msgResult.ColWidth(0) = 0
            msgResult.TextMatrix(0, 1) = "部门名称"
        Else
            msgResult.ColWidth(0) = 1500
            msgResult.TextMatrix(0, 0) = "部门名称"
            msgResult.TextMatrix(0, 1) = "员工姓名"
        End If
        ' Headers: total teeth, overdue teeth, overdue rate (%), internal returns and their pass
        ' rate (%), external returns and their pass rate (%).
        msgResult.TextMatrix(0, 2) = "总牙数"
        msgResult.TextMatrix(0, 3) = "超时牙数"
        msgResult.TextMatrix(0, 4) = "超时率(%)"
        msgResult.TextMatrix(0, 5) = "内返牙数"
        msgResult.TextMatrix(0, 6) = "内返合格率(%)"
        msgResult.TextMatrix(0, 7) = "外返牙数"
        msgResult.TextMatrix(0, 8) = "外返合格率(%)"
        msgResult.ColAlignment(1) = 1
        msgResult.ColAlignment(2) = 1
        msgResult.ColAlignment(3) = 1
        ResetField()
    End Function


End Class
