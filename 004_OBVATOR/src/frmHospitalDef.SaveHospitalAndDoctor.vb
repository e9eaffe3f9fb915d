' Saves the hospital form. saveHospitalInfo checks the inputs and fills in a unit code from
' AutoSymbol when the user typed none. It then writes one Hospital row through an ADODB recordset,
' using ReadAreaID to find or create the area ID it stores. saveDoctor then writes the doctor
' grid: rows that have an ID are updated, and the rest are inserted in one batch under the
' hospital ID. The form-level HID links the two: saveHospitalInfo sets it from the saved row, and
' saveDoctor's inserts use it, so the hospital must be saved first.
Imports System.Data.SqlClient
Imports System.data.OleDb
Imports ADODB


Partial Public Class frmHospitalDef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Panel whose child controls are searched by name during the required-field check; controls
    ''' outside it are never checked.
    ''' </summary>
    Private WithEvents pnlItems As System.Windows.Forms.Panel

    '医院ID

    Public Shared hopitalOptions() As Model.BookOption = New Model.BookOption() _
      {New Model.BookOption("地区", "txtArea"), New Model.BookOption("地区编码", "txtAreaCode"), New Model.BookOption("编码", "txtNameCode"), _
       New Model.BookOption("电话", "txtHTel"), New Model.BookOption("传真", "txtHFax"), New Model.BookOption("地址", "txtAddress"), _
       New Model.BookOption("业务员", "cboSalesMan"), New Model.BookOption("所属国家", "cboCountry"), New Model.BookOption("客户类型", "cboCusKind"), _
       New Model.BookOption("付款方式", "cboPayKind"), New Model.BookOption("市", "cboCity"), New Model.BookOption("县/区", "cboCounty"), _
       New Model.BookOption("备注", "txtHRemark")}


    '单位编码交给程序自动编写。以【省、县、个数】末尾为序号，如：SX009
    Private Function AutoSymbol()
        Dim tabHospitalNmTest As New DataTable
        Dim strProvinceJP As String

        AutoSymbol = ""
        strProvinceJP = ""

        Dim Jp As String

        Dim strNewNameCode As String
        Dim strNameCode As String
        Dim fd As Integer, fdLen As Integer
        Jp = "" '省份简拼，默认为业务员的简拼

        fd = 0
        fdLen = 0

        strNewNameCode = ""
        Dim cnvChinese As New PY.StrToPinyin

        '获得省份简拼
        strProvinceJP = PY.StrToPinyin.GetChineseSpell(cboProvince.Text)
        ' Only the first two letters of the province spelling form the prefix, so the code is that
        ' prefix plus a number.
        If strProvinceJP.Length > 2 Then strProvinceJP = strProvinceJP.Substring(0, 2)
        ' With no province chosen, or no spelling returned, the fixed prefix ZD is used.
        If strProvinceJP = "" Then strProvinceJP = "ZD"

        ' Finds the code starting with the prefix that sorts last as text; its tail after the
        ' prefix is taken as the highest number used so far.
        tabHospitalNmTest = GetDataResult("select top 1 NameCode from hospital  Where NameCode like '" & QuoteSql(strProvinceJP) & "%' Order by NameCode desc ").Tables(0)
        If tabHospitalNmTest.Rows.Count > 0 Then
            strNameCode = tabHospitalNmTest.Rows(0).Item(0).ToString
            fd = strProvinceJP.Length
            ' If that code is no longer than the prefix, AutoSymbol is left empty here.
            If strNameCode.Length > fd Then
                strNameCode = strNameCode.Substring(fd)
                If Not IsNumeric(strNameCode) Then strNameCode = "000"
                If strNameCode.Length >= 3 Then
                    ' A suffix that is not numeric counts as 000. For example, SX009 gives 10,
                    ' padded to SX010.
                    strNameCode = CInt(strNameCode) + 1
                    ' Left-pads the incremented number to three digits; a number that already has
                    ' three or more digits gets no padding.
                    fdLen = 3 - strNameCode.Length
                    For i = 0 To fdLen - 1
                        strNameCode = "0" & strNameCode
                    Next
                Else
                    ' A numeric tail shorter than three digits is padded on the right, not
                    ' incremented; for example, SX7 gives SX700.
                    fdLen = 3 - strNameCode.Length
                    For i = 0 To fdLen - 1
                        strNameCode = strNameCode & "0"
                    Next
                End If
                AutoSymbol = strProvinceJP & strNameCode
            End If
        Else
            ' No code with this prefix exists yet, so numbering starts at 001.
            strNameCode = "001"
            AutoSymbol = strProvinceJP & "001"

        End If

        fd = 0
