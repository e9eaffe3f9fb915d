' Validates the order entry form and writes it to the Mechanic order table and its MDetail, MAnnex
' and BridgeAndLost rows, then logs the change, runs optional printing and clears the form for the
' next order. SaveAll first runs a long chain of checks: customer, doctor, dates, required fields,
' age, box number, permissions and concurrent edits. It stops at the first check that fails,
' usually with a message box. It then generates an order number when needed, writes the header
' through an ADO recordset on cnnGlobal, and reconciles detail rows by product and tooth position
' against listOldDetail. It reads and changes form-level state shared with the rest of the partial
' class, notably intMID, tryKind, StartNewTry, OldMid, strFNoBarPrint, listDetail and
' listOldDetail, and intKind 1 turns the same path into a delivery.
Imports System.Drawing.Printing
Imports System.Xml
Imports ADODB
Imports System.Runtime.InteropServices
Imports PieChartControls
Imports System.Drawing.Drawing2D
Imports BarcodeLib
Imports MMDB = QueryInterface.Model
Imports HF.Win
Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' intKind 1 turns the save into a delivery, which sets Finished to 1 or 5 and stamps
    ''' FinishDate. Only intKind 0 lets a missing order number be generated. No return value is
    ''' assigned, so the outcome reaches the user only through message boxes and the state left on
    ''' the form.
    ''' </summary>
    Private Function SaveAll(ByVal intKind As Integer)
        Dim isChanged As Boolean                        '修改数据标示符
        ' Cleared on every call so that it only ever holds an order number generated or added by
        ' this call. The rollback deletes and the error handler rely on it naming that order.
        strFNoBarPrint = ""
        If Trim(cboHName.Text) = "" Then
            MsgBox("请输入医院名称！")
            cboHName.Focus()
            Exit Function
        End If
        ' A result above 1 from IsAddToBlacklist blocks the customer outright.
        If IsAddToBlacklist(cboHName.Text) > 1 Then
            MsgBox("当前客户已经存在于黑名单中，请和管理员联系！")
            Exit Function
        End If
        Dim strNameCode As String
        Dim dtHcode As New DataTable
        ' Single quotes are doubled because the name is spliced into the SQL text. When no
        ' hospital matches, the code stays empty and intHID stays 0, which the intAllowUnDefCus
        ' check below relies on.
        dtHcode = DataS("select Isnull(NameCode,''),Isnull(ID,0) from Hospital where name='" & Replace(cboHName.Text, "'", "''") & "'")
        Dim intHID As Integer = 0
        strNameCode = ""
        If dtHcode.Rows.Count > 0 Then
            strNameCode = dtHcode.Rows(0).Item(0)
            intHID = dtHcode.Rows(0).Item(1)
        End If
        ' The redo suffix only matters for numbering mode 1 below, which passes strNameCode to
        ' AutoIndex; for example a NameCode of AB becomes ABF.
        If chkReDo.Checked = True Then
            strNameCode = strNameCode & "F"
        End If

        Dim strSCode As String
        ' Maps the salesman's OtherName to the Employ Name. strSCode feeds numbering mode 4 and
        ' stays empty when no employee matches.
        dtHcode = DataS("select Isnull(Name,'')from Employ where OtherName='" & Replace(txtSalesMan.Text, "'", "''") & "'")
        strSCode = ""
        If dtHcode.Rows.Count > 0 Then
            strSCode = dtHcode.Rows(0).Item(0)
        End If
        ' With intAllowUnDefCus set to 1, a hospital that is not in the Hospital table (intHID 0
        ' from the lookup above) cannot receive an order.
        If intAllowUnDefCus = 1 Then
            If intHID < 1 Then
                MsgBox("医院名称未定义，请和管理员联系。")
                Exit Function
            End If
        End If
        Dim AllowDoctor As String = "0"
        Dim xmlAllowDoc As New XmlDocument                          '定义一个XML Document 对象 (建立XML文件用)
        ' Clearing the resolver keeps the XML loader from fetching external DTDs or entities while
        ' reading set.xml from the program folder.
        xmlAllowDoc.XmlResolver = Nothing
        xmlAllowDoc.Load(Application.StartupPath & "\set.xml")      '把XML文档载入
        Dim RminderKind As Integer = 0
        Dim intstate As Integer = -1
        ' The doctor rule is read by position: the document's second child node, then its sixth
        ' child, then that node's eighteenth child. If fewer than 18 children exist, the rule
        ' stays off with AllowDoctor "0".
        If xmlAllowDoc.ChildNodes(1).ChildNodes(5).ChildNodes.Count >= 18 Then   '医生必须先定义
            AllowDoctor = xmlAllowDoc.ChildNodes(1).ChildNodes(5).ChildNodes(17).InnerText.Trim
        End If
        If AllowDoctor = "1" Then
            ' countKind must return exactly 1, so both an undefined doctor and a doctor name
            ' entered twice under the same hospital block the save.
            If countKind("select name from doctor where hid=(select id from hospital where hospital.name='" & Replace(cboHName.Text, "'", "''") & "') and name='" & Replace(cboDoctor.Text, "'", "''") & "' ") <> 1 Then
                MsgBox("医生未定义,不允许保存订单！")
                Exit Function
            End If
        End If
        ' Only the date parts are compared, so a start and a planned end on the same day pass.
        If dtpStart.Value.Date > dtpEnd.Value.Date Then
            MsgBox("请输入正确的计划完成日期！")
            dtpEnd.Focus()
            Exit Function
        End If
        ' An order with no detail lines in listDetail is rejected here, before any number is
        ' generated or row written.
        If listDetail.Count = 0 Then
            MsgBox("请输入明细！")
            Exit Function
        End If
        '操作员可能没有必填控件的输入值
        For Each bn As Model.BookOption In options
            ' Each required BookOption is matched to a control in GroupBox3 by controlName. The
            ' inner loop stops at the first match, so only one control is checked per option.
            If bn.isRequired Then
                For Each bo As Control In GroupBox3.Controls
                    ' The txtBoxNo option matches the first control in GroupBox3 whatever its
                    ' name, then checks txtBoxNo itself. The box number is therefore validated
                    ' without being looked up by name, and an empty GroupBox3 skips every required
                    ' check.
                    If bo.Name = bn.controlName Or bn.controlName = "txtBoxNo" Then
                        If bn.controlName = "txtBoxNo" Then
                            bo = txtBoxNo
                        End If
                        If Trim(bo.Text) = "" Then
                            MsgBox("请输入" & bn.name)
                            bo.Focus()
                            bo.Select()
                            Exit Function
                        End If
                        Exit For
                    End If
                Next
            End If
        Next
        ' The area text must equal the hospital's stored Area exactly; a hand-edited area fails
        ' here.
        If Not txtArea.Text = GetFirstRecord("select Area from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "'", 0, 0) Then
            MsgBox("地区和医院不匹配！")
            Exit Function
        End If

        ' Age is optional. When given it must be numeric and not negative, so 0 and decimals such
        ' as 2.5 pass.
        If Trim(txtAge.Text) <> "" Then
            If Not IsNumeric(Trim(txtAge.Text)) Then
                MsgBox("请输入正确的年龄！")
                txtAge.Focus()
                Exit Function
            End If
            If CDec(Trim(txtAge.Text)) < 0 Then
                MsgBox("请输入正确的年龄！")
                txtAge.Focus()
                Exit Function
            End If
        End If
        ' Model count is optional. Negative numbers are rejected, while 0 and fractional values
        ' pass this check.
        If Trim(txtModleNum.Text) <> "" Then
            If Not IsNumeric(txtModleNum.Text) Then
                MsgBox("请输入正确的模型数量！")
                txtModleNum.Focus()
                Exit Function
            End If
            If CDbl(txtModleNum.Text) < 0 Then
                MsgBox("请输入大于0的模型数量！")
                txtModleNum.Focus()
                Exit Function
            End If
        End If
        ' For an order already loaded (intMID above 0), its current Finished value is read into
        ' intstate, with NULL read as 0. For a new order, intstate stays -1 and the flag at
        ' position 121 of gUserPurview must not be "0".
        If intMID > 0 Then
            intstate = GetFirstRecord("Select Isnull(Finished,0) from Mechanic Where ID =" & intMID & "", 1, 0)
        Else '有单号直接调出修改
            If gUserPurview.Substring(121, 1) = "0" Then
                MsgBox("无新建权限！")
                Exit Function
            End If
        End If
        '保存到数据库
        '如果不需要输入盒子里面剩余的牙位
        If intBoxNo = 0 Then
            ' Box numbers are only enforced when intBoxNo is 0 and the current order's Finished
            ' state is neither 1 nor 5, the values this method writes on delivery. Other orders
            ' with the same box are fetched if they are still at Finished 0 or 4, not cancelled
            ' and not this order.
            If txtBoxNo.Text.Trim <> "" And intstate <> 1 And intstate <> 5 Then
                Dim Dtstemp As DataTable = DataS("select Isnull(HName,'') HName,Isnull(DName,'') DName,Isnull(PName,'') PName from mechanic  where boxno='" & Replace(txtBoxNo.Text, "'", "''") & "' and (Finished=0 or Finished=4) And Isnull(IsCancel,0)<>1 and ID <>" & intMID & "")
                If Dtstemp.Rows.Count > 0 Then
                    For i As Integer = 0 To Dtstemp.Rows.Count - 1
                        '只有医院  医生  病人   这些都相同  才认为是已发货的订单  这是给系统内部分贴盒子用的
                        If Dtstemp.Rows(i).Item("HName") = cboHName.Text And Dtstemp.Rows(i).Item("DName") = cboDoctor.Text And Dtstemp.Rows(i).Item("PName") = txtPName.Text Then
                            GoTo NotUseSameBoxNO
                        End If
                        MsgBox("在未发货的盒子里面，当前盒号被重复使用：盒号可以循环使用，但是盒子编号必须唯一。")
                        Exit Function
NotUseSameBoxNO:
                    Next
                End If
            End If
        End If
        Dim intFinished As Integer                          '是否已制作完
        Dim intLost As Integer
        Dim Trans As Integer                                '事物处理索引
        Dim strResult As String
        ' Trans becomes 1 only when this call generates the order number. Later failure paths then
        ' delete any Mechanic row carrying strFNoBarPrint. A value of 1 also exempts the save from
        ' the batch-selection dialog and the edit-permission checks.
        Trans = 0
        Dim blnNewOrder As Boolean = False
        Dim intNew As Integer = 0                           '标示是否新建订单
        ' A number is generated only for an ordinary save (intKind 0) with an empty order number,
        ' outside search mode and when intAllowAutoIndex is 0; otherwise the typed number is used.
        If g_blnSearch = False And txtID.Text = "" And intAllowAutoIndex = 0 And intKind = 0 Then
            If gUserPurview.Substring(121, 1) = "0" Then
                MsgBox("无新建权限！")
                Exit Function
            End If
            ' intCorderKind picks the numbering mode. Mode 2 delegates to CreateNumber and stops
            ' if it returns False. Modes 0, 1, 3 and 4 call AutoIndex with that mode, passing the
            ' hospital code for 1 and the salesman's employee name for 4. Any other value
            ' generates nothing, and the empty-number check below then stops the save.
            If intCorderKind = 2 Then
                If Not CreateNumber() Then
                    Exit Function
                End If
            ElseIf intCorderKind = 0 Then
                txtID.Text = AutoIndex("Mechanic", "", 0, "")
            ElseIf intCorderKind = 1 Then
                txtID.Text = AutoIndex("Mechanic", "", 1, strNameCode)
            ElseIf intCorderKind = 3 Then
                txtID.Text = AutoIndex("Mechanic", "", 3, "")
            ElseIf intCorderKind = 4 Then
                txtID.Text = AutoIndex("Mechanic", "", 4, strSCode)
            End If
            ' The form is reset to a brand-new order with no loaded ID and no pending try
            ' behaviour, so later branches do not treat this save as an edit or a try.
            intMID = 0
            tryKind = 0
            isTrying = 0
            ' AutoIndex signals failure with an empty string, or with "-1" when the number would
            ' exceed its length limit. Both stop the save, and the -1 is cleared from the box
            ' first.
            If txtID.Text = "" Then
                MsgBox("自动生成订单号失败！")
                txtID.Focus()
                Exit Function
            ElseIf txtID.Text = "-1" Then
                txtID.Text = ""
                MsgBox("订单号长度受限，自动生成订单号失败！")
                txtID.Focus()
                Exit Function
            End If
            Trans = 1
            blnNewOrder = True
            ' Records the generated number for the rollback deletes and the error handler further
            ' down.
            strFNoBarPrint = Trim(txtID.Text)
        End If
        ' This is reached with an empty box when no number was generated, for example on a
        ' delivery (intKind 1) or in search mode.
        If Trim(txtID.Text) = "" Then
            MsgBox("请输入制作单号！")               '这个地方不可以乱改错误提示，新建任务针对"制作单号"返回"-1"。
            txtID.Focus()
            Exit Function
        End If
        ' Length limits apply as soon as either setting is positive, and then both bounds are
        ' checked. With a minimum of 6 and a maximum of 10, AB123 (5 characters) is rejected.
        If intFNoMidCount > 0 Or intFNoMaxCount > 0 Then
            If txtID.Text.Trim.Length < intFNoMidCount Then
                MsgBox("订单号长度小于最小长度,不允许保存！")
                txtID.SelectAll()
                If Trans = 1 Then
                    ' Deletes any Mechanic row already carrying the number generated in this call,
                    ' so a rejected number leaves no order row with it.
                    UpdateDate("Delete from Mechanic Where factureno='" & Replace(strFNoBarPrint, "'", "''") & "'")
                End If
                Exit Function
            End If
            If txtID.Text.Trim.Length > intFNoMaxCount Then
                MsgBox("订单号长度大于最大长度,不允许保存！")
                txtID.SelectAll()
                If Trans = 1 Then
                    UpdateDate("Delete from Mechanic Where factureno='" & Replace(strFNoBarPrint, "'", "''") & "'")
                End If
                Exit Function
            End If
        End If

        AddSque() '添加SQL脚本
        Dim rs As _Recordset
        rs = New Recordset
        Dim StrLog As String = "保存"
        Dim StrWork As String
        Dim strSQL As String
        Dim strRPrice As Decimal = 0
        Dim strPrice As Decimal = 0
        Dim blnVip As Boolean = False
        Dim TotalMoney As Decimal = 0
        Dim strInfo As String = ""
        Dim strReason As String = ""
        Dim intReworkKind As Integer = 0
        Dim intSumNum As Integer = -1                       '标示医院第几次合作
        Dim intDoctorTimes As Integer = -1                  '标示医生那个份订单次数
        ' When the number in the box differs from oldFactureNo, the order is looked up by number,
        ' which can match several rows. Otherwise it is looked up by the loaded intMID.
        strSQL = "select ID,Finished,IsCancel,InputDate,TryState,NeedSend from Mechanic Where ID >0  "
        If oldFactureNo <> Trim(txtID.Text) Then
            strSQL = strSQL & " And FactureNO='" & Replace(Trim(txtID.Text), "'", "''") & "'"
        Else
            strSQL = strSQL & " And ID = " & intMID
        End If
        rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Exactly one match: intMID and intFinished come from that row.
        If rs.RecordCount = 1 Then
            intMID = rs.Fields(0).Value
            intFinished = rs.Fields(1).Value
            '判断保存制作单是否已经影响批量修改订单
            If (strSBookingNO = "1" Or chkReDo.Checked = True) And Trans <> 1 Then
                ' With strSBookingNO "1" or a redo, and a number that was not just generated, the
                ' user chooses in frmSelectNO which order the save applies to. A pending new try
                ' (StartNewTry 1 with tryKind above 1) skips that dialog and goes straight to the
                ' row positioning.
                If StartNewTry = 1 And tryKind > 1 Then
                    GoTo Dao
                End If
                ' A cancelled order (IsCancel 1) cannot be edited; NULL counts as not cancelled.
                If Not IsDBNull(rs.Fields("IsCancel").Value) Then
                    If rs.Fields("IsCancel").Value = 1 Then
                        rs.Close()
                        MsgBox("已【退货/模】的订单不能修改！", MsgBoxStyle.Information, "温馨提示")
                        Exit Function
                    End If
                End If
                Dim frmSao As New frmSelectNO
                frmSao.strFNO = Trim(txtID.Text)
                ' Without the create flag, the dialog's new button stays visible only for a redo.
                If gUserPurview.Substring(121, 1) = "0" Then
                    If chkReDo.Checked = True Then
                        frmSao.cmdNew.Visible = True
                    Else
                        frmSao.cmdNew.Visible = False
                    End If
                Else
                    frmSao.cmdNew.Visible = True
                End If
                ' A TryState above 0 with redo checked tells the dialog, through isVisibleTry, to
                ' offer the try choice. The value read back from isVisibleTry becomes
                ' intReworkKind for the IsPersonal rule further down.
                Dim IsTryState As Integer = GetFirstRecord("select isnull(TryState,0) from Mechanic where ID =" & intMID, 1, 0)
                If IsTryState > 0 And chkReDo.Checked = True Then
                    frmSao.isVisibleTry = 1
                End If
                frmSao.ShowDialog()
                intReworkKind = frmSao.isVisibleTry
                ' When the dialog returns result 2 for a try order during a redo, tryKind becomes
                ' -1 unless the rework kind returned is 3.
                If IsTryState > 0 And chkReDo.Checked = True And frmSao.intResult = 2 Then
                    If Not intReworkKind = 3 Then
                        '选择了修改订单不重新做行为发生方法中取消试戴状态；
                        tryKind = -1
                    End If
                End If
                ' Result 0 cancels the save; any other result switches intMID to the order ID
                ' chosen in the dialog.
                If frmSao.intResult = 0 Then
                    rs.Close()
                    Exit Function
                Else
                    intMID = frmSao.intFID
                End If
            End If
        ElseIf rs.RecordCount > 1 Then
            Dim frmSao As New frmSelectNO
            frmSao.strFNO = Trim(txtID.Text)
            If gUserPurview.Substring(121, 1) = "0" Then
                frmSao.cmdNew.Visible = False
            Else
                frmSao.cmdNew.Visible = True
            End If
            frmSao.ShowDialog()
            If frmSao.intResult = 0 Then
                rs.Close()
                Exit Function
            Else
                intMID = frmSao.intFID
            End If
        ElseIf rs.RecordCount <= 0 Then
            intMID = 0
            If gUserPurview.Substring(121, 1) = "0" Then
                rs.Close()
                MsgBox("无新建权限！")
                Exit Function
            End If
        End If
' Dao is also the jump target that skips the selection dialog for a pending new try.
Dao:
        Dim sngModleNum As Double
        Dim lngRowsNum As Long
        If rs.RecordCount > 0 Then
            If intMID > 0 Then
                ' Advances the cursor to the row whose ID is intMID, because the number lookup may
                ' have returned several rows. The field reads below use the current row.
                For i As Integer = 0 To rs.RecordCount - 1
                    If rs.Fields("ID").Value = intMID Then
                        Exit For
                    Else
                        rs.MoveNext()
                    End If
                Next
            End If
            ' Edit checks run only for a save, not a delivery, of an existing order whose number
            ' was not generated in this call.
            If intKind <> 1 And intMID > 0 And Trans = 0 Then
                ' And binds tighter than Or, so this reads (tryKind <= 1 And StartNewTry > 0) Or
                ' StartNewTry = 0.
                If tryKind <= 1 And StartNewTry > 0 Or StartNewTry = 0 Then
                    If gUserPurview.Substring(86, 1) = "1" Then
                        If Not IsDBNull(rs.Fields(4).Value) Then
                            ' With the flag at position 86 set, editing is time-limited instead of
                            ' flag-based. A negative intLimitTime disables the limit, and orders
                            ' with TryState 3 or NULL are exempt. Otherwise the order can be
                            ' edited only until InputDate plus intLimitTime hours; with
                            ' intLimitTime 24, an order entered at 09:00 locks at 09:00 the next
                            ' day.
                            If intLimitTime >= 0 And rs.Fields(4).Value <> 3 Then
                                Dim dtWorkDate As Date = rs.Fields(3).Value
                                If dtWorkDate.AddHours(intLimitTime) < Now Then
                                    rs.Close()
                                    MsgBox("您没有修改订单的权限，请和管理员联系。")
                                    Exit Function
                                End If
                            End If
                        End If
                    Else
                        ' Without the time-limit flag, the flag at position 60 alone decides
                        ' whether existing orders may be edited.
                        If gUserPurview.Substring(60, 1) = "0" Then
                            rs.Close()
                            MsgBox("您没有修改订单的权限，请和管理员联系。")
                            Exit Function
                        End If
                    End If
                    If MsgBox("当前制作单号已经存在，是否要修改？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        rs.Close()
                        Exit Function
                    End If
                    ' A True result from JudgSendmonthIsCheck stops the save, with no message
                    ' shown here.
                    If JudgSendmonthIsCheck(intMID) Then
                        rs.Close()
                        Exit Function
                    End If
                End If
                ' intOldMID must still equal the order being saved. Typing another existing
                ' order's number over a loaded order therefore cannot redirect the save to that
                ' order.
                If intOldMID <> intMID Then
                    MsgBox("不允许由" & GetFirstRecord("Select Factureno from mechanic Where id = " & intOldMID, 0, 0) & "订单改为" & txtID.Text & "订单这种操作！")
                    rs.Close()
                    Exit Function
                End If
            End If
            If StartNewTry > 0 Then '增加行为-新的试戴 时   此订单的行为就改为新的试戴
                ' For a new try (tryKind other than 0 and 1), the source order is kept in OldMid
                ' and intMID is cleared. The header lookup by ID below then expects no row and
                ' adds a fresh order, which CopyNewOrder later fills from OldMid.
                If tryKind <> 1 And tryKind <> 0 And intMID <> 0 Then
                    OldMid = intMID
                    intMID = 0
                End If
            ElseIf tryKind = 2 Or tryKind = 3 Then  '根据行为设置来进行单号的自动新建或者重新做来进行单号的自动新建
                ' Jumping to CutInf skips the delivered and shipped checks but still refuses a
                ' cancelled order.
                GoTo CutInf
            End If
            If intMID > 0 Then
                intFinished = rs.Fields(1).Value
                ' Unless the flag at position 95 is set, a delivered order (Finished 1) is locked;
                ' Finished 5 is not tested here.
                If CDbl(gUserPurview.Substring(95, 1)) = 0 Then
                    If intFinished = 1 Then
                        MsgBox("该制作单已经交货，不能修改！")
                        rs.Close()
                        Exit Function
                    End If
                End If
                '加入本段用来修改已发货后的订单标识
                If CDbl(gUserPurview.Substring(38, 1)) = 0 Then
                    ' Unless the flag at position 38 is set, an order with NeedSend 2 is locked;
                    ' NULL passes.
                    If Not IsDBNull(rs.Fields("NeedSend").Value) Then
                        If rs.Fields("NeedSend").Value = 2 Then
                            rs.Close()
                            MsgBox("当前订单已发货，不能修改！", MsgBoxStyle.Information, "温馨提示")
                            Exit Function
                        End If
                    End If
                End If
CutInf:
                If Not IsDBNull(rs.Fields("IsCancel").Value) Then
                    If rs.Fields("IsCancel").Value = 1 Then
                        rs.Close()
                        MsgBox("已【退货/模】的订单不能修改！", MsgBoxStyle.Information, "温馨提示")
                        Exit Function
                    End If
                End If
            End If
        End If
        rs.Close()
        '判断单号是否重复
        If FacLastTime <> "" And intMID > 0 Then
            ' Edit-conflict check: FacLastTime holds a log time kept by the form. The save is
            ' refused when the newest BookingInLog entry for this order, ignoring the three listed
            ' work contents, carries a different time.
            Dim strInTime As String = ""
            Dim Dts As DataTable = DataS("select top 1 convert(varchar(20), WorkTime,120) WorkTime,content from BookingInLog  Where MID =" & intMID & " and WorkContent not in ('送货单','制卡','打印确认单') order by ID desc")
            If Dts.Rows.Count > 0 Then
                strInTime = Dts.Rows(0).Item("WorkTime")
                ' An entry whose content contains the 贵金记录 marker bypasses the comparison and goes
                ' straight to the cooperation counts.
                If Dts.Rows(0).Item("content").ToString.IndexOf("贵金记录") > -1 Then  '解决重新分配骨瓷件由于时间不一样，相互抢单
                    GoTo Rep
                End If
            End If
            ' An empty log time also passes, so an order with no qualifying log entry never
            ' conflicts.
            If Not strInTime = FacLastTime And Not strInTime = "" Then
                MsgBox("当前订单已经被修改，请重新调出订单再进行此操作！")
                If Trans = 1 Then
                    UpdateDate("Delete from Mechanic Where factureno='" & Replace(strFNoBarPrint, "'", "''") & "'")
                End If
                Exit Function
            End If
        End If
        '显示每次合作款，订单相同时间和医院算合作一次
Rep:
        ' With intfroTime above 0, the save works out which cooperation this is for the hospital
        ' (stored in WasteNum) and for the doctor (stored in DoctorTimes). A result of -1 in
        ' either means nothing is written for it.
        If intfroTime > 0 Then
            '计算第几次合作  Start
            Dim DtimeCountNum As DataTable
            ' Takes the newest order holding the hospital's highest WasteNum, with its input date
            ' and the server's current date both formatted as yyyy-mm-dd.
            DtimeCountNum = DataS("select top 1 convert(varchar(10) ,InputDate,120) Inputdate,ISNULL(WasteNum,0) WasteNum,convert(varchar(10) ,getdate(),120) Nowdate  from Mechanic where ISNULL(WasteNum,0)=( select MAX(Isnull(WasteNum,0)) from Mechanic Where HName ='" & Replace(cboHName.Text, "'", "''") & "')  and  HName ='" & Replace(cboHName.Text, "'", "''") & "' order by ID desc")
            If DtimeCountNum.Rows.Count > 0 Then
                intSumNum = DtimeCountNum.Rows(0).Item("WasteNum")
                ' Those yyyy-mm-dd strings compare correctly as text, and orders on the same day
                ' count as one cooperation. If the highest WasteNum is 3 and was entered today, it
                ' stays 3; if it was entered on an earlier day, it becomes 4. A hospital with no
                ' orders starts at 1.
                If DtimeCountNum.Rows(0).Item("Inputdate") < DtimeCountNum.Rows(0).Item("Nowdate") Then
                    intSumNum = DtimeCountNum.Rows(0).Item("WasteNum") + 1
                End If
            Else
                intSumNum = 1
            End If
            ' Counts beyond intfroTime become -1, so only the first intfroTime cooperations are
            ' marked; with intfroTime 3, a fourth one gets no mark.
            If intSumNum > intfroTime Then   '超过时间的设为起始值，下次录入时不显示。
                intSumNum = -1
            End If
            '计算第几次合作  End
            '计算医生第几次合作  Start
            If Not cboDoctor.Text.Trim = "" Then
                Dim DtDoctime As DataTable
                ' Applies the same rule to each hospital and doctor pair, and only when a doctor
                ' is entered.
                DtDoctime = DataS("select top 1 convert(varchar(10) ,InputDate,120) Inputdate,ISNULL(DoctorTimes,0) DoctorTimes,convert(varchar(10) ,getdate(),120) Nowdate  from Mechanic where ISNULL(DoctorTimes,0)=( select MAX(Isnull(DoctorTimes,0)) from Mechanic Where HName ='" & Replace(cboHName.Text, "'", "''") & "' and Dname='" & Replace(cboDoctor.Text, "'", "''") & "')  and  HName ='" & Replace(cboHName.Text, "'", "''") & "' and Dname='" & Replace(cboDoctor.Text, "'", "''") & "' order by ID desc")
                If DtDoctime.Rows.Count > 0 Then
                    intDoctorTimes = DtDoctime.Rows(0).Item("DoctorTimes")
                    If DtDoctime.Rows(0).Item("Inputdate") < DtDoctime.Rows(0).Item("Nowdate") Then
                        intDoctorTimes = DtDoctime.Rows(0).Item("DoctorTimes") + 1
                    End If
                Else
                    intDoctorTimes = 1
                End If
                If intDoctorTimes > intfroTime Then   '超过时间的设为起始值，下次录入时不显示。
                    intDoctorTimes = -1
                End If
            End If
            '计算医生第几次合作  End
        End If
        Dim strMtime As Date
        Try
            ' IsVip on the hospital is copied to the order. Only a stored value equal to 1 counts;
            ' NULL, any other value or a missing hospital give 0.
            strSQL = "select * from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "'"
            rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then    '加入判断客户是否为VIP  
                If Not IsDBNull(rs.Fields("IsVip").Value) Then
                    If rs.Fields("IsVip").Value = "1" Then
                        blnVip = True
                    Else
                        blnVip = False
                    End If
                Else
                    blnVip = False
                End If
            Else
                blnVip = False
            End If
            rs.Close()
            ' Reopens the order by intMID. An intMID of 0, from a new order or a new try, takes
            ' the AddNew branch below.
            strSQL = "select * from Mechanic where ID=" & intMID & ""
            rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                ' Redo orders are kept 4 above the normal Finished values. Checking redo adds 4 to
                ' any value below 4, with -1 counted as 0, so -1 becomes 4 and 1 becomes 5.
                ' Unchecking redo subtracts 4 from 4 and above (5 becomes 1) and lifts negatives
                ' to 0. A NULL value is left alone.
                If Not IsDBNull(rs.Fields("Finished").Value) Then
                    '审核连续合作处理的新制作单的Finished
                    If chkReDo.Checked = True Then
                        If rs.Fields("Finished").Value < 4 Then
                            rs.Fields("Finished").Value = IIf(rs.Fields("Finished").Value = -1, 0, rs.Fields("Finished").Value) + 4
                        End If
                    Else
                        If rs.Fields("Finished").Value >= 4 Then
                            rs.Fields("Finished").Value = rs.Fields("Finished").Value - 4
                        ElseIf rs.Fields("Finished").Value < 0 Then
                            rs.Fields("Finished").Value = 0
                        End If
                    End If
                Else
                End If
                ' An order found here is logged as 修改 unless its number was generated in this
                ' call, in which case it stays 保存 and counts as a new save for the change log.
                If Trans <> 1 Then
                    StrLog = "修改"
                End If
            Else
                ' For a new order, intNew and blnNewOrder mark it for the SendTime rule and the
                ' post-save steps. Finished starts at 4 for a redo and at 0 otherwise.
                rs.AddNew()
                intNew = 1
                blnNewOrder = True
                rs.Fields("FactureNO").Value = Trim(txtID.Text)
                strFNoBarPrint = Trim(txtID.Text)
                rs.Fields("InputDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
                If chkReDo.Checked = True Then
                    rs.Fields("Finished").Value = 4
                Else
                    rs.Fields("Finished").Value = 0
                End If
                rs.Fields("NeedSend").Value = 0
            End If
            ' On the delivery path, StrLog becomes 发货, which also counts as an edit in every
            ' StrLog test below.
            If intKind = 1 Then
                StrLog = "发货"
                ' When the SystemSet EmploysDept value is not 1, FinishDate is stamped with the
                ' current time only if the stored Finished is not already 1 or 5. That value is
                ' read from the database before this update, so a repeated delivery keeps the
                ' first finish time.
                If Not GetFirstRecord("select Value2 from SystemSet where kind='EmploysDept'", 0, 0) = "1" Then
                    Dim strEmployDept As String = ""
                    If Not IsDBNull(rs.Fields("ID").Value) Then
                        strEmployDept = GetFirstRecord("select Finished from Mechanic where ID=" & rs.Fields("ID").Value, 0, 0)
                    End If
                    If strEmployDept <> "1" And strEmployDept <> "5" Then
                        rs.Fields("FinishDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
                    End If
                Else
                    ' With StrLog fixed to 发货, this test always passes. Any difference between the
                    ' stored FinishDate and the finish-date picker is logged, and then FinishDate
                    ' is set to the current time.
                    If Not StrLog = "保存" Then
                        If Not IsDBNull(rs.Fields("FinishDate").Value) Then
                            If Not rs.Fields("FinishDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpFinish.Value, 1) Then
                                strInfo = strInfo & " 制作完成时间由：" & rs.Fields("FinishDate").Value & "改为：" & getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpFinish.Value, 1)
                            End If
                        End If
                    End If
                    rs.Fields("FinishDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
                End If
                ' Delivered is 1, or 5 for redo orders, matching the plus-4 rule above.
                If chkReDo.Checked = True Then
                    rs.Fields("Finished").Value = 5
                Else
                    rs.Fields("Finished").Value = 1
                End If
                ' NeedSend is raised to at least 1; a NULL NeedSend is left NULL.
                If Not IsDBNull(rs.Fields("NeedSend").Value) Then
                    If rs.Fields("NeedSend").Value < 1 Then
                        rs.Fields("NeedSend").Value = 1
                    End If
                End If
            Else
                ' Outside deliveries, FinishDate follows the finish-date picker, and edits log any
                ' change from the stored value.
                If Not StrLog = "保存" Then
                    If Not IsDBNull(rs.Fields("FinishDate").Value) Then
                        If Not rs.Fields("FinishDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpFinish.Value, 1) Then
                            strInfo = strInfo & " 制作完成时间由：" & rs.Fields("FinishDate").Value & "改为：" & getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpFinish.Value, 1)
                        End If
                    End If
                End If
                rs.Fields("FinishDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpFinish.Value, 1)
            End If
            ' For a try under StartNewTry, an unset IsPersonal becomes 1 for tryKind 0 and 2 for
            ' higher kinds. Rework kind 3 from the selection dialog forces 2 even when IsPersonal
            ' is already set.
            If chkTry.Checked = True And StartNewTry > 0 Then
                If IsDBNull(rs.Fields("IsPersonal").Value) Then
                    If tryKind = 0 Then
                        rs.Fields("IsPersonal").Value = 1
                    ElseIf tryKind > 0 Then
                        rs.Fields("IsPersonal").Value = 2
                    End If
                End If
                If intReworkKind = 3 Then rs.Fields("IsPersonal").Value = 2
            End If
            rs.Fields("BoxNo").Value = Trim(txtBoxNo.Text)
            rs.Fields("CustomNum").Value = Trim(txtCustomNum.Text)
            ' Each change-log block follows this pattern: only for edits, compare the stored value
            ' with the form and append the old and new values to strInfo. SaveBLog writes strInfo
            ' after the save.
            If Not StrLog = "保存" Then
                If Not rs.Fields("HName").Value.ToString = Trim(cboHName.Text) Then
                    strInfo = strInfo & " 医院由：" & rs.Fields("HName").Value.ToString & "改为：" & Trim(cboHName.Text)
                End If
            End If
            rs.Fields("HName").Value = Trim(cboHName.Text)
            rs.Fields("Area").Value = Trim(txtArea.Text)
            ' The area ID is carried in txtArea.AccessibleDescription; an empty one stores 0.
            rs.Fields("HAreaID").Value = IIf(Trim(txtArea.AccessibleDescription) = "", 0, txtArea.AccessibleDescription)
            rs.Fields("DName").Value = Trim(cboDoctor.Text)
            rs.Fields("PName").Value = Trim(txtPName.Text)
            rs.Fields("PNameNo").Value = Trim(txtPnameNo.Text)
            rs.Fields("PSex").Value = Trim(cboSex.Text)
            rs.Fields("SendMan").Value = Trim(txtSalesMan.Text)
            rs.Fields("CPayKind").Value = Trim(cboGetPerson.Text)
            ' A blank age leaves the stored Page unchanged rather than clearing it.
            If Trim(txtAge.Text) <> "" Then
                rs.Fields("Page").Value = Trim(txtAge.Text)
            End If
            rs.Fields("AcceptDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpStart.Value, 1)
            rs.Fields("DeliverDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpEnd.Value, 1)
            ' Cooperation numbers are written only for new orders. The remark text is appended
            ' only when it does not already carry such a note, so saving twice does not duplicate
            ' it.
            If StrLog = "保存" Then
                If intSumNum > 0 And intfroTime > 0 Then                '不限定第一次，否则第一次以后不再反映
                    rs.Fields("WasteNum").Value = intSumNum
                    If txtRemark.Text.IndexOf("医院第") < 0 Then
                        txtRemark.Text = txtRemark.Text & " 医院第" & intSumNum & "次合作"
                    End If
                End If

                If intDoctorTimes > 0 And intfroTime > 0 Then                '不限定第一次，否则第一次以后不再反映
                    rs.Fields("DoctorTimes").Value = intDoctorTimes
                    If txtRemark.Text.IndexOf("医生第") < 0 Then
                        txtRemark.Text = txtRemark.Text & " 医生第" & intDoctorTimes & "次合作"
                    End If
                End If
            End If

            rs.Fields("Remark").Value = Trim(txtRemark.Text)
            Dim strModleOld As Double = 0
            Dim doubleModleNum As Double = 0
            If IsNumeric(txtModleNum.Text) Then
                doubleModleNum = CDbl(txtModleNum.Text)
            End If
            ' In the model count change log, a non-numeric stored Num reads as 0. Clearing a count
            ' of 2 therefore logs a change from 2 to 0.
            If Not StrLog = "保存" Then
                If IsNumeric(rs.Fields("Num").Value) Then
                    strModleOld = rs.Fields("Num").Value
                End If
                If strModleOld <> doubleModleNum Then
                    strInfo = strInfo & " 模型数由：" & strModleOld & "改为：" & doubleModleNum
                End If
            End If
            ' A blank or non-numeric model count stores NULL rather than 0.
            rs.Fields("Num").Value = IIf(IsNumeric(txtModleNum.Text), doubleModleNum, DBNull.Value)
            If blnVip Then
                rs.Fields("IsVip").Value = 1
            Else
                rs.Fields("IsVip").Value = 0
            End If
            Dim strSubTotal As Decimal = CDec(0)
            If Not Trim(txtSub.Text) = "" Then
                If IsNumeric(Trim(txtSub.Text)) Then
                    strSubTotal = CDec(Trim(txtSub.Text))
                Else
                    strSubTotal = CDec(0)
                End If
            Else
                strSubTotal = CDec(0)
            End If
            If Not StrLog = "保存" Then                             '解决修改时不反映总价变化问题
                ' The total change is logged only when the stored Sub is numeric, so a NULL total
                ' is replaced without a log line.
                If IsNumeric(rs.Fields("Sub").Value) Then
                    If rs.Fields("Sub").Value <> strSubTotal Then
                        strInfo = strInfo & "  总价由：" & rs.Fields("Sub").Value & "改为：" & strSubTotal
                    End If
                End If
            End If
            rs.Fields("Sub").Value = strSubTotal
            ' Priced takes the typed value when it is numeric and 0 otherwise, blank included.
            If Not Trim(txtPriced.Text) = "" Then
                If IsNumeric(Trim(txtPriced.Text)) Then
                    rs.Fields("Priced").Value = Trim(txtPriced.Text)
                Else
                    rs.Fields("Priced").Value = 0
                End If
            Else
                rs.Fields("Priced").Value = 0
            End If
            ' CountDate uses the start date with the time stripped through its short date string.
            rs.Fields("CountDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, CDate(dtpStart.Value.ToShortDateString), 1)
            rs.Fields("ProKind").Value = cboProKind.Text
            rs.Fields("MQuality").Value = Trim(cboMQuality.Text)
            If chkTry.Checked Then
                ' For try kinds 0, 1 and 3, TryState is set to 1, with TryDate from the delivery
                ' picker, only when it is NULL or below 2, so later try states are not reset. A
                ' new try of kind 2 sets it to 3, and unchecking try clears it to 0.
                If tryKind = 1 Or tryKind = 0 Or tryKind = 3 Then
                    '设置行为时可以进入的条件
                    If IsDBNull(rs.Fields("TryState").Value) Then
                        rs.Fields("TryState").Value = 1
                        rs.Fields("TryDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpEnd.Value, 1)
                    ElseIf rs.Fields("TryState").Value < 2 Then
                        rs.Fields("TryState").Value = 1
                        rs.Fields("TryDate").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpEnd.Value, 1)
                    End If
                ElseIf StartNewTry > 0 And tryKind = 2 Then
                    rs.Fields("TryState").Value = 3
                End If
            Else
                rs.Fields("TryState").Value = 0
            End If
            If chkFree.Checked Then
                rs.Fields("IsFree").Value = 1
            Else
                rs.Fields("IsFree").Value = 0
            End If
            If chkReDo.Checked Then
                ' An unselected redo kind defaults to the first entry, so ReDoKind always gets an
                ' index.
                If cboReDoKind.SelectedIndex < 0 Then
                    cboReDoKind.SelectedIndex = 0
                End If
                rs.Fields("ReDoKind").Value = cboReDoKind.SelectedIndex
            End If
            rs.Fields("OldNum").Value = txtOldNum.Text
            rs.Fields("BoxColor").Value = cboBoxColor.Text
            rs.Fields("ReDoProcedure").Value = Trim(cboEdge.Text)
            ' SendTime is only touched while its picker is enabled. A new order gets the fixed
            ' literal date instead of the picker value.
            If dtpSendTime.Enabled Then
                If Not StrLog = "保存" Then
                    If Not IsDBNull(rs.Fields("SendTime").Value) Then
                        If Not rs.Fields("SendTime").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpSendTime.Value, 1) Then
                            strInfo = strInfo & " 发货时间由：" & rs.Fields("SendTime").Value & "改为：" & getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpSendTime.Value, 1)
                        End If
                    End If
                End If
                If intNew = 1 Then
                    rs.Fields("SendTime").Value = "9990-09-09"
                Else
                    rs.Fields("SendTime").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpSendTime.Value, 1)
                End If
            End If
            ' A blank doctor remark keeps the stored Instruction.
            If Not Trim(txtDocRemark.Text) = "" Then
                rs.Fields("Instruction").Value = txtDocRemark.Text
            End If

            ' The ID is read after Update, so a newly added row supplies its ID to every detail
            ' and child-table statement below.
            rs.Update()
            intMID = rs.Fields("ID").Value
            rs.Close()
            intID = intMID
            intNew = 0
            '保存生产进度
            If chkReDo.Checked Then
                ' Redo information is saved only after intMID holds the final order ID.
                saveRedoInfo()
            End If

            Dim sngPrice As Decimal = 0
            Dim MOldContent As OldContent
            Dim blnOld As Boolean = False
            Dim strTemp As String = ""
            Dim listPos As New ArrayList
            Dim listOldPos As New ArrayList           '保存旧牙位列表(为解决保存后再保存而加)
            Dim listDelPName As New ArrayList         '删除产品时记录产品
            Dim isDelPName As Boolean = False         '标示是否有产品被删除
            ' A new try with old subtotals, or with tryKind above 1, hands detail writing to
            ' UpdateMDetail instead of the product-by-product reconciliation below.
            If StartNewTry > 0 And (lstOldSub.Count > 0 Or tryKind > 1) Then
                UpdateMDetail()
            Else
                ' For edits, each product in listOldDetail that no longer appears in listDetail is
                ' logged, remembered in listDelPName and has all its MDetail rows deleted.
                ' GetOldDetail fills listOldDetail first if it is empty.
                If Not StrLog = "保存" Then          '处理修改时删除产品明细代码
                    If listOldDetail.Count <= 0 Then
                        GetOldDetail()
                    End If
                    For i As Integer = 0 To listOldDetail.Count - 1
                        blnOld = False
                        MOldContent = listOldDetail(i)
                        For k As Integer = 0 To listDetail.Count - 1
                            MContent = listDetail.Item(k)
                            If MOldContent.strPName = MContent.strPName Then
                                blnOld = True
                                Exit For
                            End If
                        Next
                        If Not blnOld Then
                            strInfo = strInfo & " 删除产品：" & MOldContent.strPName
                            listDelPName.Add(MOldContent.strPName)
                            MOldContent.listPos = Nothing
                            strSQL = "Delete MDetail where MID =" & intMID & " and Toothkind ='" & Replace(MOldContent.strPName, "'", "''") & "'"
                            If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                                cnnGlobal.Execute(strSQL)
                            End If
                        End If
                    Next
                    blnOld = False
                End If
                Dim listDetailNew As New ArrayList()     '维修添加产品出错
                ' The loop works on a clone of listDetail and on cloned position lists, because
                ' the reconciliation below removes entries from MContent.listPos.
                listDetailNew = listDetail.Clone()
                For LoopINNUM As Integer = 0 To listDetailNew.Count - 1
                    isDelPName = False
                    MContent = listDetailNew.Item(LoopINNUM)
                    MContent.listPos = CType(listDetailNew.Item(LoopINNUM), Content).listPos.Clone
                    listPos = New ArrayList
                    listOldPos = New ArrayList
                    Material(MContent, LoopINNUM)
                    Dim blnFind As Boolean
                    Dim isOldProExist As Integer
                    ' blnFind and isOldProExist tell whether the product existed before. A product
                    ' that did not gets an empty MOldContent with no positions, so the position
                    ' comparisons below find nothing old.
                    If Not StrLog = "保存" Then
                        blnFind = False
                        isOldProExist = 0
                        For i As Integer = 0 To listOldDetail.Count - 1
                            MOldContent = listOldDetail(i)
                            If MOldContent.strPName = MContent.strPName Then
                                blnFind = True
                                isOldProExist = 1
                                Exit For
                            End If
                        Next
                        If isOldProExist <> 1 Then
                            MOldContent = Nothing
                            MOldContent.listPos = New ArrayList                 '增加后面的明细时，使用此变量出现下标越界，应该是前面真个对象变为了空对象引起，所以重新实例化
                            MOldContent.strPName = ""
                        End If
                        ' A product new to this order is logged with all its positions, and every
                        ' position index goes into listPos so the reconciliation below removes
                        ' them all. isDelPName marks this case and keeps the row loop from adding
                        ' the indexes a second time.
                        If Not blnFind Then
                            strInfo = strInfo & " 增加产品" & MContent.strPName & "牙位："
                            strTemp = ""
                            For k As Integer = 0 To MContent.listPos.Count - 1
                                If strTemp = "" Then
                                    strTemp = MContent.listPos.Item(k)
                                Else
                                    strTemp = strTemp & "," & MContent.listPos.Item(k)
                                End If
                                listPos.Add(k)
                            Next
                            strInfo = strInfo & strTemp
                            isDelPName = True
                        End If
                        strTemp = ""
                    End If
                    Dim blnPriceOnce As Boolean
                    Dim blnRPriceOnce As Boolean
                    ' If the line price in cents divides evenly by the number of positions, each
                    ' position row gets an equal share. Otherwise the whole price goes on the
                    ' first row and the rest get 0. For example, 30 over 3 positions gives 10
                    ' each, while 10 over 3 (1000 Mod 3 = 1) puts 10 on the first row.
                    If MContent.listPos.Count > 0 Then '产品的牙位 
                        If MContent.decPrice * 100 Mod MContent.listPos.Count = 0 Then
                            sngPrice = MContent.decPrice / MContent.listPos.Count
                            blnPriceOnce = False
                        Else
                            sngPrice = MContent.decPrice
                            blnPriceOnce = True
                            '由于前台界面显示已经除过没有拆分款项，所以如果被拆分款项就乘以牙位数还原
                        End If
                    End If
                    ' The quote is 0 for a free order. It is turned negative when the order total
                    ' is negative and the line quote is positive.
                    If chkFree.Checked Then
                        strRPrice = 0
                    Else
                        If txtSub.Text < 0 And MContent.decRPrice > 0 Then
                            strRPrice = 0 - MContent.decRPrice
                        Else
                            strRPrice = MContent.decRPrice
                        End If
                    End If
                    ' The quote uses the same split rule, based on the quote price set above.
                    If strRPrice * 100 Mod MContent.listPos.Count = 0 Then
                        strRPrice = strRPrice / MContent.listPos.Count
                        blnRPriceOnce = False
                    Else
                        blnRPriceOnce = True
                    End If
                    ' strPrice sums the full quote of each line, whichever way it was split. A
                    ' split share is multiplied back by the position count, and an unsplit quote
                    ' is added once. Lines of 30 over 3 positions and 10 over 3 positions add 40
                    ' in total.
                    If blnRPriceOnce Then
                        strPrice = strPrice + strRPrice
                    Else
                        strPrice = strPrice + strRPrice * MContent.listPos.Count
                    End If
                    Dim bln As Boolean = False
                    Dim dTemp As Decimal
                    Dim dTemp1 As Decimal
                    ' getToothKindPrice supplies the customer's defined price and quote, and
                    ' mismatches are only logged, never blocked. For range-priced products (bln
                    ' True), the whole-line amounts are compared; otherwise the per-position
                    ' values computed above are compared.
                    getToothKindPrice(MContent, cboHName.Text, dTemp, dTemp1, bln)
                    If bln Then
                        If Not dTemp = MContent.decPrice Or Not dTemp1 = MContent.decRPrice Then
                            strInfo = strInfo & "  产品［" & MContent.strPName & "］为价格区间产品" & " 录入金额为:" & MContent.decPrice & "元、报价金额为:" & MContent.decRPrice & " 和该客户定义金额不一致，" & "定义金额为:" & dTemp & "元、报价金额为:" & dTemp1
                        End If
                    Else
                        If Not dTemp = sngPrice Or Not dTemp1 = strRPrice Then
                            strInfo = strInfo & "  产品［" & MContent.strPName & "］录入单价为:" & sngPrice & "元、报价为:" & strRPrice & " 和该客户定义价不一致，" & "定义单价为:" & dTemp & "元、报价为:" & dTemp1
                        End If
                    End If
                    ' One MDetail row is written per tooth position.
                    For j As Integer = 0 To MContent.listPos.Count - 1              '修改保存后再保存  再插入时数据库处理为一条
                        ' In the unsplit case, the price is zeroed after the first row so that the
                        ' line total appears only once.
                        If blnPriceOnce And j > 0 Then sngPrice = 0
                        If blnRPriceOnce And j > 0 Then strRPrice = 0
                        ' Each position must give 2 from CountByteNUM; otherwise the save stops
                        ' with the full-width input message.
                        If CountByteNUM(Trim(MContent.listPos.Item(j))) <> 2 Then
                            MsgBox("牙位格式出错，可能是您在输入数字的时候使用了全角输入，请更正后重新保存。")
                            Exit Function
                        End If

                        '返工提示
                        If chkReDo.Checked And Not cboReDoKind.Text = "" Then '返工时信息，第一次录入时，前期录入修改信息无法保存
                            MContent.strDetailInfo = "返工"
                        End If
                        '保存订单时明细没有发生改变的时候不更新数据库
                        If Not StrLog = "保存" And blnFind Then                                           '修改保存后再保存  再插入时数据库处理为一条
                            ' On an edit, a position the product already had is updated in place
                            ' and remembered in listOldPos instead of being inserted again.
                            If (MOldContent.listPos.IndexOf(MContent.listPos.Item(j)) >= 0) = True Then
                                strSQL = " Update MDetail set Color='" & Replace(MContent.strColor, "'", "''") & "' ,Material='" & Replace(MContent.strMaterial, "'", "''") & "',Price =" & sngPrice & ",RPrice=" & strRPrice & ",IsCard=" & MContent.intIsCount & ",Remark='" & Replace(MContent.strDetailInfo, "'", "''") & "'" & " Where MID =" & intMID & " and ToothKind ='" & Replace(MContent.strPName, "'", "''") & "' and TPosition ='" & Replace(MContent.listPos.Item(j), "'", "''") & "'"
                                listOldPos.Add(MContent.listPos.Item(j))
                                GoTo nextPos
                            End If

                        End If
                        strSQL = "insert into MDetail (MID,ToothKind,TPosition,Color,Material,Price,RPrice,IsCard,Remark) values (" & intMID & ",'" & Replace(MContent.strPName, "'", "''") & "','" & Replace(Trim(MContent.listPos.Item(j)), "'", "''") & "','" & Replace(MContent.strColor, "'", "''") & "','" & Replace(MContent.strMaterial, "'", "''") & "'," & sngPrice & "," & strRPrice & "," & MContent.intIsCount & ",'" & Replace(MContent.strDetailInfo, "'", "''") & "')"
                        ' Inserted positions of an existing product are logged, and their indexes
                        ' are kept in listPos for the reconciliation. New products were already
                        ' handled above.
                        If Not StrLog = "保存" And isDelPName = False Then               '去掉此false的话  变为修改时增加产品明细不再在后台保存
                            If strTemp = "" Then
                                strTemp = Trim(MContent.listPos.Item(j))
                            Else
                                strTemp = strTemp & "," & Trim(MContent.listPos.Item(j))
                            End If
                            listPos.Add(j)
                        End If
nextPos:
                        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                            cnnGlobal.Execute(strSQL)
                        End If
                    Next
                    ' Reconciliation example: old positions 11 and 14, new positions 11, 12 and
                    ' 13. The row loop updates 11 and inserts 12 and 13, so listPos holds indexes
                    ' 1 and 2. Removing those indexes leaves 11, and removing old positions then
                    ' leaves nothing, so there is no extra insert; 12 and 13 are logged as added.
                    ' Finally the old list minus the updated 11 leaves 14, whose row is deleted
                    ' and logged.
                    If Not StrLog = "保存" Then                                 '处理修改时删除和增加牙位明细的代码
                        ' Positions are removed from the highest index down so that the earlier
                        ' indexes stay valid.
                        For j As Integer = listPos.Count - 1 To 0 Step -1
                            MContent.listPos.RemoveAt(listPos(j))
                        Next
                        For j As Integer = 0 To MOldContent.listPos.Count - 1       '1.去掉相同的
                            Dim RemovePos As Integer = -1
                            RemovePos = MContent.listPos.IndexOf(MOldContent.listPos.Item(j))
                            If RemovePos >= 0 Then
                                MContent.listPos.RemoveAt(RemovePos)
                            End If
                        Next
                        ' Whatever is left is inserted as an extra row, such as a position entered
                        ' more times than before: new 11 and 11 against old 11 leaves one 11 to
                        ' insert.
                        For j As Integer = MContent.listPos.Count - 1 To 0 Step -1          '1.增加不同的牙位
                            Dim strSQL1 As String
                            If strTemp = "" Then
                                strTemp = Trim(MContent.listPos.Item(j))
                            Else
                                strTemp = strTemp & "," & Trim(MContent.listPos.Item(j))
                            End If
                            strSQL1 = " insert into MDetail (MID,ToothKind,TPosition,Color,Material,Price,RPrice,IsCard,Remark) values (" & intMID & ",'" & Replace(MContent.strPName, "'", "''") & "','" & Replace(Trim(MContent.listPos.Item(j)), "'", "''") & "','" & Replace(MContent.strColor, "'", "''") & "','" & Replace(MContent.strMaterial, "'", "''") & "'," & sngPrice & "," & strRPrice & "," & MContent.intIsCount & ",'" & Replace(MContent.strDetailInfo, "'", "''") & "')"
                            If Not strSQL1 = "" And cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                                cnnGlobal.Execute(strSQL1)
                            End If
                        Next
                        If Not strTemp = "" Then
                            strInfo = strInfo & "  " & MContent.strPName & "产品牙位增加：" & strTemp
                        End If
                        ' Old positions that were updated are taken out, so what remains are the
                        ' positions the product no longer has.
                        If MOldContent.listPos.Count > 0 Then '2.删除旧的有，新单没有的牙位
                            For j As Integer = 0 To listOldPos.Count - 1
                                Dim RemovePos As Integer = -1
                                RemovePos = MOldContent.listPos.IndexOf(listOldPos.Item(j))
                                If RemovePos > -1 Then
                                    MOldContent.listPos.RemoveAt(RemovePos)
                                End If
                            Next
                        End If
                        ' Each removed position deletes only the lowest-ID row for that product
                        ' and position, so one duplicate row goes per entry. Products deleted
                        ' whole above are skipped.
                        If MOldContent.listPos.Count > 0 And listDelPName.IndexOf(MOldContent.strPName) < 0 Then
                            strSQL = ""
                            For j As Integer = 0 To MOldContent.listPos.Count - 1
                                If j = 0 Then
                                    strInfo = strInfo & "  " & MContent.strPName & "产品牙位删除：" & MOldContent.listPos.Item(j)
                                Else
                                    strInfo = strInfo & "," & MOldContent.listPos.Item(j)
                                End If
                                strSQL = strSQL & " delete MDetail Where ID =(select MIN(id) from MDetail Where " & "  MID =" & intMID & " and toothkind ='" & Replace(MContent.strPName, "'", "''") & "' and TPosition ='" & Replace(MOldContent.listPos.Item(j), "'", "''") & "') "
                            Next
                            If (Not strSQL = "") And cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                                cnnGlobal.Execute(strSQL)
                            End If
                        End If
                    End If

                    ' Cleared for the next product; MOldContent is overwritten on each pass.
                    MContent.listPos = Nothing
                    MContent = Nothing
                    listPos = Nothing
                    listOldPos = Nothing  '修改保存后再保存  再插入时数据库处理为一条
                Next
            End If
            ' Edits clear the annex, reason, reason-person, bridge and redo-position rows of this
            ' order. The annex and bridge rows are then reinserted below from the form.
            If Not StrLog = "保存" Then               '加入修改时的代码
                strSQL = "delete from MAnnex where MID=" & intMID
                strSQL = strSQL & " delete from MReason where MID=" & intMID
                strSQL = strSQL & " delete from ReasonPerson where RDMID=" & intMID
                strSQL = strSQL & " delete from BridgeAndLost where MID=" & intMID
                strSQL = strSQL & " delete from ReDoPos where MID=" & intMID
                If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                    cnnGlobal.Execute(strSQL)
                End If
                ' With IsInputReason above 0, a change reason is asked for and passed to SaveBLog.
                If IsInputReason > 0 Then
                    Dim FrmAddLose As New frmInputReason
                    FrmAddLose.ShowDialog()
                    strReason = FrmAddLose.StrReason
                End If
            End If
            If chkFree.Checked Then
                strPrice = 0
            End If
            ' Writes the order quote as the summed strPrice from the detail loop, or 0 for free
            ' orders.
            strSQL = "update Mechanic set RPrice='" & strPrice & "' where ID=" & intMID & ""
            If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                cnnGlobal.Execute(strSQL)
            End If
            ' An annex row is saved only with a numeric count above 0 and a non-blank name, and
            ' only when the grid has more than one row.
            If dgvAnnex.Rows.Count > 1 Then
                strSQL = ""
                For i As Integer = 0 To dgvAnnex.Rows.Count - 1
                    If IsNumeric(dgvAnnex.Rows(i).Cells(1).Value) Then
                        If dgvAnnex.Rows(i).Cells(1).Value > 0 And Not Trim(dgvAnnex.Rows(i).Cells(0).Value) = "" Then
                            strSQL = strSQL & " insert into MAnnex (MID,Annex,Num) values ('" & intMID & "','" & Replace(dgvAnnex.Rows(i).Cells(0).Value, "'", "''") & "'," & dgvAnnex.Rows(i).Cells(1).Value & ")"
                        End If
                    End If
                Next
                If cnnGlobal.State = ObjectStateEnum.adStateOpen And Not strSQL = "" Then
                    cnnGlobal.Execute(strSQL)
                End If
            End If
            ' Each bridge or missing-tooth entry stores its kind, range, product and a count from
            ' getBridgeCount.
            If listBLDetail.Count > 0 Then
                strSQL = ""
                For i As Integer = 0 To listBLDetail.Count - 1
                    MBAL = listBLDetail(i)
                    strSQL = strSQL & " insert into BridgeAndLost (MID,Kind,Start,PosEnd,Num,ProName) values (" & intMID & "," & MBAL.intKind & "," & MBAL.intStart & "," & MBAL.intEnd & "," & getBridgeCount(MBAL.intStart, MBAL.intEnd) & ",'" & Replace(MBAL.strPro, "'", "''") & "')"
                Next
                If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                    cnnGlobal.Execute(strSQL)
                End If
            End If
            ' A delivery records a step through saveOne with the server's current time and then
            ' only reports success. Pictures, try steps and cost records are handled for saves
            ' only.
            If intKind = 1 Then
                Dim sToday As String = GetFirstRecord("Select getdate()", 0, 0)
                saveOne(intMID, "", "", "", CDate(sToday), CDate(sToday), "", "", -1, 1, 0, -1, 1, 1, "-", 0, "", 0, "")
            End If
            If intKind = 1 Then
                showMSG("交货成功！", msgStyle.sysOK)
            Else
                ' PicAutoSave 3 saves pictures always, 2 only on edits and 1 only on new saves,
                ' and in every case only when shexiangtou is True.
                If IsPic = 1 Then
                    If PicAutoSave = 3 Or (PicAutoSave = 2 And StrLog = "修改") Or (PicAutoSave = 1 And StrLog = "保存") Then
                        If shexiangtou = True Then '如果没有摄像头则不需自动保存
                            SavePicToDB()
                        End If
                    End If
                End If
                ' isTrying sends the order to gotoTry. The 试戴 prefix is added to the remark only
                ' when it is missing and strAutoRemark contains 0.
                If isTrying = 1 Then
                    If txtRemark.Text.IndexOf("试戴") < 0 Then
                        If strAutoRemark.IndexOf("0") >= 0 Then
                            txtRemark.Text = "试戴" & txtRemark.Text
                        End If
                        gotoTry(intMID, "试戴")
                    Else
                        gotoTry(intMID, "") '如果已包含"试戴"二字则添加项目明细
                    End If
                End If
                isTrying = 0
                ' For try kinds 2 and 3, the order copies data from the source order in OldMid,
                ' and for a new try also its procedure records.
                If tryKind = 2 Or tryKind = 3 Then  '根据行为设置来进试戴
                    CopyNewOrder(tryKind, OldMid, intMID)
                    If StartNewTry > 0 Then SaveOldProcedureToNew(OldMid, intMID)

                End If

                '手动保存成本记录
                If checkArgs IsNot Nothing Then
                    ' A pending cost check is saved once for this order and then cleared, so a
                    ' later save does not write it again.
                    Dim ocBll As New QueryInterface.BLL.OrderCostCheckManage
                    ocBll.SaveOrderCostCheckRecordByMIDAndEventArgs(intMID, checkArgs, gUserDID)
                    checkArgs = Nothing
                End If
                showMSG("保存成功！", msgStyle.sysOK)
            End If
        Catch ex As Exception
            ' On any error, a number generated in this call is rolled back only if its order has
            ' no MDetail rows yet. Clearing strFNoBarPrint and blnNewOrder and exiting skips the
            ' log, print and reset steps.
            If Trans = 1 And GetFirstRecord("Select count(id) from Mdetail where mid =(select id from mechanic where factureno='" & Replace(strFNoBarPrint, "'", "''") & "')", 1, 0) = 0 Then
                UpdateDate("delete from mechanic where Factureno='" & Replace(strFNoBarPrint, "'", "''") & "'")
            End If
            strFNoBarPrint = ""
            blnNewOrder = False
            MsgBox(ex.Message)
            showMSG("订单保存失败！", msgStyle.sysOK)
            WriteErrLogFile("frmInputInfo", "SaveAll", Err.Description & "  当时报错电脑" & ComputerName & "。程序版本号" & Version)
            Exit Function
        End Try
        ' Lets pending window messages run before the log is written.
        Application.DoEvents()
        ' The change log gets the operation name from StrLog and the differences collected in
        ' strInfo.
        SaveBLog(StrLog, intMID.ToString, Trim(txtID.Text), strInfo, strReason)
        ' With strSaveToProce "1", a new order gets an initial 订单录入 record through saveOne. For a
        ' new try of kind 2 or 3, 1 is passed as the isNeedGetOldMidProRecord argument.
        If strSaveToProce = "1" And blnNewOrder Then
            Dim isNeedGetOldMidProRecord As Integer = 0
            If StartNewTry > 0 And (tryKind = 2 Or tryKind = 3) Then isNeedGetOldMidProRecord = 1
            Dim strTime As String = GetFirstRecord("Select getdate()", 0, 0)
            saveOne(intMID, gUserDept, gUserName, gUserName, strTime, strTime, "订单录入", "", -1, -1, 1, -1, 0, 0, "订单录入", 0, "", isNeedGetOldMidProRecord, "")
        End If
        If blnNewOrder Then
            ' Only new orders get the InsertDisnfect entry.
            InsertDisnfect(intMID, 0, 0, False)  '消毒的插入
        End If
        '智能打印
        If strSavePrint.Length >= 3 Then
            ' strSavePrint holds 0/1 flags. The first prints the barcode, the second the check
            ' sheet and the third the card, all for new orders; the fourth prints the check sheet
            ' for edited orders. A three-character value is padded with 0, so 1010 prints the
            ' barcode and card for a new order and nothing for an edit.
            If strSavePrint.Length = 3 Then
                strSavePrint = strSavePrint & "0"  '如果新版本没有最后一位，则添加一位0
            End If
            '新建并保存订单
            If strSavePrint.Substring(0, 1) = "1" And blnNewOrder Then
                '打印条码
                Pdoc_tiaoma.PrinterSettings.PrinterName = strcode
                Pdoc_tiaoma.Print()
            End If
            ' The check sheet prints for a new order on the second flag and for an edited order on
            ' the fourth.
            If (blnNewOrder And strSavePrint.Substring(1, 1) = "1") Or (Not blnNewOrder And strSavePrint.Substring(3, 1) = "1") Then
                pdocYdAPagesize()
                PrintCheck()
            End If
            ' The card print takes the saved order ID as a one-item list.
            If strSavePrint.Substring(2, 1) = "1" And blnNewOrder Then
                Dim frmSPrint As New frmSPro
                Dim liImid As New List(Of String)
                If intMID <= 0 Then Exit Function
                liImid.Add(intMID.ToString())
                frmSPrint.NewForCard(liImid, Me.PrintPreviewDialog1, "", Nothing)
            End If
        End If
        ' The form is reset for the next order: try state, source order, loaded ID and the entry
        ' fields are cleared, so the next call sees no loaded order.
        tryKind = 0
        OldMid = 0
        txtID.Clear()
        txtBoxNo.Clear()
        txtCustomNum.Clear()
        clsAll()
        txtID.Focus()
        intMID = 0
    End Function

End Class
