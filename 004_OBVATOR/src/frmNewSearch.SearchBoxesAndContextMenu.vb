Imports DentalLibrary
Imports DentalLibrary.current

Partial Public Class frmNewSearch
    Inherits System.Windows.Forms.Form

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

#Region "详细查询、精确查找"
    '精确查找：条件框中的项按完全相同匹配
    Private Sub chkParticularSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkParticularSearch.CheckedChanged
        ' Particular search and accurate search exclude each other, but only one way round:
        ' turning particular search on clears chkAccurateSearch, while turning it off leaves the
        ' accurate box as it is. The button is usable only while particular search is on.
        If chkParticularSearch.Checked Then chkAccurateSearch.Checked = False
        butParticularSearch.Enabled = chkParticularSearch.Checked
    End Sub

    Private Sub butParticularSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butParticularSearch.Click
        ' Ticking the box here raises its CheckedChanged, which also clears accurate search and
        ' enables this button.
        If Not chkParticularSearch.Checked Then chkParticularSearch.Checked = True
        ' The pager goes back to page 1 before the query runs, so the new result opens on its
        ' first page.
        pc.setPageNum(1, recordsCount, eachRecords)
        ' Runs the query through selectButton's own click handler, so particular search uses the
        ' same query path as an ordinary search.
        selectButton.PerformClick()
    End Sub

    '详细查询：回车把输入的单号加入列表
    Private Sub txtAccurateInfo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccurateInfo.KeyPress
        ' Only Enter (character 13) adds a number. Marking the key as handled keeps the Enter
        ' character from reaching the text box.
        If e.KeyChar <> Chr(13) Then Exit Sub
        e.Handled = True
        Dim strNo As String = txtAccurateInfo.Text.Trim
        ' Blank or whitespace-only input is ignored. A number already in the list is not added
        ' twice, but the box is still cleared and accurate search is still switched on.
        If strNo = "" Then Exit Sub
        If Not lsbAccurateInfo.Items.Contains(strNo) Then lsbAccurateInfo.Items.Add(strNo)
        txtAccurateInfo.Text = ""
        chkAccurateSearch.Checked = True
    End Sub

    '双击列表中的单号将其移去
    Private Sub lsbAccurateInfo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsbAccurateInfo.DoubleClick
        ' SelectedIndex is -1 when nothing is selected, and this check keeps RemoveAt from getting
        ' that value.
        If lsbAccurateInfo.SelectedIndex >= 0 Then lsbAccurateInfo.Items.RemoveAt(lsbAccurateInfo.SelectedIndex)
    End Sub
#End Region