10:     '以 jp + 3位数字为单位自动增加，去除跳号现象
        ' Retry loop: each candidate is checked against existing codes, and GoTo 10 repeats the
        ' check until a free code is found.
        tabHospitalNmTest = GetDataResult("select top 1 NameCode  from Hospital  Where NameCode ='" & QuoteSql(AutoSymbol) & "' ").Tables(0)
        If tabHospitalNmTest.Rows.Count > 0 Then
            ' On a clash the next number is tried, kept at three digits. For example, if SX010 is
            ' taken, the next try is SX011.
            strNameCode = Format(CInt(strNameCode) + 1, "000")
            AutoSymbol = strProvinceJP & strNameCode
            ' fd counts clashes; after the 101st clash the user is told to type a code, and an
            ' empty string is returned.
            fd = fd + 1
            If fd > 100 Then
                MsgBox("自动生成编码失败，请手动输入")
                AutoSymbol = ""
                Exit Function
            End If
            GoTo 10
        End If

        AutoSymbol = AutoSymbol

    End Function

    ''' <summary>
    ''' Returns 1 only when the row was written; every validation exit or cancel leaves the result
    ''' at 0.
    ''' </summary>
    Private Function saveHospitalInfo() As Integer
        Dim strSql As String
        Dim tblUser As DataTable
        Dim cnvChinese As PY.StrToPinyin
        Dim rs As ADODB.Recordset
        Dim flag As Integer
        Dim IsSalesMan As Integer        '1=销售人员，非1=非销售人员
        flag = 0
        strSql = ""
        rs = New ADODB.Recordset

        tblUser = New DataTable
        IsSalesMan = -1
        ' Checks run in order, and the first failure shows a message and stops, so later checks
        ' never see bad input.
        If txtName.Text = "" Then
            MsgBox("请输入医院名称！")
            txtName.Focus()
        ElseIf DetectionSpecialCharacter(Trim(txtName.Text)) Then
            MsgBox("请不要使用 * ? : | / \ < > 【 】 @ & ' "" [ ] 这些特殊字符", MsgBoxStyle.Information, "提示")
        Else

            '----------------自动编码------
            If txtNameCode.Text.Trim = "" Then
                ' The automatic code is placed in the text box before the uniqueness check, so it
                ' is checked like a typed code.
                txtNameCode.Text = AutoSymbol()
            End If

            '如果员工中有与业务员同名的人员，那么
            '当业务员输入该姓名时，只能是此员工是业务员岗位；
            '如果此员工不是业务员，则提示错误，要求到员工信息录入界面修改
            If cboSalesMan.Text.Trim <> "" Then
                ' IsSalesMan is passed to JudgeEmloyIsSalesMan and is later read as the flag for a
                ' collecting salesman; it starts at -1.
                If JudgeEmloyIsSalesMan(cboSalesMan.Text.Trim(), IsSalesMan) Then
                Else
                    MsgBox("【" & cboSalesMan.Text & "】不是业务部门员工，请在员工信息录入界面进行定义！")
                    cboSalesMan.Focus()
                    cboSalesMan.SelectAll()
                    Exit Function
                End If
            End If

            '如果不是数字，或者长度超过6，那么给0
            If Not (IsNumeric(txtLostPercent.Text)) Or txtLostPercent.Text.Length > 6 Then
                ' A value that is not numeric or is longer than six characters becomes 0; for
                ' example, abc or 1234567 are both saved as 0.
                txtLostPercent.Text = 0
            End If
            '-------------------------------
            If Trim(txtNameCode.Text) <> "" Then
                ' The code may repeat only within rows that have the same hospital name; a
                ' different name using the code is rejected.
                If countKind("select ID from Hospital where Name<>'" & QuoteSql(txtName.Text) & "' and NameCode='" + QuoteSql(txtNameCode.Text) + "'") > 0 Then
                    MsgBox("单位编码必须唯一，请重新输入。")
                    txtNameCode.Focus()
                    Exit Function
                End If
            End If
            '''''''''''''''''''-----------------------检测必填项------------------------------------------------
            For Each opt As Model.BookOption In hopitalOptions
                If opt.isRequired Then
                    For Each txt As Control In Me.pnlItems.Controls
                        If txt.Name = opt.controlName Then
                            If Trim(txt.Text) = "" Then
                                MsgBox("请输入" & opt.name)
                                txt.Focus()
                                txt.Select()
                                Exit Function
                            Else
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next

            ' A name match picks the row to edit by setting HID; with no match, HID keeps its
            ' current form-level value for the lookup below.
            tblUser = DataS("Select ID from Hospital where Name ='" & QuoteSql(txtName.Text) & "'")
            If tblUser.Rows.Count > 0 Then
                If tblUser.Rows.Count > 1 Then
                    MsgBox("出现重名医院，请联系管理员进行处理！")
                    Exit Function
                ElseIf tblUser.Rows.Count = 1 Then
                    HID = tblUser.Rows(0).Item(0)
                End If

            End If
