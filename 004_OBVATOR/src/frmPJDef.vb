' Dialog for defining a goods item in the PJ table, either adding a new row or, when g_blnSearch
' is True, editing the row whose ID is in strID. On load it fills the kind combo from existing PJ
' kinds, and in edit mode readDBInfo copies the row into the text boxes and records the original
' name, type and unit in strOrigName, strOrigType and the boxes' Tag values. cmdSave_Click
' validates the boxes and then, inside one transaction on cnnGlobal, checks Symbol and
' Name-plus-Type uniqueness and writes the row. In edit mode it may also carry a name, type or
' unit change into Detail and BDetail. Closing resets the shared flags blnPJDef and g_blnSearch.
Imports ADODB
Public Class frmPJDef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ID of the PJ row being edited, used only in edit mode. It is concatenated unquoted into SQL,
    ''' so it is expected to be numeric; readDBInfo loads nothing when it is not.
    ''' </summary>
    Public strID As String
    ''' <summary>
    ''' Name and type as loaded by readDBInfo. They stay empty in add mode and are compared with the
    ''' boxes on save to detect a rename.
    ''' </summary>
    Dim strOrigName As String = ""
    Dim strOrigType As String = ""
    Private Sub frmPJDef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String
        Try
            ' Places the form a quarter of the way down and centred across sizePForm. For example,
            ' a height of 800 with a form of 400 gives Top = 100, and a width of 1200 with a form
            ' of 600 gives Left = 300.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            strSQL = "select Distinct Kind from PJ where Kind<>''"
            ' When gstrWareHouseClass is non-empty and the character at index 94 of gUserPurview
            ' equals 0, the kinds in gstrWareHouseClass are excluded. That string is spliced
            ' directly inside "not in (...)", so it must already be a valid SQL value list.
            If gstrWareHouseClass <> "" And gUserPurview.Substring(94, 1) = 0 Then
                strSQL = strSQL & " and Kind not in (" & gstrWareHouseClass & ")"
            End If
            ResultToCBO(cboKind, strSQL & " order by Kind", 0)
            ' Edit mode fills the boxes from the database. Add mode only stamps the current date
            ' into txtDefTime.
            If g_blnSearch = True Then
                readDBInfo(strID)
            Else
                txtDefTime.Text = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now, 1)
            End If
            ' Covers an edited row whose DefTime was null, so the box is never left empty.
            If txtDefTime.Text = "" Then txtDefTime.Text = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now, 1)
            Me.ActiveControl = txtName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resetting g_blnSearch here means the next opening of the form starts in add mode unless the
    ''' opener sets it again.
    ''' </summary>
    Private Sub frmPJDef_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            blnPJDef = False
            g_blnSearch = False
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' All input checks run before BeginTrans, so their early exits need no rollback. Every exit
    ''' after BeginTrans rolls back first.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim rstTemp As New Recordset
        Dim strSQL As String
        If Trim(txtName.Text) = "" Then
            MsgBox("请输入货物名称！")
            txtName.Focus()
            Exit Sub
        End If
        If Trim(txtType.Text) = "" Then
            MsgBox("请输入规格型号！")
            txtType.Focus()
            Exit Sub
        End If
        ' Unlike name and type, unit is not trimmed before the empty check, so a unit of only
        ' spaces passes.
        If txtUnit.Text = "" Then
            MsgBox("请输入货物单位！")
            txtUnit.Focus()
            Exit Sub
        End If
        ' Length limits are measured with CountByteNUM. The limit is 50 for most fields and 100
        ' for remark and symbol.
        If CountByteNUM(txtName.Text) > 50 Then
            MsgBox("请输入的货物名称太长了！")
            txtName.Focus()
            Exit Sub
        End If
        If CountByteNUM(txtSpell.Text) > 50 Then
            MsgBox("请输入的简拼太长了！")
            txtSpell.Focus()
            Exit Sub
        End If
        If CountByteNUM(txtType.Text) > 50 Then
            MsgBox("请输入的规格型号太长了！")
            txtType.Focus()
            Exit Sub
        End If
        If CountByteNUM(txtKind.Text) > 50 Then
            MsgBox("请输入的所属大类太长了！")
            txtKind.Focus()
            Exit Sub
        End If
        ' Numeric boxes are not rejected but quietly reset. For example, "abc" or a 13-character
        ' number such as "1234567890123" becomes "0", so the later writes always receive a numeric
        ' string.
        If Not IsNumeric(txtPrice.Text) Or txtPrice.Text.Length > 12 Then txtPrice.Text = "0"
        If CountByteNUM(txtUnit.Text) > 50 Then
            MsgBox("请输入的货物单位太长了！")
            txtUnit.Focus()
            Exit Sub
        End If
        If CountByteNUM(txtPArea.Text) > 50 Then
            MsgBox("请输入的产地太长了！")
            txtPArea.Focus()
            Exit Sub
        End If
        If CountByteNUM(txtRemark.Text) > 100 Then
            MsgBox("请输入的备注太长了！")
            txtRemark.Focus()
            Exit Sub
        End If
        If CountByteNUM(txtSymbol.Text) > 100 Then
            MsgBox("请输入的物品编号太长了！")
            txtSymbol.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtLowNum.Text) Or txtLowNum.Text.Length > 12 Then txtLowNum.Text = "0"
        If Not IsNumeric(txtTopNum.Text) Or txtTopNum.Text.Length > 12 Then txtTopNum.Text = "0"
        If Not IsNumeric(txtBuyCycle.Text) Or txtBuyCycle.Text.Length > 12 Then txtBuyCycle.Text = "0"

        Try
            cnnGlobal.BeginTrans()
            ' Symbol uniqueness is enforced only for non-empty symbols, so any number of items may
            ' leave Symbol blank.
            If txtSymbol.Text <> "" Then
                strSQL = "select ID from PJ where Symbol='" & Replace(Trim(txtSymbol.Text), "'", "''") & "'"
                rstTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If rstTemp.RecordCount > 0 Then
                    ' A match is allowed only when it is the row being edited. Any other row with
                    ' the same symbol, including any row at all in add mode, blocks the save.
                    If strID <> rstTemp.Fields(0).Value Then
                        rstTemp.Close()
                        cnnGlobal.RollbackTrans()
                        MsgBox("已经定义了相同物品编码的产品！")
                        txtSymbol.Focus()
                        Exit Sub
                    End If
                End If
                rstTemp.Close()
            End If

            If g_blnSearch = True Then
                '修改
                If MsgBox("您是否要修改当前信息？", vbYesNo) = vbNo Then
                    cnnGlobal.RollbackTrans()
                    Exit Sub
                End If
                ' The duplicate check excludes the edited row by ID, so saving an item unchanged
                ' does not collide with itself.
                strSQL = "select * from PJ where Name='" & Replace(Trim(txtName.Text), "'", "''") & "'and Type='" & Replace(Trim(txtType.Text), "'", "''") & "'and ID<>" & strID
                rstTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If rstTemp.RecordCount > 0 Then
                    rstTemp.Close()
                    cnnGlobal.RollbackTrans()
                    MsgBox("已经定义了相同名称相同型号的产品！")
                    Exit Sub
                End If
                rstTemp.Close()

                ' A name or type change is refused when Detail or BDetail still reference the
                ' original pair. The user is pointed to the separate name-change function instead.
                If strOrigName <> txtName.Text Or strOrigType <> txtType.Text Then
                    If GetFirstRecord("select count(ID) from Detail where Name='" & Replace(strOrigName, "'", "''") & "'and Type='" & Replace(strOrigType, "'", "''") & "'", 1, 0) > 0 Or GetFirstRecord("select count(ID) from BDetail where Name='" & Replace(strOrigName, "'", "''") & "'and Type='" & Replace(strOrigType, "'", "''") & "'", 1, 0) > 0 Then
                        cnnGlobal.RollbackTrans()
                        MsgBox("当前物品名称已经有使用记录，不能修改物品名称和规格型号，您可以使用物品名称变更。")
                        Exit Sub
                    End If
                End If

                strSQL = "select * from PJ where ID=" & strID & ""
                rstTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                ' Exactly one row must match strID. Otherwise the edit is rolled back and reported
                ' as failed.
                If rstTemp.RecordCount = 1 Then
                    rstTemp.Fields("Name").Value = Trim(txtName.Text)
                    rstTemp.Fields("Type").Value = Trim(txtType.Text)
                    rstTemp.Fields("Kind").Value = Trim(txtKind.Text)
                    rstTemp.Fields("Spell").Value = Trim(txtSpell.Text)
                    rstTemp.Fields("Unit").Value = Trim(txtUnit.Text)
                    rstTemp.Fields("PArea").Value = Trim(txtPArea.Text)
                    ' After the earlier normalisation this test always passes, so Price is always
                    ' written in edit mode.
                    If IsNumeric(Trim(txtPrice.Text)) Then
                        rstTemp.Fields("Price").Value = Trim(txtPrice.Text)
                    End If
                    rstTemp.Fields("Remark").Value = Trim(txtRemark.Text)
                    rstTemp.Fields("DefTime").Value = Trim(txtDefTime.Text)
                    If chkMaterial.Checked Then
                        rstTemp.Fields("IsMaterial").Value = 1
                    Else
                        rstTemp.Fields("IsMaterial").Value = 0
                    End If
                    rstTemp.Fields("Symbol").Value = Trim(txtSymbol.Text)
                    ' ANum, TopNum and BuyCycle are written untrimmed. They were normalised to
                    ' numeric strings during validation.
                    rstTemp.Fields("ANum").Value = txtLowNum.Text
                    rstTemp.Fields("TopNum").Value = txtTopNum.Text
                    rstTemp.Fields("BuyCycle").Value = txtBuyCycle.Text
                    rstTemp.Update()
                    ' The Tag values hold the name, type and unit as loaded. Because the check
                    ' above blocks renames of referenced items, in practice this batch rewrites
                    ' rows only when just the unit changed.
                    If txtName.Text <> txtName.Tag Or txtType.Text <> txtType.Tag Or txtUnit.Text <> txtUnit.Tag Then
                        ' A single T-SQL batch counts the matching BDetail and Detail rows for the
                        ' old name and type, then updates Name, Type and Unit in each table only
                        ' where the count is above zero. It runs on the same connection, so it is
                        ' expected to fall inside the open transaction.
                        strSQL = "declare @CountBDetail int select @CountBDetail=count(*) from BDetail where Name='" & Replace(CStr(txtName.Tag), "'", "''") & "' and Type='" & Replace(CStr(txtType.Tag), "'", "''") & "' " & _
                        "declare @CountDetail int select @CountDetail=count(*) from Detail where Name='" & Replace(CStr(txtName.Tag), "'", "''") & "' and Type='" & Replace(CStr(txtType.Tag), "'", "''") & "' " & _
                        "if @CountBDetail>0 begin update BDetail set Name='" & Replace(txtName.Text, "'", "''") & "',Type='" & Replace(txtType.Text, "'", "''") & "',Unit='" & Replace(txtUnit.Text, "'", "''") & "' where Name='" & Replace(CStr(txtName.Tag), "'", "''") & "' and Type='" & Replace(CStr(txtType.Tag), "'", "''") & "' end " & _
                        "if @CountDetail>0 begin Update Detail set Name='" & Replace(txtName.Text, "'", "''") & "',Type='" & Replace(txtType.Text, "'", "''") & "',Unit='" & Replace(txtUnit.Text, "'", "''") & "' where Name='" & Replace(CStr(txtName.Tag), "'", "''") & "' and Type='" & Replace(CStr(txtType.Tag), "'", "''") & "' end"
                        ' A False result from executeSQL undoes the PJ update as well, because
                        ' both are in the same transaction.
                        If executeSQL(strSQL) = False Then
                            rstTemp.Close()
                            cnnGlobal.RollbackTrans()
                            MsgBox("修改失败！")
                            Exit Sub
                        End If

                    End If
                Else
                    rstTemp.Close()
                    cnnGlobal.RollbackTrans()
                    MsgBox("修改失败！")
                    Exit Sub
                End If
                rstTemp.Close()

                showMSG("修改成功！", msgStyle.sysOK)
                ' 改完即关闭，Closed 复位 blnPJDef 与 g_blnSearch。只隐藏时，Mono 下以 ShowDialog
                ' 打开它的程序其余窗口一直不可用。
                Me.Close()
            Else
                '添加
                strSQL = "select * from PJ where Name='" & Replace(Trim(txtName.Text), "'", "''") & "'and Type='" & Replace(Trim(txtType.Text), "'", "''") & "'"
                rstTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                ' In add mode any existing row with the same trimmed name and type blocks the
                ' insert.
                If rstTemp.RecordCount > 0 Then
                    MsgBox("已经定义了相同名称相同型号的产品！")
                    rstTemp.Close()
                    cnnGlobal.RollbackTrans()
                    Exit Sub
                End If
                ' AddNew reuses the recordset from the duplicate query, which returned no rows, to
                ' insert into PJ.
                rstTemp.AddNew()
                rstTemp.Fields("Name").Value = Trim(txtName.Text)
                rstTemp.Fields("Type").Value = Trim(txtType.Text)
                rstTemp.Fields("Kind").Value = Trim(txtKind.Text)
                rstTemp.Fields("Spell").Value = Trim(txtSpell.Text)
                rstTemp.Fields("Unit").Value = Trim(txtUnit.Text)
                rstTemp.Fields("PArea").Value = Trim(txtPArea.Text)
                If Trim(txtPrice.Text) <> "" Then
                    rstTemp.Fields("Price").Value = Trim(txtPrice.Text)
                End If
                rstTemp.Fields("Remark").Value = Trim(txtRemark.Text)
                rstTemp.Fields("DefTime").Value = Trim(txtDefTime.Text)
                ' Only a new item sets Num to 0 and writes the symbols column. The edit path
                ' leaves both untouched.
                rstTemp.Fields("Num").Value = 0
                If chkMaterial.Checked Then
                    rstTemp.Fields("IsMaterial").Value = 1
                Else
                    rstTemp.Fields("IsMaterial").Value = 0
                End If
                rstTemp.Fields("Symbol").Value = Trim(txtSymbol.Text)
                rstTemp.Fields("ANum").Value = txtLowNum.Text
                rstTemp.Fields("TopNum").Value = txtTopNum.Text
                rstTemp.Fields("BuyCycle").Value = txtBuyCycle.Text
                rstTemp.Fields("symbols").Value = Trim(txtsymbols.Text)
                rstTemp.Update()
                rstTemp.Close()
                showMSG("保存成功！", msgStyle.sysOK)
            End If
            ' The kind list is refreshed before committing, so a newly typed kind appears in the
            ' combo.
            ResultToCBO(cboKind, "select Distinct Kind from PJ where Kind<>'' order by Kind", 0)
            cnnGlobal.CommitTrans()
        Catch ex As Exception
            ' Every failure inside the try undoes all PJ, Detail and BDetail changes made since
            ' BeginTrans.
            cnnGlobal.RollbackTrans()
            ' Inside a VB Catch block the Err object is filled from the caught exception, so its
            ' number, source and description match ex.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmPJDef", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Function readDBInfo(ByVal ID As String)
        Dim rstDB As Recordset
        Dim strSQL As String
        ' The check tests the ID argument while the query reads the strID field. The caller passes
        ' strID, so the two agree. On a non-numeric ID, strOrigName and strOrigType stay empty.
        If Not IsNumeric(ID) Then Exit Function
        rstDB = New Recordset
        strSQL = "select Name,Spell,Type,Unit,Remark,DefTime,Price,PArea,Kind,IsMaterial,Symbol,ANum,TopNum,BuyCycle  from PJ where ID=" & strID & ""
        rstDB.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Each column is copied only when not null, so a null column leaves the box at its
        ' designer default.
        If rstDB.RecordCount > 0 Then
            rstDB.MoveFirst()

            If Not IsDBNull(rstDB.Fields(0).Value) Then
                txtName.Text = Trim(rstDB.Fields(0).Value)
                txtName.Tag = Trim(rstDB.Fields(0).Value)
            End If
            If Not IsDBNull(rstDB.Fields(1).Value) Then
                txtSpell.Text = Trim(rstDB.Fields(1).Value)
            End If
            If Not IsDBNull(rstDB.Fields(2).Value) Then
                txtType.Text = Trim(rstDB.Fields(2).Value)
                txtType.Tag = Trim(rstDB.Fields(2).Value)
            End If
            If Not IsDBNull(rstDB.Fields(3).Value) Then
                txtUnit.Text = Trim(rstDB.Fields(3).Value)
                txtUnit.Tag = rstDB.Fields(3).Value
            End If
            If Not IsDBNull(rstDB.Fields(4).Value) Then
                txtRemark.Text = Trim(rstDB.Fields(4).Value)
            End If
            If Not IsDBNull(rstDB.Fields(5).Value) Then
                txtDefTime.Text = Trim(rstDB.Fields(5).Value)
            End If
            If Not IsDBNull(rstDB.Fields(6).Value) Then
                txtPrice.Text = Trim(rstDB.Fields(6).Value)
            End If
            If Not IsDBNull(rstDB.Fields(7).Value) Then
                txtPArea.Text = Trim(rstDB.Fields(7).Value)
            End If
            If Not IsDBNull(rstDB.Fields(8).Value) Then
                txtKind.Text = Trim(rstDB.Fields(8).Value)
            End If
            If Not IsDBNull(rstDB.Fields(9).Value) Then
                ' The checkbox is only ever set here, never cleared. Any value other than 1 leaves
                ' it at its default.
                If Trim(rstDB.Fields(9).Value) = 1 Then chkMaterial.Checked = True
            End If
            If Not IsDBNull(rstDB.Fields(10).Value) Then
                txtSymbol.Text = Trim(rstDB.Fields(10).Value)
            End If
            If Not IsDBNull(rstDB.Fields(11).Value) Then
                txtLowNum.Text = Trim(rstDB.Fields(11).Value)
            End If
            If Not IsDBNull(rstDB.Fields(12).Value) Then
                txtTopNum.Text = Trim(rstDB.Fields(12).Value)
            End If
            If Not IsDBNull(rstDB.Fields(13).Value) Then
                txtBuyCycle.Text = Trim(rstDB.Fields(13).Value)
            End If

        End If
        rstDB.Close()
        ' The originals are taken from the boxes after loading, so they hold trimmed values, or
        ' empty strings when the row was not found.
        strOrigName = txtName.Text
        strOrigType = txtType.Text
    End Function

    ''' <summary>
    ''' Pressing Enter sends a Tab so focus moves to the next control in tab order. The same handler
    ''' is repeated for each data-entry box.
    ''' </summary>
    Private Sub txtName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSpell_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpell.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtType_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtKind_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKind.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPrice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDefTime_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefTime.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtUnit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPArea_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPArea.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSymbol_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbol.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The checkbox uses the same Enter-to-Tab behaviour, so Enter does not toggle it.
    ''' </summary>
    Private Sub chkMaterial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkMaterial.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

    End Sub


    ''' <summary>
    ''' Choosing a kind copies it into txtKind. Save reads txtKind, so the kind can be picked from
    ''' the list or typed as a new value.
    ''' </summary>
    Private Sub cboKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKind.SelectedIndexChanged
        Try
            txtKind.Text = cboKind.SelectedItem
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