#Region "医院"
    Private Sub cboxHospitalSqlCondition_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxHospitalSqlCondition.DropDown
        Try
            ' Each time the list opens it is refilled from selectHName, using an empty first
            ' argument and the area box's text. On an error the message is shown and the list
            ' still drops down.
            selectHName("", cboxAreaSqlCondition.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '键盘输入与鼠标从列表选择
    Private Sub cboxHospitalSqlCondition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboxHospitalSqlCondition.KeyDown
        ' IsSelect records how the hospital box was last used: False after a key, True after a
        ' mouse press. SelectedIndexChanged reads it.
        IsSelect = False
    End Sub

    Private Sub cboxHospitalSqlCondition_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboxHospitalSqlCondition.MouseDown
        IsSelect = True
    End Sub

    '回车：按输入的开头列出医院
    Private Sub cboxHospitalSqlCondition_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboxHospitalSqlCondition.KeyUp
        Try
            ' Only Enter starts a lookup by the typed prefix.
            If e.KeyCode <> Keys.Enter Then Exit Sub
            ' The typed text is kept and written back after selectHName, so the prefix stays in
            ' the box once the list is refilled.
            Dim strText As String = cboxHospitalSqlCondition.Text
            selectHName(strText)
            cboxHospitalSqlCondition.Text = strText
            ' The list opens only when at least one hospital matched. With zero items it stays
            ' closed.
            If cboxHospitalSqlCondition.Items.Count > 0 Then cboxHospitalSqlCondition.DroppedDown = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '换了医院，医生条件作废
    Private Sub cboxHospitalSqlCondition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxHospitalSqlCondition.SelectedIndexChanged
        If IsSelect Then Me.cboxDoctorSqlCondition.Text = ""
    End Sub

    Private Sub cboxHospitalSqlCondition_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxHospitalSqlCondition.TextChanged
        ' Any change of the hospital text, typed or picked, clears the doctor box. Keyboard edits
        ' therefore clear it too, not only mouse picks.
        Me.cboxDoctorSqlCondition.Text = ""
    End Sub
#End Region

#Region "右键菜单"
    '右键所在行的订单 ID（行头），没有时为 ""
    Private Function MouseOrderId() As String
        ' The cell under the mouse decides the order. Row 0 and rows at or past RowsCount give "".
        ' Column 0 holds the order ID.
        Dim ps As SourceGrid2.Position = Me.orderInfoGrid.MouseCellPosition
        If ps.Row <= 0 Or ps.Row >= orderInfoGrid.RowsCount Then Return ""
        If orderInfoGrid(ps.Row, 0) Is Nothing Then Return ""
        ' Appending "" turns a null cell value into text, so an empty ID cell also gives "".
        Return Trim(orderInfoGrid(ps.Row, 0).Value & "")
    End Function

    '按订单状态显示菜单项（RightButtonMenu.menuItemVisableState 的九位）
    Private Sub rightContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles rightContextMenu.Popup
        Try
            Dim strId As String = MouseOrderId()
            ' Every item is first switched on or off together. With no order row under the mouse,
            ' the menu opens with all items disabled.
            For Each mi As MenuItem In rightContextMenu.MenuItems
                mi.Enabled = strId <> ""
            Next
            If strId = "" Then Exit Sub
            Dim strState As String = getSetRightButtonMenuDB().menuItemVisableState(strId)
            ' A state string shorter than nine characters leaves every item enabled by the loop
            ' above. Characters past the ninth are ignored.
            If strState.Length < 9 Then Exit Sub
            Dim items() As MenuItem = {menuItemPersonal, menuItemIsCompany, menuItemSetFinanceNextMonth, menuItemSetFinanceLastMonth, _
                                       menuItemFinished, menuItemUnFinished, menuItemCancelOrder, menuItemUnCancelOrder, menuItemDelete}
            ' Character i of the state enables items(i). For example, "110010101" enables
            ' personal, company, finished, cancel and delete, and disables the rest. Items not in
            ' this array keep the state set by the first loop.
            For i As Integer = 0 To items.Length - 1
                items(i).Enabled = strState.Substring(i, 1) = "1"
            Next
            '私人/单位只对有个性化权限的操作员显示
            menuItemPersonal.Visible = gUserPurview.Substring(30, 1) = "1"
            menuItemIsCompany.Visible = menuItemPersonal.Visible
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Callers pass 1 for next month and -1 for last month. strWork is both the phrase in the
    ''' prompt and the work name in the log. The single ID goes into an ArrayList because
    ''' setFinanceOnLastOrNextMonth takes a list. The log and the success message appear only when
    ''' that call returns True.
    ''' </summary>
    Private Sub SetFinanceMonth(ByVal intState As Integer, ByVal strWork As String)
        Dim strId As String = MouseOrderId()
        If strId = "" Then Exit Sub
        Dim ordersList As New ArrayList
        ordersList.Add(strId)
        If MessageBox.Show("您是否要把订单" & getSetRightButtonMenuDB().getOrderNoById(strId) & strWork & "结算？", "确认", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
        If getSetRightButtonMenuDB().setFinanceOnLastOrNextMonth(ordersList, intState) Then
            SaveBLog(strWork, strId, "", "", "")
            MessageBox.Show("设置成功！")
        End If
    End Sub

    Private Sub menuItemSetFinanceNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSetFinanceNextMonth.Click
        Try
            ' 1 moves the settlement to the next month.
            SetFinanceMonth(1, "转到下月")
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub menuItemSetFinanceLastMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSetFinanceLastMonth.Click
        Try
            ' -1 moves the settlement to the previous month.
            SetFinanceMonth(-1, "转到上月")
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    '交货 / 取消交货
    Private Sub SetFinished(ByVal blnFinish As Boolean, ByVal strWork As String)
        ' Same pattern as SetFinanceMonth. blnFinish picks the prompt wording, and strWork is the
        ' logged work name.
        Dim strId As String = MouseOrderId()
        If strId = "" Then Exit Sub
        If MessageBox.Show("您是否要把订单" & getSetRightButtonMenuDB().getOrderNoById(strId) & "设为" & IIf(blnFinish, "已交货", "未交货") & "？", "确认", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
        If getSetRightButtonMenuDB().setOrderFinishedOrNot(strId, blnFinish) Then
            SaveBLog(strWork, strId, "", "", "")
            MessageBox.Show("设置成功！")
        End If
    End Sub

    Private Sub menuItemFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemFinished.Click
        Try
            SetFinished(True, "交货")
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub menuItemUnFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemUnFinished.Click
        Try
            SetFinished(False, "取消交货")
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    '退货 / 取消退货
    Private Sub SetCancel(ByVal blnCancel As Boolean, ByVal strWork As String)
        ' Same pattern. blnCancel picks the prompt wording, and strWork is the logged work name.
        Dim strId As String = MouseOrderId()
        If strId = "" Then Exit Sub
        If MessageBox.Show("您是否要把订单" & getSetRightButtonMenuDB().getOrderNoById(strId) & IIf(blnCancel, "退货", "取消退货") & "？", "确认", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
        If getSetRightButtonMenuDB().setOrderCancelOrNot(strId, blnCancel) Then
            SaveBLog(strWork, strId, "", "", "")
            MessageBox.Show("设置成功！")
        End If
    End Sub

    Private Sub menuItemCancelOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemCancelOrder.Click
        Try
            SetCancel(True, "退货")
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub menuItemUnCancelOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemUnCancelOrder.Click
        Try
            SetCancel(False, "取消退货")
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    '删除订单，之后重新查询
    Private Sub menuItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemDelete.Click
        Try
            Dim strId As String = MouseOrderId()
            If strId = "" Then Exit Sub
            ' The order number is fetched before the delete so that the prompt and the log can
            ' still show it.
            Dim strNo As String = getSetRightButtonMenuDB().getOrderNoById(strId)
            If MessageBox.Show("您是否要删除订单" & strNo & "？", "确认", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
            Dim ordersList As New ArrayList
            ordersList.Add(strId)
            ' The log entry is written before deleteOrderInfo runs, so it is saved whatever that
            ' call returns.
            SaveBLog("删除", strId, strNo, "", "")
            If getSetRightButtonMenuDB().deleteOrderInfo(ordersList) Then
                MessageBox.Show("删除成功！")
                ' After a successful delete, the search is run again so the grid drops the deleted
                ' row.
                selectButton.PerformClick()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    '制作过程
    Private Sub menuItemProcedure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemProcedure.Click
        Try
            Dim strId As String = MouseOrderId()
            If strId = "" Then Exit Sub
            Dim f As New frmNewControl
            ' CInt throws on an ID that is not numeric, and the Catch reports it. The dialog is
            ' modal and is disposed once it closes.
            f.getReCount(CInt(strId))
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    '质检发货：打开质检发货界面并带入单号
    Private Sub menuItemQCAndDeliver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemQCAndDeliver.Click
        Try
            Dim strId As String = MouseOrderId()
            If strId = "" Then Exit Sub
            ' blnFinished tells whether the shared g_frmFinished has been created. It is created
            ' as an MDI child of g_frmMain only the first time; later clicks reuse it through
            ' ShowChildform.
            If Not blnFinished Then
                g_frmFinished = New frmFinished
                g_frmFinished.MdiParent = g_frmMain
                g_frmFinished.Show()
                blnFinished = True
            End If
            ShowChildform(g_frmFinished)
            ' The order number, not the ID, is written into the form's order number box.
            g_frmFinished.txtFNo.Text = getSetRightButtonMenuDB().getOrderNoById(strId)
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    '双击订单行：在订单录入中打开该订单
    Private Sub orderInfoGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles orderInfoGrid.DoubleClick
        Try
            Dim strId As String = MouseOrderId()
            ' Nothing opens without an order row under the mouse, or when the first purview
            ' character is "0". ShowOrder receives the order number.
            If strId = "" Or gUserPurview.Substring(0, 1) = "0" Then Exit Sub
            ShowOrder(getSetRightButtonMenuDB().getOrderNoById(strId))
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub
#End Region
End Class