5:          '要修改或添加
            strSql = "select * from Hospital where ID= " & HID
            rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' One row means an edit, which the user must confirm; zero rows means a new record;
            ' any other count stops with an error.
            If rs.RecordCount = 1 Then
                If MsgBox("该医院信息已经存在，是否需要修改？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    rs.Close()
                    Exit Function
                End If
                strOKind = "修改"
            ElseIf rs.RecordCount = 0 Then
                rs.AddNew()
                strOKind = "添加"
            Else
                rs.Close()
                MsgBox("数据库错误，请和管理员联系！")
                Exit Function
            End If
            ' Only edits with a stored salesman that changes are checked; a salesman who collects
            ' payments, old or new, cannot be changed here, and other changes are logged.
            If strOKind = "修改" And Not IsDBNull(rs.Fields("Salesman").Value) Then
                If (rs.Fields("Salesman").Value <> "" And rs.Fields("Salesman").Value <> cboSalesMan.Text) Then '如果业务发生变化
                    '1.业务员为收款负责人时，不能变更
                    '2.非收款负责人则记录日志

                    If GetFirstRecord("select ID from Employ Where IsGathering=1 and othername='" & QuoteSql(rs.Fields("Salesman").Value) & "'", 1, 0) > 0 Then
                        MsgBox("【" & rs.Fields("Salesman").Value & "】为收款业务员，需要在财务软件进行变更！")
                        rs.Close() '
                        Exit Function
                    ElseIf IsSalesMan = 1 Then
                        MsgBox("【" & cboSalesMan.Text & "】为收款业务员，需要在财务软件进行变更！")
                        rs.Close() '
                        cboSalesMan.Focus()
                        cboSalesMan.SelectAll()
                        Exit Function
                    Else
                        InsertHospitalOrEmployChangeLog(rs.Fields("Salesman").Value, cboSalesMan.Text, "医院信息录入界面", "【" & txtName.Text & "】的业务员发生变化由【" & rs.Fields("Salesman").Value & "】改为【" & cboSalesMan.Text & "】", 1)
                    End If
                End If
            End If

20:         rs.Fields("Name").Value = txtName.Text
            rs.Fields("Area").Value = txtArea.Text.Trim
            rs.Fields("AreaCode").Value = txtAreaCode.Text.Trim
            rs.Fields("Remark").Value = txtHRemark.Text

            rs.Fields("Province").Value = cboProvince.Text
            rs.Fields("city").Value = cboCity.Text
            rs.Fields("County").Value = cboCounty.Text
            rs.Fields("HCountry").Value = cboCountry.Text

            rs.Fields("RateCount").Value = IIf(IsNumeric(txtRateCount.Text), txtRateCount.Text, 0)
            rs.Fields("RateMoney").Value = IIf(IsNumeric(txtRateMoney.Text), txtRateMoney.Text, 0)

            rs.Fields("Tel").Value = txtHTel.Text
            rs.Fields("Fax").Value = txtHFax.Text
            rs.Fields("Address").Value = txtAddress.Text
            rs.Fields("WebSite").Value = txtWebSite.Text
            rs.Fields("WeChat").Value = txtWechat.Text
            rs.Fields("CompanyScale").Value = IIf(IsNumeric(txtEmployNum.Text), txtEmployNum.Text, 0)
            ' HSKind is set to 1 when the new salesman collects payments; it is not reset to 0
            ' here when they do not.
            If GetFirstRecord("select ID from Employ Where IsGathering=1 and othername='" & QuoteSql(cboSalesMan.Text) & "'", 1, 0) > 0 Then
                rs.Fields("HSKind").Value = 1 '医院收款
            End If
            rs.Fields("Salesman").Value = cboSalesMan.Text
            rs.Fields("NameCode").Value = txtNameCode.Text
            ' A row marked 1 is first set back to 0; the customer-type block below then sets
            ' IsExist again whenever a type is chosen.
            If Not IsDBNull(rs.Fields("IsExist").Value) Then     '以前是删除的，改为正常的
                If rs.Fields("IsExist").Value = 1 Then
                    rs.Fields("IsExist").Value = 0
                End If
            End If
            cnvChinese = New PY.StrToPinyin
            rs.Fields("NameJP").Value = PY.StrToPinyin.GetChineseSpell(txtName.Text)
            If chkVip.Checked Then  '否是VIP医院
                rs.Fields("IsVip").Value = 1
            Else
                rs.Fields("IsVip").Value = 0
            End If
            rs.Fields("PayKind").Value = cboPayKind.Text '付款方式
            '未选择时，设置为正式客户
            If cboIsDealer.Text.Trim() = "" Then
                rs.Fields("BelongsType").Value = "正式客户"
            Else
                rs.Fields("BelongsType").Value = cboIsDealer.Text     '正式客户、销售线索、自测单位、废弃单位、休眠客户
                If cboIsDealer.Text = "休眠客户" Then
                    rs.Fields("IsExist").Value = 1
                Else
                    rs.Fields("IsExist").Value = 0
                End If
            End If
            rs.Fields("BusinessLevel").Value = cboBusinessLevel.Text
            rs.Fields("ActiveLevel").Value = cboIsAlive.Text
            rs.Fields("CusKind").Value = cboCusKind.Text
            rs.Fields("CompanyType").Value = cboHospitalGrade.Text
            rs.Fields("Agent").Value = cboDealer.Text
            ' The area ID from ReadAreaID is stored in DeductPercent; a county with no selected
            ' value gives 0.
            rs.Fields("DeductPercent").Value = ReadAreaID(cboCounty.SelectedValue)
            rs.Fields("LostPercent").Value = txtLostPercent.Text '流失率

            ' HID is read back after Update so that a new row's ID is available for the Entrytime
            ' update, the log and saveDoctor's inserts.
            rs.Update()
            HID = rs.Fields("ID").Value
            rs.Close()

            ' Entrytime is stamped by the database only when the row is added, so edits keep the
            ' original entry time.
            If strOKind = "添加" Then
                strSql = "update Hospital set Entrytime=getdate() where id=" & HID
                executeSQL(strSql)
            End If
            SaveOperatLog("Hospital", strOKind, strOKind & "医院信息，医院名称：" & txtName.Text, HID)

            flag = 1

        End If
        ' flag becomes 1 only after the save and the log entry have run.
        saveHospitalInfo = flag

    End Function


    '将数据保存到defarea表中返回ID值
    Private Function ReadAreaID(ByVal GuID As String) As Integer
        ' A missing GUID returns 0 without querying.
        If IsNothing(GuID) Then
            ReadAreaID = 0
            Exit Function
        End If
        Dim strSql As String
        Dim rs As ADODB.Recordset

        strSql = ""
        rs = New ADODB.Recordset

        ReadAreaID = 0
        strSql = "select * from defArea where guid= '" & QuoteSql(GuID) & "'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' One matching row returns its ID unchanged; none adds a row filled from the province,
        ' city and county boxes and returns the new ID.
        If rs.RecordCount = 1 Then
        ElseIf rs.RecordCount <= 0 Then
            rs.AddNew()
            rs.Fields("ProVince").Value = cboProvince.Text
            rs.Fields("City").Value = cboCity.Text
            rs.Fields("District").Value = cboCounty.Text
            rs.Update()
        End If
        ' When more than one row matches, neither branch runs and the ID of the current row is
        ' returned.
        ReadAreaID = rs.Fields("ID").Value
        rs.Close()
    End Function

    '添加和保存医生人员
    Private Function saveDoctor() As Integer
        Dim flag As Integer : flag = 0
        Dim j As Integer : j = 0 '记录表格多少行
        Dim strSql As String : strSql = ""
        ' Rows with no name are skipped, including the grid's empty new row. Doctors already saved
        ' (with an ID) are updated; the others are inserted.
        For j = 0 To dgvDoctor.Rows.Count - 1
            If dgvDoctor.Rows(j).Cells("colDoctorNm").Value Is Nothing Then
                Continue For
            Else
                If dgvDoctor.Rows(j).Cells("colDoctorNm").Value.ToString().Trim = "" Then Continue For '如果没名字就不保存
            End If
            ' A numeric DID marks a saved doctor, which is updated at once with a parameterized
            ' statement; colIsLinkman equal to 1 stores 1, and anything else stores 0.
            If IsNumeric(dgvDoctor.Rows(j).Cells("DID").Value) Then
                With dgvDoctor.Rows(j)
                    ParamExecute("update Doctor set Name=@p0,Sex=@p1,Phone=@p2,Mobile=@p3,Remark=@p4,IsMainPerson=@p5,MicroLetter=@p6,QQ=@p7,ActivityHabits=@p8 where ID=@p9", _
                                 Convert.ToString(.Cells("colDoctorNm").Value), Convert.ToString(.Cells("colSex").Value), Convert.ToString(.Cells("colTel").Value), _
                                 Convert.ToString(.Cells("colMobile").Value), Convert.ToString(.Cells("colFixedCustom").Value), IIf(.Cells("colIsLinkman").Value = 1, 1, 0), _
                                 Convert.ToString(.Cells("colWechat").Value), Convert.ToString(.Cells("colQQ").Value), Convert.ToString(.Cells("colRemovableCustom").Value), CInt(.Cells("DID").Value))
                End With
                Continue For
            End If


            '''''''''''''''''''-----------------------检测必填项------------------------------------------------
            '''''''''''' 因为信息不多，简单就执行就好了
            strSql += "INSERT INTO Doctor (HID,Name,Sex,Phone,Mobile,Remark,IsMainPerson,MicroLetter,QQ,ActivityHabits)      VALUES (" & HID & ",'" _
                    & QuoteSql(dgvDoctor.Rows(j).Cells("colDoctorNm").Value) & "','" _
                    & QuoteSql(dgvDoctor.Rows(j).Cells("colSex").Value) & "'" _
                    & ",'" _
                    & QuoteSql(dgvDoctor.Rows(j).Cells("colTel").Value) & "','" _
                    & QuoteSql(dgvDoctor.Rows(j).Cells("colMobile").Value) & "'," _
                    & " '" & QuoteSql(dgvDoctor.Rows(j).Cells("colFixedCustom").Value) & "'," _
                    & IIf(dgvDoctor.Rows(j).Cells("colIsLinkman").Value = 1, 1, 0) & ",'" _
                    & QuoteSql(dgvDoctor.Rows(j).Cells("colWechat").Value) & "'," _
                    & " '" & QuoteSql(dgvDoctor.Rows(j).Cells("colQQ").Value) & "','" _
                    & QuoteSql(dgvDoctor.Rows(j).Cells("colRemovableCustom").Value) & "')  select @@Identity "


        Next
        '''''''''''''''''''一次执行所有的命令--------更新
        If strSql.Trim <> "" Then j = UpdateDate(strSql) Else j = 0

        ' Returns what UpdateDate gives for the insert batch, or 0 when there was nothing to
        ' insert; updated rows add nothing to the result.
        saveDoctor = j
    End Function

    '将值转为可放入SQL单引号内的文本
    Private Function QuoteSql(ByVal value As Object) As String
        ' Nothing becomes an empty string, and each single quote is doubled; for example, a'b
        ' becomes a''b.
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

End Class
