' Manages the settings form's controls for incoming quality checks, process lists and option lists
' that are stored as SystemSet rows grouped by Kind. FillCmbInQC fills four combo boxes from the
' Dept and employ tables, then restores the saved IncomingQC and QCPerson choices. SaveInQC writes
' the chosen department back to the IncomingQC row. The metal and option lists mirror SystemSet
' rows: adding an entry inserts a row, and right-clicking an entry deletes the rows with the same
' Value1. Combo selections append unique entries to the direct-finish and not-finished list boxes,
' double-click removes them, and checkboxes switch their dependent panels on or off.
Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    Private Sub cboPicSave_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPicSave.SelectedValueChanged
        Try
            ' An empty text leaves the panel as it is. Only the exact option text compared below
            ' shows the IP panel, and any other non-empty value hides it.
            If cboPicSave.Text = "" Then
                Exit Sub
            ElseIf cboPicSave.Text = "远程服务硬盘" Then
                pnlIP.Visible = True
            Else
                pnlIP.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub txtProcedureDay_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProcedureDay.TextChanged
        Try
            ' TextChanged fires on every edit, so clearing the box also triggers the prompt
            ' because IsNumeric("") is False. Focus and SelectAll put the cursor back in the box
            ' with its text selected so it can be retyped.
            If Not IsNumeric(txtProcedureDay.Text) Then
                MsgBox("请输入数字！")
                txtProcedureDay.Focus()
                txtProcedureDay.SelectAll()
            End If
        Catch ex As Exception
            ' The message is built from the legacy Err object, which the Catch fills in alongside
            ' ex.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "txtProcedureDay_TextChanged", Err.Description)
        End Try
    End Sub
    Private Sub FillCmbInQC()
        Try
            ' All four combos are cleared first, so calling this again reloads them without
            ' duplicate entries.
            cmbInQC.Items.Clear()
            cboDirectOut.Items.Clear()
            cboQCPerson.Items.Clear()
            cboAuditorPerson.Items.Clear()
            ' Only departments with ISQC=1 and IsExist=0 are loaded, and each one is added to both
            ' the incoming-QC combo and the direct-out combo.
            Dim CmdStr As String = " select Name from Dept where ISQC=1 and IsExist=0"
            Dim dt As DataTable = New DataTable
            Dim i As Int32 = 0
            dt = DataS(CmdStr)
            For i = 0 To dt.Rows.Count - 1
                cmbInQC.Items.Add(CStr(dt.Rows(i).Item("Name")))
                cboDirectOut.Items.Add(dt.Rows(i).Item("Name"))
            Next
            ' isnull turns a NULL setting into an empty string, so the Trim comparison below sees
            ' "" rather than DBNull.
            CmdStr = "select isnull(value1,'') value1,Isnull(value2,'') value2 from systemset where kind='IncomingQC'"
            dt = DataS(CmdStr)

            If dt.Rows.Count > 0 Then
                If Not dt.Rows(0).Item("value1").ToString.Trim = "" Then
                    ' The stored value1 is matched against the department names loaded above. An
                    ' empty value clears the selection instead.
                    cmbInQC.SelectedItem = dt.Rows(0).Item("value1")
                Else
                    cmbInQC.SelectedIndex = -1
                End If
            End If
            ' Returns distinct OtherName values for employees who have the Worked status shown and
            ' who are linked in EmployProduce to any ISQC department, sorted by name.
            CmdStr = "select Distinct OtherName from employ  where exists (select id from EmployProduce where Produce in (select name from dept Where IsQC=1) and employ.id=eid ) and Worked='在职' Order by OtherName "
            dt = DataS(CmdStr)
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    cboQCPerson.Items.Add(dt.Rows(i).Item("OtherName"))
                Next
            End If
            ' The auditor list uses the same status filter with no department condition, so it can
            ' hold names that are missing from the QC person list.
            CmdStr = "select Distinct OtherName from employ  where  Worked='在职' Order by OtherName"
            dt = DataS(CmdStr)
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    cboAuditorPerson.Items.Add(dt.Rows(i).Item("OtherName"))
                Next
            End If

            ' In the QCPerson row, value1 holds the QC person and value2 the auditor. Unlike the
            ' department above, both are assigned through Text.
            CmdStr = "select isnull(value1,'') value1,Isnull(value2,'') value2 from systemset where kind='QCPerson'"
            dt = DataS(CmdStr)
            If dt.Rows.Count > 0 Then
                If Not dt.Rows(0).Item("value1").ToString.Trim = "" Then
                    cboQCPerson.Text = dt.Rows(0).Item("value1")
                Else
                    cboQCPerson.SelectedIndex = -1
                End If
                If Not dt.Rows(0).Item("value2").ToString.Trim = "" Then
                    cboAuditorPerson.Text = dt.Rows(0).Item("value2")
                Else
                    cboAuditorPerson.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message & "| FillCmbInQC 读取 入厂质检工序时 发生错误")
        End Try
    End Sub

    ''' <summary>
    ''' DeptStr becomes value1 of the IncomingQC row. The select first decides whether to update the
    ''' existing row or insert a new one.
    ''' </summary>
    Private Sub SaveInQC(ByVal DeptStr As String)
        Try
            Dim fstr As String = ""
            Dim dt As DataTable = New DataTable
            fstr = "select * from systemset where kind='IncomingQC'"
            dt = DataS(fstr)
            If dt.Rows.Count > 0 Then
                ' Replace doubles single quotes so the text stays inside the SQL literal; for
                ' example a'b is sent as a''b. The update changes every row of this kind.
                fstr = "update systemset set value1 ='" & Replace(DeptStr, "'", "''") & "'  where kind='IncomingQC'"
            Else
                fstr = "insert into systemset (kind,value1) values ('IncomingQC','" & Replace(DeptStr, "'", "''") & "' )"
            End If
            executeSQL(fstr)
        Catch ex As Exception
            MsgBox(ex.Message & "| SaveInQC 保存入厂质检工序时发生错误")
        End Try
    End Sub

    ''' <summary>
    ''' Right-click deletes every RequireOption row with this text; the list item is removed only
    ''' when executeSQL reports success, so a failed delete leaves the item showing.
    ''' </summary>
    Private Sub lvRequireOptions_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvRequireOptions.MouseUp
        Try
            ' VB's Or evaluates both sides. It exits for any button other than the right one, or
            ' when nothing is selected, before SelectedItems(0) is read.
            If Not e.Button = MouseButtons.Right Or lvRequireOptions.SelectedItems.Count <= 0 Then Exit Sub
            If lvRequireOptions.SelectedItems(0).Text = "" Then Exit Sub
            If executeSQL("delete from SystemSet where kind='RequireOption' and Value1='" & Replace(lvRequireOptions.SelectedItems(0).Text, "'", "''") & "'") Then
                lvRequireOptions.Items.Remove(lvRequireOptions.SelectedItems(0))
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "lvRequireOptions_MouseUp", Err.Description)
        End Try
    End Sub
    Private Sub cmdDesign1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDesign1.Click
        Try
            ' intInputKind is set to 0 here and to 1 in cmdDesign2_Click, before the dialog opens,
            ' which marks which design slot the chosen file is for.
            intInputKind = 0
            ' FilterIndex is 1-based, so 2 preselects the second pair in the filter string, the
            ' jpg entry.
            ofdPic.FilterIndex = 2
            ofdPic.Filter = "Bitmap文件(*.bmp)|*.bmp|Jpeg文件(*.jpg)|*.jpg|Tif文件(*.tif)|*.tif|所有合适文件(*.bmp/*.jpg/*.tif)|*.bmp;*.jpg;*.tif"
            ofdPic.ShowDialog()
            ' FileName is cleared after the dialog closes so the next open starts without a file
            ' name. The ShowDialog result is not examined here.
            ofdPic.FileName = ""
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "cmdDesign1_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDesign2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDesign2.Click
        Try
            ' Same dialog setup as cmdDesign1_Click, but intInputKind = 1 marks the second design
            ' slot.
            intInputKind = 1
            ofdPic.FilterIndex = 2
            ofdPic.Filter = "Bitmap文件(*.bmp)|*.bmp|Jpeg文件(*.jpg)|*.jpg|Tif文件(*.tif)|*.tif|所有合适文件(*.bmp/*.jpg/*.tif)|*.bmp;*.jpg;*.tif"
            ofdPic.ShowDialog()
            ofdPic.FileName = ""
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "cmdDesign2_Click", Err.Description)
        End Try
    End Sub


    Private Sub picDesign1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDesign1.MouseDown
        Try
            ' A right-click only clears the displayed image; this handler makes no database call.
            If e.Button = Windows.Forms.MouseButtons.Right Then picDesign1.Image = Nothing

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "picDesign1_MouseDown", Err.Description)
        End Try
    End Sub

    Private Sub picDesign2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDesign2.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then picDesign2.Image = Nothing

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "picDesign2_MouseDown", Err.Description)
        End Try
    End Sub
    Private Sub lvRequireOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvRequireOptions.SelectedIndexChanged

    End Sub


    Private Sub chknoWarehouse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chknoWarehouse.CheckedChanged
        ' The warehouse panel's enabled state is the inverse of the checkbox.
        If chknoWarehouse.Checked Then
            PanelWarehouse.Enabled = False
        Else
            PanelWarehouse.Enabled = True
        End If
    End Sub

    Private Sub dgvFactor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvFactor.DoubleClick
        Try
            ' Exits when there is no current row.
            If IsNothing(dgvFactor.CurrentRow) Then Exit Sub
            ' The last grid row is never deleted, which keeps the new-row placeholder when the
            ' grid allows adding rows.
            If dgvFactor.CurrentRow.Index = dgvFactor.Rows.Count - 1 Then Exit Sub
            Dim intCurr As Integer = 0
            intCurr = dgvFactor.CurrentRow.Index
            ' Deletes every EmployWorkType row whose WorkName equals the current row's 工种 cell.
            ' Convert.ToString turns a Nothing cell into "". The execSQL result is not checked, so
            ' the next line removes the grid row either way.
            execSQL("delete from EmployWorkType  where WorkName ='" & Replace(Convert.ToString(dgvFactor.Rows(intCurr).Cells("工种").Value), "'", "''") & "' ")
            dgvFactor.Rows.RemoveAt(intCurr)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub dgvFactor_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFactor.CellContentClick

    End Sub

    Private Sub txtInputRemark_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInputRemark.TextChanged

    End Sub

    Private Sub txtMetal_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMetal.KeyUp
        Try
            ' Acts only on Enter, and only when the trimmed text is non-blank. The untrimmed text
            ' is what gets added and stored.
            If Not e.KeyCode = Keys.Enter Or Trim(txtMetal.Text) = "" Then Exit Sub
            ' IndexOf compares exact strings, so a name already in the list leaves both the list
            ' and the table unchanged. Text that differs only by case or spacing is added.
            If lstMetal.Items.IndexOf(txtMetal.Text) >= 0 Then Exit Sub
            lstMetal.Items.Add(txtMetal.Text)
            ' The list item is added before the insert, and the insert's result is not checked.
            executeSQL("insert into SystemSet (Kind,Value1) values ('DefBInMetal','" & Replace(txtMetal.Text, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtMetal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMetal.TextChanged

    End Sub

    Private Sub lstRemark_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRemark.SelectedIndexChanged

    End Sub

    Private Sub lstMetal_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMetal.MouseUp
        Try
            ' Checking SelectedIndex first means a selection exists before SelectedItem is
            ' compared and removed below.
            If lstMetal.SelectedIndex < 0 Then Exit Sub
            If Not e.Button = MouseButtons.Right Or lstMetal.SelectedItem = "" Then Exit Sub
            ' Deletes every DefBInMetal row with this Value1. The list entry is removed next
            ' whatever executeSQL returns, unlike the list-view handlers that check its result.
            executeSQL("Delete from SystemSet where Kind='DefBInMetal' and Value1='" & Replace(Convert.ToString(lstMetal.SelectedItem), "'", "''") & "'")
            lstMetal.Items.RemoveAt(lstMetal.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstMetal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMetal.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Right-click deletes every HospitalRequireOption row with this text; the list item is removed
    ''' only when executeSQL reports success.
    ''' </summary>
    Private Sub lvHopitalRequireOption_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvHopitalRequireOption.MouseUp
        Try
            If Not e.Button = MouseButtons.Right Or lvHopitalRequireOption.SelectedItems.Count <= 0 Then Exit Sub
            If lvHopitalRequireOption.SelectedItems(0).Text = "" Then Exit Sub
            If executeSQL("delete from SystemSet where kind='HospitalRequireOption' and Value1='" & Replace(lvHopitalRequireOption.SelectedItems(0).Text, "'", "''") & "'") Then
                lvHopitalRequireOption.Items.Remove(lvHopitalRequireOption.SelectedItems(0))
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "lvHopitalRequireOption_MouseUp", Err.Description)
        End Try
    End Sub

    Private Sub lvHopitalRequireOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvHopitalRequireOption.SelectedIndexChanged

    End Sub

    Private Sub cboHospitalRequire_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHospitalRequire.SelectedIndexChanged
        Try
            ' A selection reset to -1 adds nothing.
            If cboHospitalRequire.SelectedIndex < 0 Then Exit Sub
            ' Items.Find searches item Name keys, and False means subitems are not searched. New
            ' items get Name equal to Text, so a repeated choice finds a match and exits before
            ' the insert.
            If lvHopitalRequireOption.Items.Find(cboHospitalRequire.SelectedItem, False).GetLength(0) = 0 Then
                Dim lvi As ListViewItem = New ListViewItem
                lvi.Name = cboHospitalRequire.SelectedItem.ToString
                lvi.Text = cboHospitalRequire.SelectedItem.ToString
                lvHopitalRequireOption.Items.Add(lvi)
            Else
                Exit Sub
            End If
            ' Reached only when a new list item was just added, so each accepted selection inserts
            ' one HospitalRequireOption row.
            executeSQL("insert into SystemSet (Kind,Value1) Values('HospitalRequireOption','" & Replace(cboHospitalRequire.SelectedItem.ToString, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub lstEmploy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEmploy.SelectedIndexChanged

    End Sub
    Private Sub pnlProduce_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlProduce.Paint

    End Sub
    Private Sub cboDept_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' This handler is bound to cboProcess. Each selection passes the process text to AddLst for
    ''' lstDirectFinish.
    ''' </summary>
    Private Sub cboDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProcess.SelectedIndexChanged
        Try
            AddLst(cboProcess.Text, lstDirectFinish)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A blank or all-space string is ignored. Otherwise the untrimmed string is added unless an
    ''' exact match is already present, so choosing A twice adds it once, while " A" and "A" count
    ''' as different entries.
    ''' </summary>
    Private Sub AddLst(ByVal str As String, ByVal lst As ListBox)
        If Trim(str) = "" Then Exit Sub
        If lst.Items.IndexOf(str) < 0 Then lst.Items.Add(str)
    End Sub
    Private Sub cboDept1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDept1.KeyUp
    End Sub

    Private Sub cboDept1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDept1.SelectedIndexChanged
        Try
            ' The department text goes to lstNotFinished through the same duplicate and blank
            ' checks.
            AddLst(cboDept1.Text, lstNotFinished)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkMustFinished_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMustFinished.CheckedChanged
        Try
            ' The sender cast assumes this handler is attached to a CheckBox. Panel4 is enabled
            ' exactly while the box is checked.
            If CType(sender, CheckBox).Checked Then
                Panel4.Enabled = True
            Else
                Panel4.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkGetAtFirst_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGetAtFirst.CheckedChanged
        Try
            ' Panel2 is enabled exactly while the box is checked.
            If CType(sender, CheckBox).Checked Then
                Panel2.Enabled = True
            Else
                Panel2.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstDirectFinish_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDirectFinish.DoubleClick
        Try
            ' Double-click removes the selected entry from the list only, without any database
            ' call. With no selection, nothing happens.
            If IsNothing(lstDirectFinish.SelectedItem) = False Then
                lstDirectFinish.Items.Remove(lstDirectFinish.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstDirectFinish_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDirectFinish.SelectedIndexChanged

    End Sub

    Private Sub lstNotFinished_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNotFinished.DoubleClick
        Try
            ' Same removal as lstDirectFinish_DoubleClick: the entry leaves the list only, with no
            ' database call.
            If IsNothing(lstNotFinished.SelectedItem) = False Then
                lstNotFinished.Items.Remove(lstNotFinished.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstNotFinished_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNotFinished.SelectedIndexChanged

    End Sub

    Private Sub chkStarNewTry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStarNewTry.CheckedChanged

    End Sub


    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        Try
            ' Each province change calls initCityInfo.
            initCityInfo()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboCity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCity.SelectedIndexChanged
        Try
            ' Each city change calls initXianOrQuInfo.
            initXianOrQuInfo()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub tvEmploy_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvEmploy.AfterSelect
        Try
            Dim intID As Int32 = -1
            ' intID stays -1 only while a node at Level 1 (one below a root node, since Level is
            ' zero-based) is selected. In that case its Tag is converted to the ID; every other
            ' case passes 0 to getArea.
            If tvEmploy.SelectedNode Is Nothing Then intID = 0
            If Not tvEmploy.SelectedNode.Level = 1 Then intID = 0
            If intID = -1 Then intID = CInt(tvEmploy.SelectedNode.Tag)
            getArea(intID)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
