Imports System.Collections.Generic

Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

#Region "查询"
    '条件：strCond 中的 ? 换成下一个参数名 @pN
    Private Sub AddCondition(ByRef strWhere As String, ByVal lstPar As List(Of Object), ByVal strCond As String, ByVal value As Object)
        ' The placeholder takes the list's current count, so names run @p0, @p1 and so on,
        ' matching list positions. Every "?" in strCond gets that same name. Example: with two
        ' values already listed, "n.WareName=?" becomes " and n.WareName=@p2".
        strWhere &= " and " & strCond.Replace("?", "@p" & lstPar.Count)
        ' The value is added only after the name is built, so the name equals its index; swapping
        ' these two lines would shift every name one place.
        lstPar.Add(value)
    End Sub

    '查询时间：某一天为当天 00:00:00 到 23:59:59，一段时间为所选两天的整天；结束早于开始时返回 False
    Private Function SetSearchTime() As Boolean
        ' The range mode takes both picker dates; the single-day mode uses dtpDate for both
        ' bounds.
        If radDates.Checked = True Then
            ' datS and datEnd are form-level strings shared with sSalesman, which puts them into
            ' its SQL, and with the CDate conditions below. The appended times cover whole days:
            ' the same date in both pickers gives 00:00:00 to 23:59:59 of that day.
            datS = getDateAndTime([getType].type_Smalldate, dtpStart.Value, 1) & " 00:00:00"
            datEnd = getDateAndTime([getType].type_Smalldate, dtpEnd.Value, 1) & " 23:59:59"
            ' The strings are compared as dates. Example: a start one day after the end returns
            ' False, and the caller leaves before clearing anything.
            If CDate(datS) > CDate(datEnd) Then
                MsgBox("请选择正确的时间！")
                Return False
            End If
        Else
            datS = getDateAndTime([getType].type_Smalldate, dtpDate.Value, 1) & " 00:00:00"
            datEnd = getDateAndTime([getType].type_Smalldate, dtpDate.Value, 1) & " 23:59:59"
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each category builds a WHERE clause with named parameters and fills msgResult through its
    ''' own loader. selectID and listColName are refilled per search and read later by the context
    ''' menus.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim strWhere As String = ""
            Dim lstPar As New List(Of Object)
            Dim blnTime As Boolean = True
            ' The time filter is on by default; only the employee and hospital searches let the
            ' checkbox turn it off, and then datS and datEnd keep their earlier values.
            If cboSearchClass.Text = "员工查询" Or cboSearchClass.Text = "医院客户查询" Then blnTime = chkUseTime.Checked
            If blnTime Then
                ' On a bad range the grid and selectID keep the previous results; the Finally
                ' block still resets the cursor.
                If Not SetSearchTime() Then Exit Sub
            End If
            ' Grid row r corresponds to selectID(r - 1), which the context menus below rely on.
            selectID.Clear()
            listColName.Clear()
            strSeqKind = ""
            ' The Finally block restores the cursor, even on an error.
            Me.Cursor = Cursors.WaitCursor
            Select Case cboSearchClass.Text
                Case "领料申请"
                    clsPJBooking()
                    AddCondition(strWhere, lstPar, "n.BDate>=?", CDate(datS))
                    AddCondition(strWhere, lstPar, "n.BDate<=?", CDate(datEnd))
                    ' Blank and "全部" both mean no filter; the kind filter works through a subquery
                    ' on PJ.
                    If cboWKind.Text <> "" And cboWKind.Text <> "全部" Then AddCondition(strWhere, lstPar, "n.WareName in (select Name from PJ where Kind=?)", cboWKind.Text)
                    If cboWName.Text <> "" And cboWName.Text <> "全部" Then AddCondition(strWhere, lstPar, "n.WareName=?", cboWName.Text)
                    If cboWDept.Text <> "" Then AddCondition(strWhere, lstPar, "n.PName=?", cboWDept.Text)
                    If cboWEmp.Text <> "" Then AddCondition(strWhere, lstPar, "n.Person=?", cboWEmp.Text)
                    ' The filtered ID query and its parameters go to ParamIDList, and its result
                    ' becomes the IN list. The display query passed to sPJBooking therefore holds
                    ' no @p names.
                    strSQLQuery = "select NeedBooking.ID,WareName,WareType,Num,RealNum,(select top 1 Unit from Unit where Unit.ID=NeedBooking.UnitID)," & _
                                  "PName,Person,BDate,RPerson,RDate,Saled,Remark from NeedBooking where NeedBooking.ID in (" & _
                                  ParamIDList("select n.ID from NeedBooking n where 1=1" & strWhere, lstPar.ToArray) & ")"
                    ' Thirteen names, one per selected column in the same order; the unit subquery
                    ' is listed as UnitID.
                    listColName.AddRange(New String() {"NeedBooking.ID", "WareName", "WareType", "Num", "RealNum", "UnitID", "PName", "Person", "BDate", "RPerson", "RDate", "Saled", "Remark"})
                    sPJBooking(strSQLQuery & " order by BDate")
                Case "员工查询"
                    clsEmploy()
                    ' "全部查询" adds no Worked condition, so both in-service and departed employees
                    ' are listed.
                    If cboItem.Text = "在职员工" Then AddCondition(strWhere, lstPar, "Worked=?", "在职")
                    If cboItem.Text = "离职员工" Then AddCondition(strWhere, lstPar, "Worked=?", "离职")
                    If blnTime Then
                        AddCondition(strWhere, lstPar, "StartTime>=?", CDate(datS))
                        AddCondition(strWhere, lstPar, "StartTime<=?", CDate(datEnd))
                    End If
                    If cboBigDept.Text <> "" And cboBigDept.Text <> "全部" Then AddCondition(strWhere, lstPar, "BigDept=?", cboBigDept.Text)
                    If cboDept.Text <> "" Then AddCondition(strWhere, lstPar, "Dept=?", cboDept.Text)
                    ' Wrapping in % gives a substring match. Example: "123" matches "4123567".
                    If txtIDNo.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "IDCard like ?", "%" & txtIDNo.Text.Trim & "%")
                    If txtETel.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "Phone like ?", "%" & txtETel.Text.Trim & "%")
                    If txtOtherName.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "OtherName like ?", "%" & txtOtherName.Text.Trim & "%")
                    If txtEmpCode.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "Name like ?", "%" & txtEmpCode.Text.Trim & "%")
                    '工号 Name（员工卡上的条码），姓名 OtherName；表中没有的栏目为空
                    strSQLQuery = "select Employ.ID,Name,OtherName,Sex,Birth,NULL,Phone,NULL,IDCard,NULL,NULL,Dept,StartTime,NULL,NULL,StartTime,NULL,CEndTime,BigDept " & _
                                  "from Employ where Employ.ID in (" & ParamIDList("select ID from Employ where 1=1" & strWhere, lstPar.ToArray) & ")"
                    ' Nineteen names for nineteen selected columns; the NULL columns are given
                    ' existing column names, mostly Employ.ID, so the positions line up.
                    listColName.AddRange(New String() {"Employ.ID", "Name", "OtherName", "Sex", "Birth", "Employ.ID", "Phone", "Employ.ID", "IDCard", "Employ.ID", "Employ.ID", "Dept", "StartTime", "StartTime", "Employ.ID", "StartTime", "Employ.ID", "CEndTime", "BigDept"})
                    sEmploy(strSQLQuery & " order by Dept,OtherName")
                Case "医院客户查询"
                    clsHospital()
                    ' The settings are read again on every search. A null setting becomes "" and
                    ' then 0 through Val, which turns the red marking in sHospital off. With no
                    ' settings row, the fields keep their earlier values.
                    Dim dtSet As DataTable = DataS("select Value1,Value2,Value4 from SystemSet where kind='hospitalSet'")
                    If dtSet.Rows.Count > 0 Then
                        NewHospital = Val(dtSet.Rows(0)(0) & "")
                        NewDoctor = Val(dtSet.Rows(0)(1) & "")
                        DiffDay = Val(dtSet.Rows(0)(2) & "")
                    End If
                    If blnTime Then
                        AddCondition(strWhere, lstPar, "h.Entrytime>=?", CDate(datS))
                        AddCondition(strWhere, lstPar, "h.Entrytime<=?", CDate(datEnd))
                    End If
                    If txtHospitalCode.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "h.NameCode like ?", "%" & txtHospitalCode.Text.Trim & "%")
                    If txtHospital.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "h.Name like ?", "%" & txtHospital.Text.Trim & "%")
                    If txtDoctor.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "h.ID in (select HID from Doctor where Name like ?)", "%" & txtDoctor.Text.Trim & "%")
                    ' The explicit name is built from lstPar.Count before AddCondition adds the
                    ' value, so it matches the name that replaces "?". Example: with three values
                    ' listed, both become @p3 and share one value.
                    If txtPhone.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "(h.Tel like ? or h.ID in (select HID from Doctor where Phone like @p" & lstPar.Count & "))", "%" & txtPhone.Text.Trim & "%")
                    If txtTel.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "h.ID in (select HID from Doctor where Mobile like ?)", "%" & txtTel.Text.Trim & "%")
                    If txtSalesMan.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "h.Salesman like ?", "%" & txtSalesMan.Text.Trim & "%")
                    If cboArea1.Text <> "" Then AddCondition(strWhere, lstPar, "h.Area=?", cboArea1.Text)
                    If cboArea.Text <> "" Then AddCondition(strWhere, lstPar, "h.Province=?", cboArea.Text)
                    If cboCity.Text <> "" Then AddCondition(strWhere, lstPar, "h.City=?", cboCity.Text)
                    If cboCounty.Text <> "" Then AddCondition(strWhere, lstPar, "h.County=?", cboCounty.Text)
                    If cboCusKind.Text <> "" Then AddCondition(strWhere, lstPar, "h.CusKind=?", cboCusKind.Text)
                    '正式、意向、休眠客户：勾选的类型（都不勾为全部）
                    Dim lstKind As New List(Of String)
                    If chkNormal.Checked Then lstKind.Add("正式客户")
                    If chkInterest.Checked Then lstKind.Add("意向客户")
                    If chkLost.Checked Then lstKind.Add("休眠客户")
                    If lstKind.Count > 0 Then
                        Dim strKind As String = ""
                        For Each s As String In lstKind
                            ' Each kind gets the next name and its value straight away, so they
                            ' stay in step. Example: two values listed and 正式 and 休眠 checked give
                            ' "@p2,@p3".
                            strKind &= IIf(strKind = "", "", ",") & "@p" & lstPar.Count
                            lstPar.Add(s)
                        Next
                        strWhere &= " and isnull(h.BelongsType,'正式客户') in (" & strKind & ")"
                    End If
                    ' Character 30 of gUserPurview must be "1" to see VIP hospitals. A purview
                    ' shorter than 30 characters throws, and the Catch below reports it.
                    If gUserPurview.Substring(29, 1) <> "1" Then strWhere &= " and isnull(h.IsVip,0)<>1"
                    ' Hospitals with IsExist = 1 are always excluded; the same ID list serves both
                    ' column layouts below.
                    Dim strIn As String = ParamIDList("select h.ID from Hospital h where isnull(h.IsExist,0)<>1" & strWhere, lstPar.ToArray)
                    ' With doctors, the left join gives one row per doctor, and a hospital without
                    ' doctors still appears once with empty doctor fields.
                    If chkShowDoctor.Checked Then
                        ' Field 2 must stay h.Name, because sHospital uses it to colour names and
                        ' to look up the earliest AcceptDate. MaxTime is the latest AcceptDate for
                        ' the same name, and Address and MaxTime are read by name.
                        strSQLQuery = "select h.ID,h.NameCode,h.Name,h.Area,d.Name,d.Sex,d.Phone,d.Mobile,h.Salesman,h.CusKind,h.City,h.HCountry,h.PayKind,h.Address," & _
                                      "(select max(AcceptDate) from Mechanic where HName=h.Name) MaxTime from Hospital h left join Doctor d on d.HID=h.ID where h.ID in (" & strIn & ")"
                    Else
                        ' NULLs take the doctor positions so sHospital fills the same columns; the
                        ' phone column shows the hospital's Tel instead.
                        strSQLQuery = "select h.ID,h.NameCode,h.Name,h.Area,NULL,NULL,h.Tel,NULL,h.Salesman,h.CusKind,h.City,h.HCountry,h.PayKind,h.Address," & _
                                      "(select max(AcceptDate) from Mechanic where HName=h.Name) MaxTime from Hospital h where h.ID in (" & strIn & ")"
                    End If
                    ' Sixteen names that line up with grid columns 0 to 15 rather than with the
                    ' fields: h.Entrytime at index 9 matches the column sHospital reserves for the
                    ' earliest AcceptDate.
                    listColName.AddRange(New String() {"h.ID", "h.NameCode", "h.Name", "h.Area", "h.ID", "h.ID", "h.Tel", "h.ID", "h.Salesman", "h.Entrytime", "h.CusKind", "h.City", "h.HCountry", "h.PayKind", "h.Address", "MaxTime"})
                    sHospital(strSQLQuery & " order by h.Area,h.Name")
                Case "业务员考核"
                    clsSalesMan(cboItem.SelectedIndex)
                    ' Index 0 ("每日报") asks sSalesman for the detail rows; any other index,
                    ' including -1, asks for the per-salesman summary. Both use datS and datEnd
                    ' set above.
                    sSalesman(IIf(cboItem.SelectedIndex = 0, "0", "1"))
                Case "试戴颌架查询"
                    clsTryShelf()
                    ' Index 1 filters on BackTime, so unreturned articulators, whose BackTime is
                    ' null, drop out; any other index filters on SendTime.
                    Dim strTime As String = IIf(cboTryShelfTKind.SelectedIndex = 1, "t.BackTime", "t.SendTime")
                    AddCondition(strWhere, lstPar, strTime & ">=?", CDate(datS))
                    AddCondition(strWhere, lstPar, strTime & "<=?", CDate(datEnd))
                    If txtUseRecordFNo.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "m.FactureNo like ?", "%" & txtUseRecordFNo.Text.Trim & "%")
                    ' Each pair of boxes filters only when exactly one is checked; both or neither
                    ' adds no condition.
                    If chkShelfBack.Checked And Not chkShelfUnBack.Checked Then strWhere &= " and t.BackTime is not null"
                    If chkShelfUnBack.Checked And Not chkShelfBack.Checked Then strWhere &= " and t.BackTime is null"
                    ' isnull turns a missing TryState into 0, so such rows count as not 3.
                    If chkBInBack.Checked And Not chkBInUnBack.Checked Then strWhere &= " and isnull(m.TryState,0)=3"
                    If chkBInUnBack.Checked And Not chkBInBack.Checked Then strWhere &= " and isnull(m.TryState,0)<>3"
                    ' The NULL at field 9 leaves grid column 9 empty. BackTime lands in column 8
                    ' and the status text in column 10, which mnuShelfBack updates later.
                    strSQLQuery = "select t.ID,m.FactureNo,m.HName,m.DName,m.Area,m.SendMan,t.SendTime,t.SendPerson,t.BackTime,NULL," & _
                                  "case when t.BackTime is null then '颌架未回' else '颌架已回' end from MTryShelf t join Mechanic m on m.ID=t.MID where t.ID in (" & _
                                  ParamIDList("select t.ID from MTryShelf t join Mechanic m on m.ID=t.MID where 1=1" & strWhere, lstPar.ToArray) & ")"
                    sTryShelf(strSQLQuery & " order by t.SendTime")
                Case "使用记录查询"
                    ' Index 0 reads Log, index 1 reads BookingInLog, and any other index reads
                    ' OperatLog. The six, seven and five selected columns match the counts
                    ' sOperatLog copies for these indexes.
                    clsOperatLog(cboItem.SelectedIndex)
                    Select Case cboItem.SelectedIndex
                        Case 0
                            AddCondition(strWhere, lstPar, "l.Start>=?", CDate(datS))
                            AddCondition(strWhere, lstPar, "l.Start<=?", CDate(datEnd))
                            If cboWDept.Text <> "" Then AddCondition(strWhere, lstPar, "e.Dept=?", cboWDept.Text)
                            If cboWEmp.Text <> "" Then AddCondition(strWhere, lstPar, "e.OtherName=?", cboWEmp.Text)
                            ' The left join keeps log rows whose Pid matches no employee, with
                            ' blank department and name. This loader adds nothing to selectID, so
                            ' the row menus do nothing here.
                            strSQLQuery = "select e.Dept,e.OtherName,l.Start,l.CEnd,l.ComputerName,l.Version from Log l left join Employ e on e.ID=l.Pid where l.id in (" & _
                                          ParamIDList("select l.id from Log l left join Employ e on e.ID=l.Pid where 1=1" & strWhere, lstPar.ToArray) & ") order by l.Start"
                        Case 1
                            AddCondition(strWhere, lstPar, "b.WorkTime>=?", CDate(datS))
                            AddCondition(strWhere, lstPar, "b.WorkTime<=?", CDate(datEnd))
                            If cboOperatKind.Text <> "" Then AddCondition(strWhere, lstPar, "b.WorkContent=?", cboOperatKind.Text)
                            If txtUseRecordFNo.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "b.FactureNo like ?", "%" & txtUseRecordFNo.Text.Trim & "%")
                            If cboWDept.Text <> "" Then AddCondition(strWhere, lstPar, "b.EName in (select OtherName from Employ where Dept=?)", cboWDept.Text)
                            If cboWEmp.Text <> "" Then AddCondition(strWhere, lstPar, "b.EName=?", cboWEmp.Text)
                            ' The department comes from the first employee whose OtherName equals
                            ' the log's EName.
                            strSQLQuery = "select (select top 1 Dept from Employ where OtherName=b.EName),b.EName,b.WorkTime,b.WorkContent,b.FactureNo,b.ChageReason,b.Content from BookingInLog b where b.ID in (" & _
                                          ParamIDList("select b.ID from BookingInLog b where 1=1" & strWhere, lstPar.ToArray) & ") order by b.WorkTime"
                        Case Else
                            AddCondition(strWhere, lstPar, "o.OTime>=?", CDate(datS))
                            AddCondition(strWhere, lstPar, "o.OTime<=?", CDate(datEnd))
                            '医院信息的日志界面名为 Hospital，其余按本项名称记
                            AddCondition(strWhere, lstPar, "o.InterFace=?", IIf(cboItem.Text = "医院信息", "Hospital", cboItem.Text))
                            If cboItem.Text = "医院信息" Then
                                If txtHName.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "o.HID in (select ID from Hospital where Name like ?)", "%" & txtHName.Text.Trim & "%")
                                If txtPName.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "o.Content like ?", "%" & txtPName.Text.Trim & "%")
                            Else
                                If cboWDept.Text <> "" Then AddCondition(strWhere, lstPar, "o.Dept=?", cboWDept.Text)
                                If cboWEmp.Text <> "" Then AddCondition(strWhere, lstPar, "o.EName=?", cboWEmp.Text)
                            End If
                            strSQLQuery = "select o.Dept,o.EName,o.OTime,o.Kind,o.Content from OperatLog o where o.ID in (" & _
                                          ParamIDList("select o.ID from OperatLog o where 1=1" & strWhere, lstPar.ToArray) & ") order by o.OTime"
                    End Select
                    sOperatLog(strSQLQuery)
                Case "凭证管理查询"
                    AddCondition(strWhere, lstPar, "v.OTime>=?", CDate(datS))
                    AddCondition(strWhere, lstPar, "v.OTime<=?", CDate(datEnd))
                    Dim strIn As String = ParamIDList("select v.ID from Voucher v where 1=1" & strWhere, lstPar.ToArray)
                    ' The second argument is the number of fields copied into the grid and must
                    ' equal the selected column count: 11 for the detail view and 6 for the
                    ' per-voucher totals. A blank VoucherDetail salesman falls back to the
                    ' Mechanic row's SendMan.
                    If cboItem.SelectedIndex = 0 Then
                        clsVoucher(0)
                        sVoucher("select m.FactureNo,m.HName,m.DName,m.PName,m.Area,isnull(vd.SalesMan,m.SendMan),m.AcceptDate,vd.Price,v.VNumber,v.Operator,v.OTime " & _
                                 "from VoucherDetail vd join Voucher v on v.ID=vd.VID join Mechanic m on m.ID=vd.MID where v.ID in (" & strIn & ") order by v.VNumber,m.FactureNo", 11)
                    Else
                        clsVoucher(1)
                        sVoucher("select m.Area,isnull(vd.SalesMan,m.SendMan),v.VNumber,sum(vd.Price),v.Operator,v.OTime " & _
                                 "from VoucherDetail vd join Voucher v on v.ID=vd.VID join Mechanic m on m.ID=vd.MID where v.ID in (" & strIn & ") " & _
                                 "group by m.Area,isnull(vd.SalesMan,m.SendMan),v.VNumber,v.Operator,v.OTime order by m.Area,v.VNumber", 6)
                    End If
                ' Both waste views share the same filters. With the left join, a filter on d also
                ' drops waste records that have no details.
                Case "废料处理", "废料处理明细"
                    AddCondition(strWhere, lstPar, "w.InputDate>=?", CDate(datS))
                    AddCondition(strWhere, lstPar, "w.InputDate<=?", CDate(datEnd))
                    If txtDOperson.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "w.DealPerson like ?", "%" & txtDOperson.Text.Trim & "%")
                    If txtsee.Text.Trim <> "" Then AddCondition(strWhere, lstPar, "w.SupervisePerson like ?", "%" & txtsee.Text.Trim & "%")
                    If cboWasteName.Text <> "" Then AddCondition(strWhere, lstPar, "d.Name=?", cboWasteName.Text)
                    If CboWReason.Text <> "" Then AddCondition(strWhere, lstPar, "d.Reason=?", CboWReason.Text)
                    If CboDoKind.Text <> "" Then AddCondition(strWhere, lstPar, "d.DealMethod=?", CboDoKind.Text)
                    Dim dtWaste As DataTable
                    If cboSearchClass.Text = "废料处理" Then
                        clsWaste()
                        ' Here the parameters go straight into the full query, not through an ID
                        ' list; distinct keeps one row per record when several details match.
                        dtWaste = ParamTable("select distinct w.ID,w.InputDate,w.DealPerson,w.SupervisePerson,case when isnull(w.ISUpLoad,0)=1 then '是' else '否' end " & _
                                             "from WasteSteel w left join WasteSteelDetail d on d.WID=w.ID where 1=1" & strWhere & " order by w.InputDate", lstPar.ToArray)
                    Else
                        clsWasteDetail()
                        dtWaste = ParamTable("select d.ID,d.Name,d.Reason,d.Amount,d.DealMethod,d.Remark,case when isnull(w.ISUpLoad,0)=1 then '是' else '否' end " & _
                                             "from WasteSteelDetail d join WasteSteel w on w.ID=d.WID where 1=1" & strWhere & " order by w.InputDate,d.ID", lstPar.ToArray)
                    End If
                    ' Column 0 of each row is the ID, kept in selectID; the loop starts at 1 so
                    ' the grid's column k shows field k.
                    For i As Integer = 0 To dtWaste.Rows.Count - 1
                        selectID.Add(dtWaste.Rows(i)(0))
                        msgResult.AddItem("")
                        For k As Integer = 1 To dtWaste.Columns.Count - 1
                            If Not IsDBNull(dtWaste.Rows(i)(k)) Then msgResult.set_TextMatrix(i + 1, k, dtWaste.Rows(i)(k))
                        Next
                    Next
                Case "材料表"
                    ' "月报" runs the monthly routines; any other item, including "日报", runs the
                    ' daily ones.
                    If cboItem.Text = "月报" Then
                        clsM()
                        sM()
                    Else
                        clsMDay()
                        sMDay()
                    End If
            End Select
            ' Math.Max keeps the count from going below 0. Example: 12 grid rows give "共10条记录。".
            lblCount.Text = "共" & Math.Max(msgResult.Rows - 2, 0) & "条记录。"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "btnSearch_Click", Err.Description)
        Finally
            ' This also runs after the early Exit Sub for a bad date range.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '单号回车即查询
    Private Sub txtUseRecordFNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUseRecordFNo.KeyUp
        ' Enter runs the same search as the button, but only once the button has been enabled.
        If e.KeyCode = Keys.Enter And btnSearch.Enabled Then btnSearch.PerformClick()
    End Sub

    '员工、医院查询时“按时间查询”决定时间条件是否可用
    Private Sub chkUseTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseTime.CheckedChanged
        ' When the box is hidden, its events leave the date controls as the category set them.
        If Not chkUseTime.Visible Then Exit Sub
        radDate.Enabled = chkUseTime.Checked
        radDates.Enabled = chkUseTime.Checked
        ' Only the picker for the selected mode is enabled. Example: checked with radDate selected
        ' enables dtpDate alone.
        dtpDate.Enabled = chkUseTime.Checked And radDate.Checked
        dtpStart.Enabled = chkUseTime.Checked And radDates.Checked
        dtpEnd.Enabled = chkUseTime.Checked And radDates.Checked
    End Sub
