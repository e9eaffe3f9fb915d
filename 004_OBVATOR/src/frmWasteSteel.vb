' Edits one waste record: a header in WasteSteel holding the handler, supervisor and date, plus
' detail lines in WasteSteelDetail keyed by the header's ID. Detail lines are staged in the
' msgInfo grid, which keeps header row 0 and one blank trailing row, so data rows run from 1 to
' Rows - 2. Add writes the input boxes either into the trailing row or into the row picked by
' double-click, which is tracked by UpdateRow. A right-click menu deletes rows. Save writes the
' header and then replaces all detail lines of that ID in one transaction, after which the form
' closes or resets through cls.
Option Strict Off
Option Explicit On

Imports ADODB
Public Class frmWasteSteel
    ' 库存Id，为零表示新建，不为零则编辑之
    Public WID As Integer = 0
    ' 是否从查询窗体打开
    Public IsFromSearch As Boolean = False
    ''' <summary>
    ''' Grid row being edited after a double-click. Zero means Add appends to the trailing blank row
    ''' instead. It is reset to zero once the edit is applied, and also by cls.
    ''' </summary>
    Private UpdateRow As Integer = 0

    Private Sub frmWasteSteel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetGrid()
            '先在原料名称下拉列表框中显示所有的名称
            ResultToCBO(cboName, "select value1 from systemset where kind='WasteName'", 0)
            '再在原料产生原因下拉列表框中显示所有的产生原因
            ResultToCBO(cboReason, "select value1 from systemset where kind='WasteReason'", 0)
            ResultToCBO(cboDealMethod, "select value1 from systemset where kind='WasteDealMethod'", 0)

            ' Only a positive WID loads an existing record. Zero leaves the form empty for a new
            ' one.
            If WID > 0 Then
                GetWInfo()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' 取得入库信息，顺便直接在GRID中显示
    Private Sub GetWInfo()
        Dim RS As Recordset = New Recordset
        Dim strSQL As String = ""
        strSQL = "select * from WasteSteel where id =" & WID
        RS.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        Dim I As Integer
        If RS.RecordCount > 0 Then
            RS.MoveFirst()
        Else
            RS.AddNew()

        End If
        txtDealPName.Text = RS.Fields("DealPerson").Value
        dtpDate.Value = RS.Fields("InputDate").Value
        txtSuperviseName.Text = RS.Fields("SupervisePerson").Value

        RS.Close()

        strSQL = "select * from WasteSteelDetail where WID=" & WID
        RS.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Fills grid rows 1 to RecordCount in query order, and AddItem appends another row after
        ' each one. With a grid that starts as header plus one blank row, three records fill rows
        ' 1 to 3 and leave row 4 blank for Add.
        For I = 1 To RS.RecordCount
            msgInfo.set_TextMatrix(I, 1, RS.Fields("Name").Value)
            msgInfo.set_TextMatrix(I, 2, RS.Fields("Reason").Value)
            msgInfo.set_TextMatrix(I, 3, RS.Fields("Amount").Value)
            msgInfo.set_TextMatrix(I, 4, RS.Fields("DealMethod").Value)
            msgInfo.set_TextMatrix(I, 6, RS.Fields("Remark").Value)
            ' Column 5 shows the stored total of Amount over all WasteSteelDetail rows with this
            ' Name, across every record, not only this one. Quotes are doubled so they stay inside
            ' the SQL literal, and & "" turns a null Name into an empty string before Replace.
            msgInfo.set_TextMatrix(I, 5, GetFirstRecord("select sum(Amount) from WasteSteelDetail where Name='" & Replace(RS.Fields("Name").Value & "", "'", "''") & "'", 1, 0))
            msgInfo.AddItem("")
            RS.MoveNext()

        Next
        RS.Close()


    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        Try
            ' Checks run in the order name, reason, handling method, then amount. They stop at the
            ' first empty or non-numeric field and focus it.
            If cboName.Text = "" Then
                MsgBox("请输入或者选择废料名称！", MsgBoxStyle.Information, "温馨提示")
                cboName.Text = ""
                cboName.Focus()
                Exit Sub
            ElseIf cboReason.Text = "" Then
                MsgBox("请输入或者选择废料产生原因！", MsgBoxStyle.Information, "温馨提示")
                cboReason.Text = ""
                cboReason.Focus()
                Exit Sub
            ElseIf cboDealMethod.Text = "" Then
                MsgBox("请输入或者选择废料处理方式！", MsgBoxStyle.Information, "温馨提示")
                cboDealMethod.Text = ""
                cboDealMethod.Focus()
                Exit Sub
            ElseIf txtAmount.Text = "" Then
                MsgBox("请输入废料数量！", MsgBoxStyle.Information, "温馨提示")
                txtAmount.Text = ""
                txtAmount.Focus()
                Exit Sub
            ElseIf IsNumeric(txtAmount.Text) = False Then
                MsgBox("请正确输入废料数量！", MsgBoxStyle.Information, "温馨提示")
                txtAmount.Focus()
                txtAmount.SelectAll()
                Exit Sub

            End If
            ' The total reads saved rows only, so amounts added to the grid but not yet saved are
            ' left out.
            Dim Total As Object = GetFirstRecord("select sum(Amount) from WasteSteelDetail where Name='" & Replace(cboName.Text, "'", "''") & "'", 1, 0)
            If UpdateRow = 0 Then

                ' Appending writes into the trailing blank row at index Rows - 1, then adds a new
                ' blank row, so a blank row always stays last.
                Dim I As Integer = msgInfo.Rows - 1
                msgInfo.set_TextMatrix(I, 1, cboName.Text)
                msgInfo.set_TextMatrix(I, 2, cboReason.Text)
                msgInfo.set_TextMatrix(I, 3, txtAmount.Text)
                msgInfo.set_TextMatrix(I, 4, cboDealMethod.Text)
                msgInfo.set_TextMatrix(I, 5, Total)
                msgInfo.set_TextMatrix(I, 6, txtRemark.Text)

                msgInfo.AddItem("")
            Else
                ' Editing overwrites the double-clicked row in place without adding a row. It then
                ' clears UpdateRow so the next Add appends again.
                msgInfo.set_TextMatrix(UpdateRow, 1, cboName.Text)
                msgInfo.set_TextMatrix(UpdateRow, 2, cboReason.Text)
                msgInfo.set_TextMatrix(UpdateRow, 3, txtAmount.Text)
                msgInfo.set_TextMatrix(UpdateRow, 4, cboDealMethod.Text)
                msgInfo.set_TextMatrix(UpdateRow, 5, Total)
                msgInfo.set_TextMatrix(UpdateRow, 6, txtRemark.Text)
                UpdateRow = 0
            End If

            '清空各输入框
            cboName.Text = ""
            cboReason.Text = ""
            cboDealMethod.Text = ""
            txtAmount.Clear()
            txtRemark.Clear()


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' Two rows means only the header and the blank trailing row, so there is nothing to save.
        ' The name boxes are what gets checked, but focus goes to the number boxes, because names
        ' are filled by scanning a number there.
        If msgInfo.Rows <= 2 Then
            MsgBox("请先输入要保存的内容！", MsgBoxStyle.Information, "温馨提示")
            Exit Sub
        ElseIf txtDealPName.Text.Trim = "" Then
            MsgBox("请扫描处理人！", MsgBoxStyle.Information, "温馨提示")
            txtDealPNO.Focus()
            Exit Sub
        ElseIf txtSuperviseName.Text.Trim = "" Then
            MsgBox("请扫描审核人！", MsgBoxStyle.Information, "温馨提示")
            txtSuperviseNO.Focus()
            Exit Sub

        End If

        Dim RS As Recordset = New Recordset
        Try
            ' The header write, the detail delete and the detail inserts share one transaction, so
            ' a failure in any of them rolls back all of them.
            cnnGlobal.BeginTrans()
            Dim strSQL As String = ""
            strSQL = "select * from WasteSteel where id =" & WID
            RS.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            Dim I As Integer
            ' When WID is zero or matches no header, AddNew creates a new header; otherwise the
            ' existing one is updated.
            If RS.RecordCount > 0 Then
                RS.MoveFirst()
            Else
                RS.AddNew()

            End If
            RS.Fields("DealPerson").Value = txtDealPName.Text
            RS.Fields("InputDate").Value = dtpDate.Value
            RS.Fields("SupervisePerson").Value = txtSuperviseName.Text
            ' ISUpLoad is reset to 0 on every save, whether the record is new or edited.
            RS.Fields("ISUpLoad").Value = 0
            RS.Update()
            ' Reading ID after Update gives a new header its generated ID, which the detail rows
            ' below need as their WID.
            WID = RS.Fields("ID").Value 'WSID增表自动增字段
            RS.Close()
            ' Details are replaced wholesale: every stored line for this WID is deleted and every
            ' grid row is written again, so rows removed from the grid also leave the table.
            executeSQL("delete from WasteSteelDetail where WID=" & WID)
            strSQL = "select * from WasteSteelDetail where WID=" & WID
            RS.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' The loop stops at Rows - 2 to skip the blank trailing row. Column 5, the running
            ' total, is not stored.
            For I = 1 To msgInfo.Rows - 2
                RS.AddNew()
                RS.Fields("WID").Value = WID
                RS.Fields("Name").Value = msgInfo.get_TextMatrix(I, 1)
                RS.Fields("Reason").Value = msgInfo.get_TextMatrix(I, 2)
                RS.Fields("Amount").Value = msgInfo.get_TextMatrix(I, 3)
                RS.Fields("DealMethod").Value = msgInfo.get_TextMatrix(I, 4)
                RS.Fields("Remark").Value = msgInfo.get_TextMatrix(I, 6)
                RS.Update()
            Next
            RS.Close()
            cnnGlobal.CommitTrans()
            showMSG("保存成功！", msgStyle.sysOK)
            ' When opened from a search, the form closes after saving. Otherwise cls resets it for
            ' a new record, including setting WID back to zero.
            If IsFromSearch = True Then
                IsFromSearch = False
                Me.Close()
            Else
                cls()
            End If
        Catch ex As Exception
            ' On failure, any pending AddNew or edit is cancelled before the recordset closes, and
            ' then the whole transaction is rolled back.
            If RS.State = ObjectStateEnum.adStateOpen Then
                If RS.EditMode <> EditModeEnum.adEditNone Then RS.CancelUpdate()
                RS.Close()
            End If
            cnnGlobal.RollbackTrans()
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub txtDealPNO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDealPNO.TextChanged
    End Sub

    Private Sub txtDealPNO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDealPNO.KeyDown
        Try
            If txtDealPNO.Text.Trim <> "" Then
                ' On Enter, the scanned number is matched against Employ.Name, and the matching
                ' OtherName becomes the handler name that Save checks.
                If e.KeyCode = Keys.Enter Then
                    txtDealPName.Text = GetFirstRecord("select OtherName from Employ where Name='" & Replace(txtDealPNO.Text, "'", "''") & "'", 0, 0)

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub txtSuperviseNO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuperviseNO.TextChanged
    End Sub

    Private Sub txtSuperviseNO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSuperviseNO.KeyDown
        Try
            If txtSuperviseNO.Text.Trim <> "" Then
                If e.KeyCode = Keys.Enter Then
                    ' The same lookup as the handler box, here filling the supervisor name that
                    ' Save requires.
                    txtSuperviseName.Text = GetFirstRecord("select OtherName from Employ where Name='" & Replace(txtSuperviseNO.Text, "'", "''") & "'", 0, 0)

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub cls()
        cboName.Text = ""
        cboReason.Text = ""
        cboDealMethod.Text = ""
        txtAmount.Clear()
        txtRemark.Clear()
        txtDealPName.Clear()
        txtDealPNO.Clear()
        txtSuperviseName.Clear()
        txtSuperviseNO.Clear()
        WID = 0
        ' Cutting to one row keeps only the header, and AddItem restores the blank trailing row
        ' that Add fills next.
        msgInfo.Rows = 1
        msgInfo.AddItem("")
        dtpDate.Value = Now()
        UpdateRow = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        cls()
    End Sub

    Private Sub frmWasteSteel_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Clears two shared flags when the form closes.
            blnfrmWasteSteel = False
            g_blnSearch = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgInfo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgInfo.Enter

    End Sub

    Private Sub msgInfo_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgInfo.MouseUpEvent
        ' Button value 2 is the right mouse button. The menu is blocked while a row is being
        ' edited, so a row waiting for its update cannot be deleted.
        If e.button = 2 And UpdateRow = 0 Then

            ' The menu appears only over a data row, never over header row 0 or the blank trailing
            ' row. The click point is shifted by the grid's Left and Top to place the menu on the
            ' form.
            If (msgInfo.Rows > 2) And (msgInfo.Row <> 0) And (msgInfo.Row <> msgInfo.Rows - 1) Then
                ctmDelete.Show(Me, New Point(e.x + msgInfo.Left, e.y + msgInfo.Top))
            End If
        End If

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try


            Dim theTopRow As Integer
            Dim theButtomRow As Integer
            Dim theTemp As Integer

            ' A single-row selection removes just the current row.
            If msgInfo.Row = msgInfo.RowSel Then
                msgInfo.RemoveItem(msgInfo.Row)
                Exit Sub
            Else
                theTopRow = msgInfo.Row
                theButtomRow = msgInfo.RowSel
            End If

            ' A range that reaches the blank trailing row is pulled back by one, so that row is
            ' never removed.
            If theTopRow = msgInfo.Rows - 1 Then theTopRow -= 1
            If theButtomRow = msgInfo.Rows - 1 Then theButtomRow -= 1

            ' Swaps the bounds when the selection was dragged upward, then deletes from the bottom
            ' so removals don't shift indices still pending. For example, with Rows 6, Row 5 and
            ' RowSel 2 become top 2 and bottom 4, and rows 4, 3 and 2 are removed.
            If theTopRow > theButtomRow Then
                theTemp = theTopRow : theTopRow = theButtomRow : theButtomRow = theTemp
            End If
            For theTemp = theButtomRow To theTopRow Step -1
                msgInfo.RemoveItem(theTemp)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub msgInfo_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgInfo.DblClick
        Try
            ' Copies a data row into the input boxes and records its index, so the next Add
            ' overwrites that row. Column 5 is skipped because Add recomputes it.
            If (msgInfo.Rows > 2) And (msgInfo.Row <> msgInfo.Rows - 1) Then
                cboName.Text = msgInfo.get_TextMatrix(msgInfo.Row, 1)
                cboReason.Text = msgInfo.get_TextMatrix(msgInfo.Row, 2)
                txtAmount.Text = msgInfo.get_TextMatrix(msgInfo.Row, 3)
                cboDealMethod.Text = msgInfo.get_TextMatrix(msgInfo.Row, 4)
                txtRemark.Text = msgInfo.get_TextMatrix(msgInfo.Row, 6)
                UpdateRow = msgInfo.Row

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
End Class
