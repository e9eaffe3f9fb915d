' Keeps the setting lists on the system form: defect names, defect reasons, handling methods,
' duties, sensitive departments, warehouse classes, wax questions, courier prefixes and redo
' staff. Each list is mirrored in the SystemSet table as rows tagged by a Kind value, with the
' text in Value1 (couriers also use Value2). Add handlers insert a row and show the item;
' right-click handlers delete the matching row and, where the result is checked, remove the item
' only when executeSQL returns True. Text is put into SQL with single quotes doubled. Alloy and
' secondary lists are filled from listAllProduct and change only on screen here.
#Region "Imports"

Imports System.Drawing.Printing
Imports OBVATOR.modDataBase
Imports OBVATOR.modGlobalVariable
Imports OBVATOR.modGlobalFunction
Imports System.Management
Imports System.IO.Ports
Imports System.Media

#End Region

Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

#Region "Part2:物料和，人员设置"

#Region "缺陷类型，处理方式 改版"

    Private Sub ListBoxWasteName_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxWasteName.MouseUp
        '添加删除
        If e.Button = MouseButtons.Right And ListBoxWasteName.SelectedItem Is Nothing = False Then
            If MsgBox("您确定要删除【" & ListBoxWasteName.SelectedItem & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ' The delete is limited to Kind 'WasteName', so the same text under another kind
            ' stays; a name like O'Ring is sent as 'O''Ring'. The list item is removed only when
            ' executeSQL returns True.
            If executeSQL("delete from systemset where kind='WasteName' and value1='" & Replace(CStr(ListBoxWasteName.SelectedItem), "'", "''") & "'") = True Then
                ListBoxWasteName.Items.Remove(ListBoxWasteName.SelectedItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' No action on selection; deletion happens only through the right-click handler below.
    ''' </summary>
    Private Sub ListBoxWasteReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxWasteReason.SelectedIndexChanged

    End Sub

    Private Sub ListBoxWasteReason_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxWasteReason.MouseUp
        '添加删除
        If e.Button = MouseButtons.Right And ListBoxWasteReason.SelectedItem Is Nothing = False Then
            If MsgBox("您确定要删除【" & ListBoxWasteReason.SelectedItem & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ' Same pattern as defect names, but the rows carry Kind 'WasteReason'.
            If executeSQL("delete from systemset where kind='WasteReason' and value1='" & Replace(CStr(ListBoxWasteReason.SelectedItem), "'", "''") & "'") = True Then
                ListBoxWasteReason.Items.Remove(ListBoxWasteReason.SelectedItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' No action on selection; deletion is done in the MouseUp handler below.
    ''' </summary>
    Private Sub ListBoxDealMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxDealMethod.SelectedIndexChanged

    End Sub


    Private Sub ListBoxDealMethod_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxDealMethod.MouseUp
        '添加删除
        If e.Button = MouseButtons.Right And ListBoxDealMethod.SelectedItem Is Nothing = False Then
            If MsgBox("您确定要删除【" & ListBoxDealMethod.SelectedItem & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ' The Kind stored for this list is 'WasteDealMethod', which differs from the control's
            ' name; any query for these rows must use this value.
            If executeSQL("delete from systemset where kind='WasteDealMethod' and value1='" & Replace(CStr(ListBoxDealMethod.SelectedItem), "'", "''") & "'") = True Then
                ListBoxDealMethod.Items.Remove(ListBoxDealMethod.SelectedItem)
            End If
        End If

    End Sub

    Private Sub cboDuty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDuty.SelectedIndexChanged
        '添加职位
        If cboDuty.SelectedItem <> "" Then
            ' IndexOf keeps the duty list free of duplicates; the value written is cboDuty.Text,
            ' and it appears in DutyListBox only after the insert returns True.
            If DutyListBox.Items.IndexOf(cboDuty.Text) < 0 Then
                If executeSQL("insert into systemset(kind,value1)values('UpDutyInfo','" & Replace(cboDuty.Text, "'", "''") & "')") Then
                    DutyListBox.Items.Add(cboDuty.Text)
                End If
            End If
        End If
    End Sub

    Private Sub DutyListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DutyListBox.SelectedIndexChanged

    End Sub

    Private Sub DutyListBox_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DutyListBox.MouseUp
        '删除职位
        If DutyListBox.SelectedItem = "" Then Exit Sub
        If e.Button = MouseButtons.Right Then
            ' Only a Yes answer proceeds; the row is removed from the list after the 'UpDutyInfo'
            ' delete succeeds.
            If MsgBox("您确定要删除职位【" & DutyListBox.SelectedItem & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.Yes Then
                If executeSQL("delete from systemset where kind='UpDutyInfo' and value1='" & Replace(CStr(DutyListBox.SelectedItem), "'", "''") & "'") Then
                    DutyListBox.Items.Remove(DutyListBox.SelectedItem)
                End If
            End If
        End If
    End Sub

#End Region

#Region "合金设置"
    ''' <summary>
    ''' Copies every product into the alloy list, skipping ones already present; with three products
    ''' of which one is listed, two are added.
    ''' </summary>
    Private Sub btnHeJinAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeJinAddAll.Click
        '添加所有的合金
        Dim i As Integer
        If listAllProduct.Items.Count > 0 Then
            For i = 0 To listAllProduct.Items.Count - 1
                If ListHeJin.Items.IndexOf(listAllProduct.Items(i)) < 0 Then ListHeJin.Items.Add(listAllProduct.Items(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same copy for the secondary list, with the same duplicate check.
    ''' </summary>
    Private Sub btnCiFenAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCiFenAddAll.Click
        '添加所有的次分
        Dim i As Integer
        If listAllProduct.Items.Count > 0 Then
            For i = 0 To listAllProduct.Items.Count - 1
                If ListCiFen.Items.IndexOf(listAllProduct.Items(i)) < 0 Then ListCiFen.Items.Add(listAllProduct.Items(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds only the selected product, once; nothing is written to the database here.
    ''' </summary>
    Private Sub btnHeJinAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeJinAdd.Click
        '添加选择的合金
        If Not listAllProduct.SelectedItem Is Nothing Then
            If ListHeJin.Items.IndexOf(listAllProduct.SelectedItem) < 0 Then ListHeJin.Items.Add(listAllProduct.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Same single-item add for the secondary list.
    ''' </summary>
    Private Sub btnCiFenAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCiFenAdd.Click
        '添加选择的次分
        If Not listAllProduct.SelectedItem Is Nothing Then
            If ListCiFen.Items.IndexOf(listAllProduct.SelectedItem) < 0 Then ListCiFen.Items.Add(listAllProduct.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected alloy from the screen list only.
    ''' </summary>
    Private Sub btnHeJinDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeJinDel.Click
        '删除选中的合金
        If Not ListHeJin.SelectedItem Is Nothing Then
            ListHeJin.Items.Remove(ListHeJin.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected secondary item from the screen list only.
    ''' </summary>
    Private Sub btnCifenDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCifenDel.Click
        '删除选中的次分
        If Not ListCiFen.SelectedItem Is Nothing Then
            ListCiFen.Items.Remove(ListCiFen.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Empties the alloy list on screen; no database change.
    ''' </summary>
    Private Sub btnHeJinDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeJinDelAll.Click

        '删除所有的合金
        ListHeJin.Items.Clear()
    End Sub

    ''' <summary>
    ''' Empties the secondary list on screen; no database change.
    ''' </summary>
    Private Sub btnCiFenDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCiFenDelAll.Click

        '删除所有的次分
        ListCiFen.Items.Clear()

    End Sub

    Private Sub cbokindProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbokindProduct.SelectedIndexChanged

        ' A blank kind or "全部" loads every distinct PJ Name; any other kind, e.g. X, runs select
        ' distinct Name from PJ where Kind='X' order by Name.
        If cbokindProduct.Text.Trim <> "" And cbokindProduct.Text <> "全部" Then
            ' ResultToList receives listAllProduct together with the query; the add buttons above
            ' copy from that list.
            ResultToList(listAllProduct, "select distinct Name from PJ where Kind='" & Replace(cbokindProduct.Text, "'", "''") & "' order by Name ")
        Else
            ResultToList(listAllProduct, "select distinct Name from PJ order by Name ")
        End If

    End Sub

#End Region

#Region "敏感部门设置"
    Private Sub txtAddNMDept_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddNMDept.KeyUp
        Try
            ' Only Enter on non-empty text not yet listed goes on; duplicates are checked against
            ' the screen list, not the table.
            If txtAddNMDept.Text = "" Or e.KeyCode <> Keys.Enter Or lstNobleMDept.Items.IndexOf(txtAddNMDept.Text) >= 0 Then Exit Sub

            ' The item is shown before the insert runs, and the insert's result is not checked.
            lstNobleMDept.Items.Add(txtAddNMDept.Text)
            '将敏感部门添加到  敏感部门表
            executeSQL("insert into SystemSet (Kind,Value1) Values ('NobleMaterialDept','" & Replace(txtAddNMDept.Text, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub
    Private Sub lstNobleMDept_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstNobleMDept.MouseUp
        Try
            ' No confirmation here: a right click on a selected department deletes it at once, and
            ' the list changes only if executeSQL returns True.
            If (lstNobleMDept.SelectedItem = "" Or e.Button <> MouseButtons.Right) Then Exit Sub
            If executeSQL("delete from SystemSet where Kind='NobleMaterialDept' and Value1='" & Replace(CStr(lstNobleMDept.SelectedItem), "'", "''") & "'") Then
                lstNobleMDept.Items.Remove(lstNobleMDept.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub


#End Region

#Region "修改窗口"

#Region "快递公司设置"

    ''' <summary>
    ''' Enter in either courier box runs the same routine, which needs both boxes filled.
    ''' </summary>
    Private Sub txtSendNum_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSendNum.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            '添加

            addSendComInfo()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the number-box handler, so Enter works from whichever box has focus.
    ''' </summary>
    Private Sub txtSendCom_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSendCom.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            '添加

            addSendComInfo()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Matches the prefix (column 1) and company (column 2) against grid rows 1 to Rows-2, skipping
    ''' header row 0 and the blank last row. nRow and nCom hold the last matching row, 0 meaning
    ''' none. Neither found adds a row; both on one row does nothing; both on different rows is
    ''' refused; one found updates the other field.
    ''' </summary>
    Private Function addSendComInfo()
        If txtSendNum.Text = "" Or txtSendCom.Text = "" Then Exit Function
        Dim i As Integer = 0
        Dim nRow As Integer = 0
        Dim nCom As Integer = 0
        nRow = 0
        nCom = 0
        '判断是否有原来一样的
        For i = 1 To msgSendCom.Rows - 2
            If txtSendNum.Text = msgSendCom.TextMatrix(i, 1) Then
                nRow = i
            End If
            If txtSendCom.Text = msgSendCom.TextMatrix(i, 2) Then
                nCom = i
            End If
        Next
        '判断是否有原来的
        '如果没有，就重新添加
        If nRow = 0 And nCom = 0 Then
            ' AddItem appends at the end, so writing to Rows-2 fills the former blank row and
            ' keeps a fresh blank row last.
            msgSendCom.AddItem("") '添加新的记录，  存入表
            msgSendCom.TextMatrix(msgSendCom.Rows - 2, 1) = txtSendNum.Text
            msgSendCom.TextMatrix(msgSendCom.Rows - 2, 2) = txtSendCom.Text
            executeSQL("insert into SystemSet (Kind,Value1,Value2) Values ('SendComInfo','" & Replace(txtSendNum.Text, "'", "''") & "','" & Replace(txtSendCom.Text, "'", "''") & "')")
            '存入数据库
        ElseIf nRow <> 0 And nCom <> 0 Then
            If nRow = nCom Then
                Exit Function
            Else
                ' Merging two existing records is refused; clearing the number box forces a new
                ' entry.
                MsgBox("当前快递单号前三位和快递公司名称都已经存在，并且不在同一条记录中。")
                txtSendNum.Clear()
                Exit Function
            End If
        ElseIf nRow <> 0 Then
            ' Known prefix with a new company: the grid cell and the row with that Value1 both get
            ' the new company.
            msgSendCom.TextMatrix(nRow, 2) = txtSendCom.Text
            executeSQL("update SystemSet set Value2='" & Replace(txtSendCom.Text, "'", "''") & "' where kind='SendComInfo' and Value1='" & Replace(txtSendNum.Text, "'", "''") & "'")
        Else
            msgSendCom.TextMatrix(nCom, 1) = txtSendNum.Text
            ' Known company with a new prefix: the row is found by Value2 and its Value1 replaced.
            executeSQL("update SystemSet set Value1='" & Replace(txtSendNum.Text, "'", "''") & "' where kind='SendComInfo' and Value2='" & Replace(txtSendCom.Text, "'", "''") & "'")
        End If

    End Function

    Private Sub msgSendCom_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msgSendCom.DblClick
        Try

            ' Row 0 is the header. Loading a row into the boxes lets an edit plus Enter go through
            ' addSendComInfo's update branches.
            If msgSendCom.Row <= 0 Then Exit Sub

            txtSendNum.Text = msgSendCom.TextMatrix(msgSendCom.Row, 1)
            txtSendCom.Text = msgSendCom.TextMatrix(msgSendCom.Row, 2)
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub msgSendCom_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgSendCom.MouseUpEvent
        Try

            ' Button value 2 is the right button; other clicks do nothing.
            If e.button <> 2 Then Exit Sub
            ' A row with an empty prefix, such as the trailing blank row, is never deleted.
            If msgSendCom.Row <= 0 Or msgSendCom.TextMatrix(msgSendCom.Row, 1) = "" Then Exit Sub

            Dim strNum As String = msgSendCom.TextMatrix(msgSendCom.Row, 1)
            Dim strCom As String = msgSendCom.TextMatrix(msgSendCom.Row, 2)
            ' The delete matches both prefix and company; the grid row is removed whatever
            ' executeSQL returns.
            executeSQL("delete from SystemSet where Kind='SendComInfo' and Value1='" & Replace(strNum, "'", "''") & "' and Value2='" & Replace(strCom, "'", "''") & "'")
            msgSendCom.RemoveItem(msgSendCom.Row)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
#End Region

    Private Sub cmdQCPersonDept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQCPersonDept.Click
        Try
            ' The only check here is that at least one QC process is listed; with none, the user
            ' is told to add one.
            If lstMQCDept.Items.Count <= 0 Then
                MsgBox("请添加质检工序。")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

#End Region


#Region "库管目录设置"

    Private Sub cboWareHouseClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWareHouseClass.SelectedIndexChanged
        Try
            ' A class is added once; the screen list changes before the insert, and the insert's
            ' result is not checked.
            If lstWareHouseClass.Items.IndexOf(cboWareHouseClass.SelectedItem) < 0 Then
                lstWareHouseClass.Items.Add(cboWareHouseClass.SelectedItem)
                executeSQL("insert into SystemSet(Kind,Value1) values('WareHouseClass','" & Replace(CStr(cboWareHouseClass.SelectedItem), "'", "''") & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub lstWareHouseClass_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWareHouseClass.MouseUp
        Try
            If e.Button <> MouseButtons.Right Or lstWareHouseClass.SelectedItem Is Nothing Then Exit Sub
            ' Confirmation guards the delete; the list item goes only after the 'WareHouseClass'
            ' delete returns True.
            If MsgBox("您确定要删除【" & lstWareHouseClass.SelectedItem & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            If executeSQL("delete from SystemSet where Kind='WareHouseClass' and Value1='" & Replace(CStr(lstWareHouseClass.SelectedItem), "'", "''") & "'") Then
                lstWareHouseClass.Items.Remove(lstWareHouseClass.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

#End Region

#Region "封蜡问题"

    Private Sub txtAQuestion_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAQuestion.KeyUp
        Try
            ' Empty or already listed text exits before the key is looked at, so Enter on a
            ' duplicate does nothing.
            If txtAQuestion.Text = "" Or lstAsk.Items.IndexOf(txtAQuestion.Text) >= 0 Then Exit Sub
            If e.KeyCode <> Keys.Enter Then Exit Sub

            ' The insert comes first, then the question is listed and the box cleared, whether or
            ' not the insert succeeded.
            executeSQL("insert into SystemSet (Kind,Value1) Values ('AQuestion','" & Replace(txtAQuestion.Text, "'", "''") & "')")
            lstAsk.Items.Add(txtAQuestion.Text)
            txtAQuestion.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub lstAsk_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAsk.MouseUp
        If e.Button <> MouseButtons.Right Or lstAsk.SelectedItem Is Nothing Then Exit Sub
        If MsgBox("确定要删除问题【" & lstAsk.SelectedItem & "】吗？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If executeSQL("delete from SystemSet where kind='AQuestion' and value1='" & Replace(CStr(lstAsk.SelectedItem), "'", "''") & "'") Then
                ' The deleted text is put back in the box before removal, so it can be edited and
                ' added again with Enter.
                txtAQuestion.Text = lstAsk.SelectedItem
                lstAsk.Items.Remove(lstAsk.SelectedItem)
                showMSG("删除成功！", msgStyle.sysOK)
            End If
        End If
    End Sub

#End Region

#Region "款式设置--2010.08.05"

    Private Sub chkLater_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLater.CheckedChanged
        Try
            ' The date picker is usable only while chkLater is ticked.
            If chkLater.Checked Then
                dtpLater.Enabled = True
            Else
                dtpLater.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub chkPic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPic.CheckedChanged
        ' The two auto options can be changed only while chkPic is ticked.
        If chkPic.Checked Then
            chkNewAuto.Enabled = True
            chkOldAuto.Enabled = True
        Else
            chkNewAuto.Enabled = False
            chkOldAuto.Enabled = False
        End If

    End Sub


    Private Sub cboEDept_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEDept.SelectedValueChanged
        Try
            ' Blank or space-only department names are ignored; getDeptEmploy gets the trimmed
            ' name.
            If Trim(cboEDept.Text) = "" Then Exit Sub
            getDeptEmploy(Trim(cboEDept.Text))
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub CmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmnuDelete.Click
        Try

            Dim strSQL As String = ""
            ' RightMnu is set by the MouseDown handlers below; only "Employ" has a branch here, so
            ' the menu does nothing for "Reason".
            If RightMnu = "Employ" Then
                If lstRedoEmploy.SelectedItem <> "" Then
                    strSQL = "delete from SystemSet where kind='RedoPerson' and Value1='" & Replace(CStr(lstRedoEmploy.SelectedItem), "'", "''") & "'"
                    executeSQL(strSQL)
                    ' Removal uses SelectedIndex after the 'RedoPerson' delete, without checking
                    ' executeSQL's result.
                    lstRedoEmploy.Items.RemoveAt(lstRedoEmploy.SelectedIndex)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub lstEmploy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEmploy.Click
        Try

            If lstEmploy.SelectedItems.Count <= 0 Then Exit Sub

            Dim strPerson As String = ""
            ' lstEmploy items are DataRowView rows; column 0 is taken as the person text.
            strPerson = CType(lstEmploy.SelectedItem, DataRowView)(0)

            ' The person is added once, on screen only; nothing is written to SystemSet here.
            If lstRedoEmploy.Items.IndexOf(strPerson) < 0 Then
                lstRedoEmploy.Items.Add(strPerson)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub lstRedoEmploy_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstRedoEmploy.MouseDown
        Try
            If e.Button = MouseButtons.Right Then
                ' Marks the redo-staff list as the right-click source so CmnuDelete_Click deletes
                ' from it.
                RightMnu = "Employ"        '0711新增加
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub lstNReason_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try

            ' Sets RightMnu to "Reason", a value CmnuDelete_Click has no branch for.
            If e.Button = MouseButtons.Right Then RightMnu = "Reason"
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub txtMoney_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMoney.Leave
        Try
            ' Blank text is accepted; "0", "-5" or "abc" show the message and send focus back with
            ' the text selected.
            If Not Trim(txtMoney.Text) = "" Then
                If IsNumeric(txtMoney.Text) Then
                    If CDbl(txtMoney.Text) <= 0 Then
                        MsgBox("请输入大于0的数据！")
                        txtMoney.Focus()
                        txtMoney.SelectAll()
                        Exit Sub
                    End If
                Else
                    MsgBox("请输入大于0的数据！")
                    txtMoney.Focus()
                    txtMoney.SelectAll()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub rdbNoLevel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNoLevel.CheckedChanged
        ' gpbKindAndFactor is disabled while the no-level option is chosen.
        If rdbNoLevel.Checked Then


            Me.gpbKindAndFactor.Enabled = False


            Exit Sub

        End If
    End Sub

    Private Sub rdbLevel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLevel.CheckedChanged
        ' Picking the level option enables gpbKindAndFactor again.
        If rdbLevel.Checked Then

            Me.gpbKindAndFactor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking this label does nothing.
    ''' </summary>
    Private Sub Label148_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label148.Click

    End Sub

    ''' <summary>
    ''' Changing the picture-save option does nothing at selection time.
    ''' </summary>
    Private Sub cboPicSave_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPicSave.SelectedIndexChanged

    End Sub

#End Region


#End Region

#End Region

End Class