#End Region

#Region "条件联动"
    '省 → 市
    Private Sub cboArea_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged
        ' While IsProvinceFist is 1, a province change does not reload the city list.
        If IsProvinceFist = 1 Then Exit Sub
        initCityInfo()
    End Sub

    '市 → 县/区
    Private Sub cboCity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCity.SelectedIndexChanged
        If IsProvinceFist = 1 Then Exit Sub
        initXianOrQuInfo()
    End Sub

    '材料表：地区 → 医院
    Private Sub cboAreaM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAreaM.SelectedIndexChanged, cboAreaM.TextChanged
        ' This also runs on TextChanged, so typing reloads hospitals on each keystroke. Clearing
        ' the hospital and doctor drops choices that belonged to the previous area.
        getHos(cboAreaM.Text)
        cboHospital.Text = ""
        cboDoc.Items.Clear()
        cboDoc.Text = ""
    End Sub

    '材料表：医院 → 医生
    Private Sub cboHospital_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHospital.SelectedIndexChanged
        ' The old doctor text is cleared before the list for the new hospital is loaded.
        cboDoc.Text = ""
        getDoc(cboHospital.Text)
    End Sub

    '直属部门 → 生产部门
    Private Sub cboBigDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBigDept.SelectedIndexChanged
        ' Blank or "全部" lists departments from every top-level department.
        If cboBigDept.Text = "" Or cboBigDept.Text = "全部" Then
            ResultToCBO(cboDept, "select distinct Dept from Employ", 0)
        Else
            ' Single quotes are doubled so the text stays inside its SQL literal.
            ResultToCBO(cboDept, "select distinct Dept from Employ where BigDept='" & Replace(cboBigDept.Text, "'", "''") & "'", 0)
        End If
        cboDept.Text = ""
    End Sub

    '部门 → 员工
    Private Sub cboWDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWDept.SelectedIndexChanged
        ' Only in-service employees of the chosen department are offered.
        ResultToCBO(cboWEmp, "select Distinct OtherName from Employ where Worked='在职' and Dept='" & Replace(cboWDept.Text, "'", "''") & "'", 0)
        cboWEmp.Text = ""
    End Sub

    '物品大类 → 物品
    Private Sub cboWKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWKind.SelectedIndexChanged
        If cboWKind.Text = "" Or cboWKind.Text = "全部" Then
            ' A null IsDelete counts as not deleted.
            ResultToCBO(cboWName, "select distinct Name from PJ where isnull(IsDelete,0)=0 order by Name", 1)
        Else
            ResultToCBO(cboWName, "select distinct Name from PJ where isnull(IsDelete,0)=0 and Kind='" & Replace(cboWKind.Text, "'", "''") & "' order by Name", 1)
        End If
        cboWName.Text = ""
    End Sub
