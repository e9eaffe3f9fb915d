' Saves the hospital shown on the form, together with its doctor and price grids. It first
' validates the name, unit code, salesman and required option fields. It then writes the Hospital
' row through an ADODB recordset on cnnGlobal, adding it when no row has that name and editing it
' when one does. With the row's ID known, it deletes, updates and inserts Doctor and PValue rows.
' Grid rows are matched to the comma-joined snapshots in listDocContent and listPriceContent,
' whose counts separate existing grid rows from new ones. Each step is logged through
' SaveOperatLog, and a full success clears the form with clsAll.
Imports System.Windows.Forms
Imports ADODB


Partial Public Class frmDefHospital
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim sSQL As String, rs As Recordset
        Dim sStr As String, sOper As String, tempStr As String, j As Integer
        Dim dPriceServer As Decimal, dPriceRetain As Decimal
        Dim iListID As Integer, iIslabel As Integer
        Dim i As Integer

        ' j starts at -1 and is passed to JudgeEmloyIsSalesMan. Before j is reused as a loop
        ' counter, the salesman-change check treats a value of 1 as meaning the newly entered
        ' salesman cannot be assigned here.
        j = -1
        If Me.cboName.Text = "" Then
            MsgBox("请输入医院名称！")
            cboName.Focus()
            Exit Sub
        End If
        If txtNameCode.Text.Trim = "" Then
            MsgBox("请输入单位编码！")
            txtNameCode.Focus()
            Exit Sub
        End If
        '验证是否有特殊字符
        If DetectionSpecialCharacter(Trim(Me.cboName.Text)) = True Then
            MsgBox("请不要使用 * ? : | / \ < > 【 】 @ & ' "" [ ] 这些特殊字符", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        If txtSalesman.Text.Trim <> "" Then
            If JudgeEmloyIsSalesMan(txtSalesman.Text.Trim, j) = True Then
            Else
                MsgBox("【" & txtSalesman.Text & "】不是业务部门员工，请在员工信息录入界面进行定义！")
                txtSalesman.Focus()
                txtSalesman.SelectAll()
                Exit Sub
            End If
        End If

        ' A non-numeric limit is written back into the text box as -1, so the -1 is what reaches
        ' LimitDay or LimitMoney. For example, "abc" is saved as -1.
        If Not IsNumeric(txtLimitDay.Text) Then txtLimitDay.Text = -1
        If Not IsNumeric(txtLimitMoney.Text) Then txtLimitMoney.Text = -1

        ' Percentages that are not numeric or are longer than 6 characters become 0. For example,
        ' "12.3456" has 7 characters and is reset, while "12.345" is kept.
        If Not IsNumeric(txtDeductPercent.Text) Or txtDeductPercent.Text.Length > 6 Then txtDeductPercent.Text = 0
        If Not IsNumeric(txtLostPercent.Text) Or txtLostPercent.Text.Length > 6 Then txtLostPercent.Text = 0

        If Trim(txtNameCode.Text) <> "" Then
            ' Counts other hospitals that already use this code. Rows with the same name are
            ' excluded because that row is the one being edited, so re-saving an unchanged
            ' hospital does not trip the check.
            If countKind("select ID from Hospital where Name<>'" & Replace(cboName.Text, "'", "''") & "' and NameCode='" & Replace(txtNameCode.Text, "'", "''") & "'") > 0 Then
                MsgBox("单位编码必须唯一，请重新输入。")
                txtNameCode.Focus()
                Exit Sub
            End If
        End If

        '检测控件
        For Each hosOption As Model.BookOption In hopitalOptions
            ' A required option is checked only against the grpRecord control whose Name matches.
            ' Once that control is found non-empty the inner loop stops, and an option with no
            ' matching control is not checked at all.
            If hosOption.isRequired Then
                For Each objControl As Control In grpRecord.Controls
                    If objControl.Name = hosOption.controlName Then
                        If Trim(objControl.Text) = "" Then
                            MsgBox("请输入" & hosOption.name)
                            objControl.Focus()
                            objControl.Select()
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        sStr = ""
        sOper = "新建"
        rs = New Recordset
        dPriceServer = 0
        dPriceRetain = 0
        iIslabel = 0 '是否添加标签
        i = 0
        Try
            sSQL = "select * from Hospital where Name='" & Replace(cboName.Text, "'", "''") & "'"
            ' A dynamic, optimistic recordset lets the same query either edit the found row or add
            ' a new one in place.
            rs.Open(sSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            ' Exactly one row means an edit after the user confirms; zero rows means an insert.
            ' Any other count is reported as a database error and nothing is written.
            If rs.RecordCount = 1 Then
                If MsgBox("该医院信息已经存在，是否需要修改？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    rs.Close()
                    Return
                End If
                sOper = "修改"
            ElseIf rs.RecordCount = 0 Then
                rs.AddNew()
                ' Clearing the snapshot lists and the pending-delete ID strings for a new hospital
                ' makes every filled grid row count as new below, and stops deletions or updates
                ' from being applied to other hospitals' rows.
                listDocID.Clear()
                listDocContent.Clear()
                strDelDocID = ""
                listPriceID.Clear()
                listPriceContent.Clear()
                strDelPriceID = ""
                sOper = "添加"
            Else
                rs.Close()
                MsgBox("数据库错误，请和管理员联系！")
                Exit Sub
            End If
            '更改业务员时也添加变更日志
            If sOper = "修改" And Not IsDBNull(rs.Fields("Salesman").Value) Then
                If rs.Fields("Salesman").Value <> "" And rs.Fields("Salesman").Value <> txtSalesman.Text Then
                    '因为收款的业务员单位是在财务软件添加的，所以在软件操作更改该单位业务员会导致收款的业务员和财务系统不一致
                    If GetFirstRecord("select ID from Employ Where IsGathering=1 and othername='" & Replace(rs.Fields("Salesman").Value, "'", "''") & "'", 1, 0) > 0 Then
                        MsgBox("【" & rs.Fields("Salesman").Value & "】为收款业务员，需要在财务软件进行变更！")
                        rs.Close()
                        Return
                    ElseIf j = 1 Then
                        MsgBox("【" & txtSalesman.Text & "】为收款业务员，需要在财务软件进行变更！")
                        rs.Close()
                        txtSalesman.Focus()
                        txtSalesman.SelectAll()
                        Return
                    Else
                        InsertHospitalOrEmployChangeLog(rs.Fields("Salesman").Value, txtSalesman.Text, "医院信息录入界面", "【" & cboName.Text & "】的业务员发生变化由【" & rs.Fields("Salesman").Value & "】改为【" & txtSalesman.Text & "】", 1)
                    End If

                End If
            End If

            rs.Fields("Name").Value = cboName.Text
            rs.Fields("Area").Value = txtArea.Text
            rs.Fields("AreaCode").Value = txtAreaCode.Text.Trim
            rs.Fields("Remark").Value = txtHRemark.Text

            rs.Fields("County").Value = cboCounty.Text
            rs.Fields("HCountry").Value = txtCountry.Text
            rs.Fields("LimitDay").Value = txtLimitDay.Text
            rs.Fields("LimitMoney").Value = txtLimitMoney.Text
            rs.Fields("Tel").Value = txtHTel.Text
            rs.Fields("Fax").Value = txtHFax.Text
            rs.Fields("Address").Value = txtAddress.Text
            ' HSKind is only ever set to 1 here. When the new salesman is not a gathering
            ' employee, an edited row keeps its previous HSKind.
            If GetFirstRecord("select ID from Employ Where IsGathering=1 and othername='" & Replace(txtSalesman.Text, "'", "''") & "'", 1, 0) > 0 Then
                rs.Fields("HSKind").Value = 1 '“可结账” 保存为 1
            End If
            rs.Fields("Salesman").Value = txtSalesman.Text
            rs.Fields("NameCode").Value = txtNameCode.Text
            ' An IsExist of 1 is reset to 0 on save. Null and all other values are left as they
            ' are.
            If Not IsDBNull(rs.Fields("IsExist").Value) Then
                If rs.Fields("IsExist").Value = 1 Then
                    rs.Fields("IsExist").Value = 0
                End If
            End If
            '添加对医院名字的缩写的保存
            Dim p As New PY.StrToPinyin
            ' The name abbreviation is recomputed from the current name on every save, so renaming
            ' a hospital keeps NameJP in step.
            rs.Fields("NameJP").Value = PY.StrToPinyin.GetChineseSpell(cboName.Text)

            If chkVip.Checked Then
                rs.Fields("IsVip").Value = 1
            Else
                rs.Fields("IsVip").Value = 0
            End If
            rs.Fields("PayKind").Value = cboPayKind.Text
            rs.Fields("CusKind").Value = cboCusKind.Text
            rs.Fields("DeductPercent").Value = txtDeductPercent.Text
            rs.Fields("LostPercent").Value = txtLostPercent.Text
            rs.Fields("city").Value = cboCity.Text
            rs.Update()

            ' The ID is read after Update, so a newly added row already has its key. That key is
            ' the HID for the doctor and price rows and the key for every log entry below.
            iListID = rs.Fields("ID").Value
            rs.Close()
            '录入时间
            If sOper = "添加" Then
                ' Entry time is set only for new rows, by a separate statement that uses the
                ' database server's clock.
                sSQL = "update Hospital set Entrytime=getdate() where id=" & iListID
                executeSQL(sSQL)
            End If
            SaveOperatLog("Hospital", sOper, sOper & "医院信息，医院名称：" & cboName.Text, iListID)

            '保存被删除的医生
            If strDelDocID <> "" Then
                ' The deleted doctors' names are fetched for the log before the DELETE runs,
                ' because afterwards they could no longer be read.
                SaveOperatLog("Hospital", "删除", "医生名称：" & GetFirstRecord("select Name from doctor where ID in (" & strDelDocID & ")", 0, 1), iListID)
                sStr = "delete from Doctor where ID in (" & strDelDocID & ")"
                ' A closed connection is reopened with a client cursor before executing.
                If cnnGlobal.State = adStateOpen Then
                    cnnGlobal.Execute(sStr)
                Else
                    cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                    cnnGlobal.Open(strConStr)
                    cnnGlobal.Execute(sStr)
                End If
            End If

            '修改医生列表
            If listDocID.Count > 0 Then
                sStr = ""
                Dim strNames As String = ""
                i = 0
                ' Grid row j matches snapshot index j - 1 because row 0 holds the headers. A row
                ' is updated only when columns 1 to 6 joined by commas differ from its snapshot;
                ' for example, "A,M,1,2,,是" against "A,M,1,3,,是" triggers one UPDATE.
                For j = 1 To listDocID.Count
                    '主要联系人
                    If listDocContent(j - 1) <> msgDoctor.TextMatrix(j, 1) & "," & msgDoctor.TextMatrix(j, 2) & "," & msgDoctor.TextMatrix(j, 3) & "," & msgDoctor.TextMatrix(j, 4) & "," & msgDoctor.TextMatrix(j, 5) & "," & msgDoctor.TextMatrix(j, 6) Then

                        If strNames = "" Then
                            strNames = msgDoctor.TextMatrix(j, 1)
                        Else
                            strNames = strNames & "," & msgDoctor.TextMatrix(j, 1)
                        End If

                        ' Column 6 holding "是" marks the main contact and is stored as
                        ' IsMainPerson 1; any other text is stored as 0.
                        If msgDoctor.TextMatrix(j, 6) = "是" Then
                            i = 1
                        Else
                            i = 0
                        End If


                        ' Each changed row adds one UPDATE to sStr, and the whole batch is
                        ' executed once after the loop.
                        sStr = sStr & " update doctor set name='" & Replace(msgDoctor.TextMatrix(j, 1), "'", "''") & "',Sex='" & Replace(msgDoctor.TextMatrix(j, 2), "'", "''") & "',Phone='" & Replace(msgDoctor.TextMatrix(j, 3), "'", "''") & "',Mobile='" & Replace(msgDoctor.TextMatrix(j, 4), "'", "''") & "',Remark='" & Replace(msgDoctor.TextMatrix(j, 5), "'", "''") & "',IsMainPerson=" & i & "  where ID=" & listDocID(j - 1)

                    End If
                Next

                If sStr <> "" Then

                    SaveOperatLog("Hospital", "修改", "医生名称：" & strNames, iListID)
                    If cnnGlobal.State = adStateOpen Then
                        cnnGlobal.Execute(sStr)
                    Else
                        cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                        cnnGlobal.Open(strConStr)
                        cnnGlobal.Execute(sStr)
                    End If
                End If
            End If

            '添加新的医生
            If msgDoctor.Rows - 2 > listDocID.Count Then
                sStr = ""
                Dim strNames As String = ""
                i = 0
                For j = listDocID.Count + 1 To msgDoctor.Rows - 2
                    If msgDoctor.TextMatrix(j, 6) = "是" Then
                        i = 1
                    Else
                        i = 0
                    End If
                    '主要联系人

                    sStr = sStr & " Insert Into Doctor (HID,Name,Sex,Phone,Mobile,Remark,IsMainPerson ) Values ( '" & iListID & "','" & Replace(msgDoctor.TextMatrix(j, 1), "'", "''") & "','" & Replace(msgDoctor.TextMatrix(j, 2), "'", "''") & "','" & Replace(msgDoctor.TextMatrix(j, 3), "'", "''") & "','" & Replace(msgDoctor.TextMatrix(j, 4), "'", "''") & "','" & Replace(msgDoctor.TextMatrix(j, 5), "'", "''") & "'," & i & ")"

                    If strNames = "" Then
                        strNames = msgDoctor.TextMatrix(j, 1)
                    Else
                        strNames = strNames & "," & msgDoctor.TextMatrix(j, 1)
                    End If
                Next
                If sStr <> "" Then
                    SaveOperatLog("Hospital", "添加", "医生名称：" & strNames, iListID)
                    If cnnGlobal.State = adStateOpen Then
                        cnnGlobal.Execute(sStr)
                    Else
                        cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                        cnnGlobal.Open(strConStr)
                        cnnGlobal.Execute(sStr)
                    End If
                End If
            End If

            ' The price deletions follow the same order as the doctor deletions: product names are
            ' logged first, then the rows are deleted.
            If strDelPriceID <> "" Then
                SaveOperatLog("Hospital", "删除", "产品名称：" & GetFirstRecord("select PName from pvalue where ID in (" & strDelPriceID & ")", 0, 1), iListID)
                sStr = "delete from PValue where ID in (" & strDelPriceID & ")"
                If cnnGlobal.State = adStateOpen Then
                    cnnGlobal.Execute(sStr)
                Else
                    cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                    cnnGlobal.Open(strConStr)
                    cnnGlobal.Execute(sStr)
                End If
            End If

            '修改价格列表
            If chkShowPrice.Checked Then
                If listPriceID.Count > 0 Then
                    sStr = ""
                    For j = 1 To listPriceID.Count
                        ' Only columns 1 to 5 are compared here, matching the format of the price
                        ' snapshots.
                        If listPriceContent(j - 1) <> msgPrice.TextMatrix(j, 1) & "," & msgPrice.TextMatrix(j, 2) & "," & msgPrice.TextMatrix(j, 3) & "," & msgPrice.TextMatrix(j, 4) & "," & msgPrice.TextMatrix(j, 5) Then

                            ' A non-numeric price is saved as 0, as for new rows below.
                            If IsNumeric(msgPrice.TextMatrix(j, 3)) Then dPriceServer = CDec(msgPrice.TextMatrix(j, 3)) Else dPriceServer = 0
                            If IsNumeric(msgPrice.TextMatrix(j, 4)) Then dPriceRetain = CDec(msgPrice.TextMatrix(j, 4)) Else dPriceRetain = 0
                            ' Any text in column 5 sets IsCard to 1, and an empty cell sets it to
                            ' 0.
                            If msgPrice.TextMatrix(j, 5) = "" Then
                                sStr = sStr & " update pvalue set price=" & dPriceServer & ",RPrice=" & dPriceRetain & ",IsCard=0 where id=" & listPriceID(j - 1)
                            Else
                                sStr = sStr & " update pvalue set price=" & dPriceServer & ",RPrice=" & dPriceRetain & ",IsCard=1 where id=" & listPriceID(j - 1)
                            End If
                            ' Both the stored snapshot and the new grid values are logged, so the
                            ' audit trail keeps the price from before and after the edit.
                            SaveOperatLog("Hospital", "修改", "价格修改前：" & listPriceContent(j - 1), iListID)
                            SaveOperatLog("Hospital", "修改", "价格修改后：" & msgPrice.TextMatrix(j, 3) & "," & msgPrice.TextMatrix(j, 4) & "," & msgPrice.TextMatrix(j, 5), iListID)
                        End If
                    Next
                    If sStr <> "" Then
                        If cnnGlobal.State = adStateOpen Then
                            cnnGlobal.Execute(sStr)
                        Else
                            cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                            cnnGlobal.Open(strConStr)
                            cnnGlobal.Execute(sStr)
                        End If
                    End If
                End If
            End If


            ' New price rows take their product name from listName rather than from the grid.
            ' listName therefore needs an entry at index j - 1 for every new row.
            If msgPrice.Rows - 2 > listPriceID.Count Then
                sStr = ""
                Dim sName As String = ""
                For j = listPriceID.Count + 1 To msgPrice.Rows - 2
                    '修改实价或者报价出错
                    If IsNumeric(msgPrice.TextMatrix(j, 3)) Then dPriceServer = CDec(msgPrice.TextMatrix(j, 3)) Else dPriceServer = 0
                    If IsNumeric(msgPrice.TextMatrix(j, 4)) Then dPriceRetain = CDec(msgPrice.TextMatrix(j, 4)) Else dPriceRetain = 0
                    If msgPrice.TextMatrix(j, 5) = "" Then
                        iIslabel = 0
                    Else
                        iIslabel = 1
                    End If
                    ' Unlike the doctor inserts, sStr is reassigned rather than appended, so each
                    ' price row is logged and executed on its own inside the loop.
                    sStr = " Insert Into Pvalue (HID,PName,Type,Price,RPrice,IsCard) Values ( " & iListID & ",'" & Replace(listName(j - 1), "'", "''") & "','" & Replace(msgPrice.TextMatrix(j, 2), "'", "''") & "'," & dPriceServer & "," & dPriceRetain & "," & iIslabel & ")"
                    sName = listName(j - 1) & "：实价：" & dPriceServer & "报价：" & dPriceRetain
                    SaveOperatLog("Hospital", "添加", "产品名称：" & sName, iListID)
                    If cnnGlobal.State = adStateOpen Then
                        cnnGlobal.Execute(sStr)
                    Else
                        cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                        cnnGlobal.Open(strConStr)
                        cnnGlobal.Execute(sStr)
                    End If


                Next
            End If
            ' The form is cleared and focus returns to the name only after every statement above
            ' has succeeded. If an error occurs, the entered data stays on screen.
            showMSG("保存成功！", msgStyle.sysOK)
            clsAll()
            cboName.Focus()
        Catch myerror As Exception
            ' Err is read alongside the caught exception to show the number, source and
            ' description. The same description is written to the error log file.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmDefHospital", "cmdSave_Click", Err.Description)
            If rs IsNot Nothing AndAlso rs.State = ObjectStateEnum.adStateOpen Then
                ' A pending AddNew or edit must be cancelled before Close; otherwise closing the
                ' recordset with unsaved changes would raise a second error inside the handler.
                If rs.EditMode <> EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
        End Try
    End Sub

End Class