#End Region

#Region "右键菜单"
    '客户变更：改当前行医院的名称、地区
    Private Sub mnuHosCharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHosCharge.Click
        Try
            ' Row 0 is the header, and rows without a hospital name are skipped.
            If msgResult.Row < 1 Or msgResult.TextMatrix(msgResult.Row, 2) = "" Then Exit Sub
            Dim frm As New frmHNameCharge
            frm.strOldHName = msgResult.TextMatrix(msgResult.Row, 2)
            frm.strOldArea = msgResult.TextMatrix(msgResult.Row, 3)
            ' The grid takes the dialog's name and area after it closes, without running the
            ' search again.
            frm.ShowDialog()
            msgResult.TextMatrix(msgResult.Row, 2) = frm.strNewHName
            msgResult.TextMatrix(msgResult.Row, 3) = frm.strNewArea
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "mnuHosCharge_Click", Err.Description)
        End Try
    End Sub

    '业务员变更：当前行医院换业务员（须是业务部门的员工）
    Private Sub updateSellMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updateSellMan.Click
        Try
            ' Rows beyond selectID are ignored, so searches that do not fill selectID, such as
            ' logs and vouchers, make this menu do nothing.
            If msgResult.Row < 1 Or selectID.Count < msgResult.Row Then Exit Sub
            ' Column 8 holds the salesman in the hospital search layout.
            Dim strOld As String = msgResult.TextMatrix(msgResult.Row, 8)
            Dim strNew As String = Trim(InputBox("请输入【" & msgResult.TextMatrix(msgResult.Row, 2) & "】的新业务员：", "业务员变更", strOld))
            ' Blank input, which includes Cancel, or an unchanged name ends here without writing.
            If strNew = "" Or strNew = strOld Then Exit Sub
            Dim intGathering As Integer = 0
            If Not JudgeEmloyIsSalesMan(strNew, intGathering) Then
                MsgBox("【" & strNew & "】不是业务部门的员工，不能设为业务员。")
                Exit Sub
            End If
            ' The database is updated and logged before the grid cell changes, so a failure leaves
            ' the cell showing the old salesman.
            ParamExecute("update Hospital set Salesman=@p0 where ID=@p1", strNew, CInt(selectID(msgResult.Row - 1)))
            InsertHospitalOrEmployChangeLog(strOld, strNew, "统计查询", "【" & msgResult.TextMatrix(msgResult.Row, 2) & "】的业务员发生变化由【" & strOld & "】改为【" & strNew & "】", 1)
            msgResult.TextMatrix(msgResult.Row, 8) = strNew
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "updateSellMan_Click", Err.Description)
        End Try
    End Sub

    '颌架返回：记下当前行颌架的返回时间
    Private Sub mnuShelfBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShelfBack.Click
        Try
            If msgResult.Row < 1 Or selectID.Count < msgResult.Row Then Exit Sub
            ' Column 8 holds BackTime; any text there means the articulator is already returned.
            If msgResult.TextMatrix(msgResult.Row, 8) <> "" Then
                MsgBox("该颌架已经返回。")
                Exit Sub
            End If
            ' The server's getdate stamps the time, and reading it back makes the grid show the
            ' stored value rather than the local clock.
            ParamExecute("update MTryShelf set BackTime=getdate() where ID=@p0", CInt(selectID(msgResult.Row - 1)))
            msgResult.TextMatrix(msgResult.Row, 8) = GetFirstRecord("select BackTime from MTryShelf where ID=" & CInt(selectID(msgResult.Row - 1)), 0, 0)
            ' The text matches the CASE in the search query.
            msgResult.TextMatrix(msgResult.Row, 10) = "颌架已回"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "mnuShelfBack_Click", Err.Description)
        End Try
    End Sub
#End Region
End Class
