' Loads saved parameter values into the settings form's panels and manages the ordering lists the
' user builds through menus. Choosing an entry in lstPar hides six settings panels, shows one, and
' calls its loader. RWorkCount, for example, turns WorkCount values of "1" into ticked boxes, and
' RSendPrint binds template names from tb_mb to the print combos before selecting the saved ids.
' getSequence turns the three sort combos into a comma-separated ORDER BY fragment. lstSequence is
' kept in step with the checked state of the FactureNo, DName, PName, AcceptDate, Remark and HName
' menu items, while the move and remove commands for lstEnterSeq are switched on or off by how
' many entries that list holds.
Partial Public Class frmParameter
    Inherits Form

#Region "工作量计算"
    ''' <summary>
    ''' Copies each WorkCount setting onto the work-count panel. A box is ticked only when its
    ''' stored value is exactly "1", so an empty value or any other text leaves it unticked.
    ''' </summary>
    Private Sub RWorkCount()
        '员工
        Dim StrEmp As String = ReadTheOneXmlNode("WorkCount", "Employee", "")
        '工作量 部门
        Dim StrDep As String = ReadTheOneXmlNode("WorkCount", "Department", "")
        '工作量 按工序
        Dim StrIsByProcedure As String = ReadTheOneXmlNode("WorkCount", "IsByProcedure", "")
        '显示产品
        Dim StrShowProduct As String = ReadTheOneXmlNode("WorkCount", "ShowProduct", "")
        '显示工序
        Dim StrShowProcedure As String = ReadTheOneXmlNode("WorkCount", "ShowProcedure", "")
        '返工处理
        Dim StrRework As String = ReadTheOneXmlNode("WorkCount", "Rework", "")
        Dim StrFirst As String = ReadTheOneXmlNode("WorkCount", "First", "")
        Dim StrReWorkState As String = ReadTheOneXmlNode("WorkCount", "ReworkState", "")
        Dim StrAccountablitity As String = ReadTheOneXmlNode("WorkCount", "Accountablitity", "")
        Dim StrReturns As String = ReadTheOneXmlNode("WorkCount", "Returns", "")
        Dim StrUnReturns As String = ReadTheOneXmlNode("WorkCount", "UnReturns", "")
        Dim strIsShowOrderNo As String = ReadTheOneXmlNode("WorkCount", "IsShowOrderNo", "")
        Dim strIsShowShowAcceptDate As String = ReadTheOneXmlNode("WorkCount", "IsShowShowAcceptDate", "")
        Dim strIsShowFinishDate As String = ReadTheOneXmlNode("WorkCount", "IsShowFinishDate", "")
        Dim strIsShowDeliverDate As String = ReadTheOneXmlNode("WorkCount", "IsShowDeliverDate", "")
        Dim strIsShowCustomerNo As String = ReadTheOneXmlNode("WorkCount", "IsShowCustomerNo", "")
        ' The IsStatBridge key drives chkIsShowHName and the IsStatByLost key drives
        ' chkIsShowBoxNo, so these keys and boxes do not share names.
        Dim strIsStatBridge As String = ReadTheOneXmlNode("WorkCount", "IsStatBridge", "")
        Dim strIsStatByLost As String = ReadTheOneXmlNode("WorkCount", "IsStatByLost", "")
        If StrEmp = "1" Then
            chkEmployee.Checked = True
        Else
            chkEmployee.Checked = False
        End If
        If StrDep = "1" Then
            chkDepartment.Checked = True
        Else
            chkDepartment.Checked = False
        End If
        If StrIsByProcedure = "1" Then
            chkIsByProcedure.Checked = True
        Else
            chkIsByProcedure.Checked = False
        End If
        If StrShowProduct = "1" Then
            chkPname.Checked = True
        Else
            chkPname.Checked = False
        End If
        ' Unlike the other boxes, chkShowProcedure is also disabled here when its value is not
        ' "1".
        If StrShowProcedure = "1" Then
            chkShowProcedure.Checked = True
        Else
            chkShowProcedure.Enabled = False
            chkShowProcedure.Checked = False
        End If
        If StrRework = "1" Then
            chkReWork.Checked = True
        Else
            chkReWork.Checked = False
        End If
        If StrFirst = "1" Then
            chkFirst.Checked = True
        Else
            chkFirst.Checked = False
        End If
        If StrAccountablitity = "1" Then
            chkAccountablitity.Checked = True
        Else
            chkAccountablitity.Checked = False
        End If
        ' The rework state is the only WorkCount value shown as text rather than as a tick.
        cboxReWorkState.Text = StrReWorkState
        If StrReturns = "1" Then
            chkReturns.Checked = True
        Else
            chkReturns.Checked = False
        End If
        If StrUnReturns = "1" Then
            chkUnReturns.Checked = True
        Else
            chkUnReturns.Checked = False
        End If
        If strIsShowOrderNo = "1" Then
            chkIsShowOrderNo.Checked = True
        Else
            chkIsShowOrderNo.Checked = False
        End If
        If strIsShowShowAcceptDate = "1" Then
            chkIsShowAcceptdate.Checked = True
        Else
            chkIsShowAcceptdate.Checked = False
        End If
        If strIsShowFinishDate = "1" Then
            chkIsShowFinishDate.Checked = True
        Else
            chkIsShowFinishDate.Checked = False
        End If
        If strIsShowDeliverDate = "1" Then
            chkIsShowDeliverDate.Checked = True
        Else
            chkIsShowDeliverDate.Checked = False
        End If
        If strIsShowCustomerNo = "1" Then
            chkIsShowCustomerNo.Checked = True
        Else
            chkIsShowCustomerNo.Checked = False
        End If
        If strIsStatBridge = "1" Then
            chkIsShowHName.Checked = True
        Else
            chkIsShowHName.Checked = False
        End If
        If strIsStatByLost = "1" Then
            chkIsShowBoxNo.Checked = True
        Else
            chkIsShowBoxNo.Checked = False
        End If
    End Sub
#End Region

#Region "单据打印"

    ''' <summary>
    ''' Fills the print-template combos from tb_mb and then selects the template id saved for each
    ''' one under the SendPrint section.
    ''' </summary>
    Private Sub RSendPrint()
        Dim strWh As String = getExsitSQL("tb_mb")
        ' Unless getExsitSQL returns the text 存在 for tb_mb, the method returns before binding or
        ' selecting anything.
        If strWh <> "存在" Then
            Exit Sub
        End If
        Dim dtbWh As New DataTable
        dtbWh = DataS("Select MBName,mbid from tb_mb")
        If dtbWh.Rows.Count > 0 Then
            ' Only the first combo is bound to dtbWh itself. Every other combo gets its own Copy,
            ' because combos bound to one DataTable on the same form share a currency manager, and
            ' picking a template in one would move all the others.
            cboSendPrint.DataSource = dtbWh
            cboSendPrint.DisplayMember = "MBName"
            cboSendPrint.ValueMember = "mbid"
            ' Clearing DataSource first drops any earlier binding before the new table and its
            ' member names are applied.
            cboInterPrint.DataSource = Nothing
            cboInterPrint.DataSource = dtbWh.Copy
            cboInterPrint.DisplayMember = "MBName"
            cboInterPrint.ValueMember = "mbid"
            cboOuterPrint.DataSource = Nothing
            cboOuterPrint.DataSource = dtbWh.Copy
            cboOuterPrint.DisplayMember = "MBName"
            cboOuterPrint.ValueMember = "mbid"
            cboSureOrder.DataSource = Nothing
            cboSureOrder.DataSource = dtbWh.Copy
            cboSureOrder.DisplayMember = "MBName"
            cboSureOrder.ValueMember = "mbid"
            cboDeliverNo.DataSource = Nothing
            cboDeliverNo.DataSource = dtbWh.Copy
            cboDeliverNo.DisplayMember = "MBName"
            cboDeliverNo.ValueMember = "mbid"
            cboLableFormat.DataSource = Nothing
            cboLableFormat.DataSource = dtbWh.Copy
            cboLableFormat.DisplayMember = "MBName"
            cboLableFormat.ValueMember = "mbid"
            cboNetOrderFormat.DataSource = Nothing
            cboNetOrderFormat.DataSource = dtbWh.Copy
            cboNetOrderFormat.DisplayMember = "MBName"
            cboNetOrderFormat.ValueMember = "mbid"
        End If
        ' SelectedValue is matched against the mbid column. These lines run even when the query
        ' returned no rows and the combos were left unbound.
        cboSendPrint.SelectedValue = ReadTheOneXmlNode("SendPrint", "Invoice", "")
        cboInterPrint.SelectedValue = ReadTheOneXmlNode("SendPrint", "InterPrint", "")
        cboOuterPrint.SelectedValue = ReadTheOneXmlNode("SendPrint", "OuterPrint", "")
        cboSureOrder.SelectedValue = ReadTheOneXmlNode("SendPrint", "SureOrder", "")
        cboDeliverNo.SelectedValue = ReadTheOneXmlNode("SendPrint", "DeliverNo", "")
        cboLableFormat.SelectedValue = ReadTheOneXmlNode("SendPrint", "LableFormat", "")
        ' An empty NetOrderFormat value selects id 0 instead of the empty text.
        If ReadTheOneXmlNode("SendPrint", "NetOrderFormat", "") <> "" Then
            cboNetOrderFormat.SelectedValue = ReadTheOneXmlNode("SendPrint", "NetOrderFormat", "")
        Else
            cboNetOrderFormat.SelectedValue = 0
        End If
    End Sub
#End Region

#Region "初始化窗体"
    ''' <summary>
    ''' Refills the hour combo with the integers 0 to 23 and the minute combo with 0 to 59. Clearing
    ''' first means calling it again does not duplicate the items.
    ''' </summary>
    Private Function initFrm()
        Dim index As Integer
        cboHour.Items.Clear()
        index = 0
        While (index <= 23)
            cboHour.Items.Add(index)
            index = index + 1
        End While
        cboMin.Items.Clear()
        index = 0
        While (index <= 59)
            cboMin.Items.Add(index)
            index = index + 1
        End While
    End Function
#End Region

#Region "组织排序语句"
    ''' <summary>
    ''' Builds an ORDER BY fragment from the first, second and third sort combos, in that order.
    ''' Each combo's display name is looked up in OrderLst, and the SQL text at the same index in
    ''' OrderValueLst is appended. For example, if the first combo maps to colA with rdbFD checked
    ''' and the second maps to colB, the result is "colA DESC,colB". An empty result means no
    ''' sorting. The value "-1" signals a duplicate.
    ''' </summary>
    Private Function getSequence() As String
        Dim strTemp As String = ""

        ' Duplicates are checked only when all three combos are filled. With one combo empty, two
        ' equal fields pass this test and appear twice in the result.
        If cboFOrder.Text.Trim() <> "" And cboSOrder.Text.Trim <> "" And cboWOrder.Text.Trim <> "" Then
            If Trim(cboFOrder.Text) = Trim(cboSOrder.Text) Or Trim(cboWOrder.Text) = Trim(cboSOrder.Text) Or Trim(cboFOrder.Text) = Trim(cboWOrder.Text) Then
                MsgBox("出现两个相同的排序字段！")
                Return "-1"
            End If
        End If

        If Trim(cboFOrder.Text) <> "" Then
            ' OrderLst and OrderValueLst are used as parallel arrays, so the index found in the
            ' first must be valid in the second.
            If Array.IndexOf(OrderLst, Trim(cboFOrder.Text)) > -1 Then
                If strTemp = "" Then
                    strTemp = OrderValueLst(Array.IndexOf(OrderLst, Trim(cboFOrder.Text)))
                Else
                    strTemp = strTemp & "," & OrderValueLst(Array.IndexOf(OrderLst, Trim(cboFOrder.Text)))
                End If
                If strTemp <> "" Then
                    ' DESC attaches to the field just appended, so each field keeps its own
                    ' direction.
                    If rdbFD.Checked = True Then
                        strTemp = strTemp & " DESC"
                    End If
                End If
            Else
                ' An unknown name is reported but skipped, and building continues with the
                ' remaining combos.
                MsgBox("第一排序字段不存在！")
            End If
        End If

        If Trim(cboSOrder.Text) <> "" Then
            If Array.IndexOf(OrderLst, Trim(cboSOrder.Text)) > -1 Then
                If strTemp = "" Then
                    strTemp = OrderValueLst(Array.IndexOf(OrderLst, Trim(cboSOrder.Text)))
                Else
                    strTemp = strTemp & "," & OrderValueLst(Array.IndexOf(OrderLst, Trim(cboSOrder.Text)))
                End If
                If strTemp <> "" Then
                    If rdbSD.Checked = True Then
                        strTemp = strTemp & " DESC"
                    End If
                End If
            Else
                MsgBox("第二排序字段不存在！")
            End If
        End If

        If Trim(cboWOrder.Text) <> "" Then
            If Array.IndexOf(OrderLst, Trim(cboWOrder.Text)) > -1 Then
                If strTemp = "" Then
                    strTemp = OrderValueLst(Array.IndexOf(OrderLst, Trim(cboWOrder.Text)))
                Else
                    strTemp = strTemp & "," & OrderValueLst(Array.IndexOf(OrderLst, Trim(cboWOrder.Text)))
                End If
                If strTemp <> "" Then
                    If rdbWD.Checked = True Then
                        strTemp = strTemp & " DESC"
                    End If
                End If
            Else
                MsgBox("第三排序字段不存在！")
            End If
        End If
        Return strTemp
    End Function
#End Region

#Region "增加项目到选中列表框"
    ''' <summary>
    ''' Maps a stored field key to its Chinese label in lstSequence and ticks the menu item with the
    ''' same name. An unknown key adds nothing. A key passed twice adds its label twice.
    ''' </summary>
    Private Function addToList(ByVal strTemp As String)
        If strTemp = "FactureNo" Then
            lstSequence.Items.Add("制作单号")
            FactureNo.Checked = True
        ElseIf strTemp = "DName" Then
            lstSequence.Items.Add("医生")
            DName.Checked = True
        ElseIf strTemp = "PName" Then
            lstSequence.Items.Add("患者")
            PName.Checked = True
        ElseIf strTemp = "AcceptDate" Then
            lstSequence.Items.Add("收模日期")
            AcceptDate.Checked = True
        ElseIf strTemp = "Remark" Then
            lstSequence.Items.Add("备注")
            Remark.Checked = True
        ElseIf strTemp = "HName" Then
            lstSequence.Items.Add("单位名称")
            HName.Checked = True
        End If
    End Function
#End Region

#Region "改变显示顺序"
    ''' <summary>
    ''' Swaps the selected entry with its neighbour: intKind 0 moves it up and any other value moves
    ''' it down. A list with one entry or none is left unchanged.
    ''' </summary>
    Private Function changeSequence(ByVal intKind As Integer, ByVal lstBox As ListBox)
        If lstBox.Items.Count <= 1 Then
            Exit Function
        End If
        Dim strTemp As String = ""
        If intKind = 0 Then
            ' The top entry cannot move up and the bottom entry cannot move down. With no
            ' selection, SelectedIndex is -1 and this test fails, so nothing moves up.
            If lstBox.SelectedIndex > 0 Then
                ' strTemp holds the neighbour while the selected item is written over it, then the
                ' neighbour is written into the selected slot.
                strTemp = lstBox.Items(lstBox.SelectedIndex - 1)
                lstBox.Items(lstBox.SelectedIndex - 1) = lstBox.SelectedItem
                lstBox.Items(lstBox.SelectedIndex) = strTemp
            End If
        Else
            If lstBox.SelectedIndex < lstBox.Items.Count - 1 Then
                strTemp = lstBox.Items(lstBox.SelectedIndex + 1)
                lstBox.Items(lstBox.SelectedIndex + 1) = lstBox.SelectedItem
                lstBox.Items(lstBox.SelectedIndex) = strTemp
            End If
        End If
    End Function
#End Region

    ''' <summary>
    ''' Hides all six panels first, so only the panel for the chosen entry is visible afterwards. It
    ''' then reloads that panel's saved values, so values edited earlier on that panel but not
    ''' stored are replaced.
    ''' </summary>
    Private Sub lstPar_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPar.SelectedValueChanged
        Try
            Dim X As Integer = 0
            pnlRemind.Visible = False
            pnlBooking.Visible = False
            pnlInput.Visible = False
            pnlSPro.Visible = False
            pnlWorkCount.Visible = False
            pnlSendPrint.Visible = False
            If lstPar.SelectedIndex = 0 Then
                pnlRemind.Visible = True
                RSysRemind()
            ElseIf lstPar.SelectedIndex = 1 Then
                pnlBooking.Visible = True
                RBookingIn()
            ElseIf lstPar.SelectedIndex = 2 Then
                pnlInput.Visible = True
                RInput()
            ElseIf lstPar.SelectedIndex = 3 Then
                pnlSPro.Visible = True
                RProSearch()
            ElseIf lstPar.SelectedItem.ToString = "工作量计算" Then
                pnlWorkCount.Visible = True
                RWorkCount()
            ElseIf lstPar.SelectedItem.ToString = "单据打印设置" Then
                pnlSendPrint.Visible = True
                RSendPrint()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#Region "菜单"
    ''' <summary>
    ''' Errors are swallowed silently, as in every lstSequence menu handler below.
    ''' </summary>
    Private Sub mnuUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUp.Click
        Try
            changeSequence(0, lstSequence)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDown.Click
        Try
            changeSequence(1, lstSequence)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each of these menu items toggles its label in lstSequence and keeps its Checked state
    ''' matching whether the label is listed. Removing a label that is not present does nothing.
    ''' </summary>
    Private Sub FactureNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FactureNo.Click
        Try
            If FactureNo.Checked = True Then
                lstSequence.Items.Remove("制作单号")
                FactureNo.Checked = False
            Else
                lstSequence.Items.Add("制作单号")
                FactureNo.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DName.Click
        Try
            If DName.Checked = True Then
                lstSequence.Items.Remove("医生")
                DName.Checked = False
            Else
                lstSequence.Items.Add("医生")
                DName.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PName.Click
        Try
            If PName.Checked = True Then
                lstSequence.Items.Remove("患者")
                PName.Checked = False
            Else
                lstSequence.Items.Add("患者")
                PName.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AcceptDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AcceptDate.Click
        Try
            If AcceptDate.Checked = True Then
                lstSequence.Items.Remove("收模日期")
                AcceptDate.Checked = False
            Else
                lstSequence.Items.Add("收模日期")
                AcceptDate.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Remark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Remark.Click
        Try
            If Remark.Checked = True Then
                lstSequence.Items.Remove("备注")
                Remark.Checked = False
            Else
                lstSequence.Items.Add("备注")
                Remark.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The three reminder day boxes are enabled only while employee reminders are ticked.
    ''' </summary>
    Private Sub chkEmpRemind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmpRemind.CheckedChanged
        Try
            If chkEmpRemind.Checked = False Then
                txtEmpDay.Enabled = False
                txtPactdate.Enabled = False
                txtHealthDate.Enabled = False
            Else
                txtEmpDay.Enabled = True
                txtPactdate.Enabled = True
                txtHealthDate.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub HName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HName.Click
        Try
            If HName.Checked = True Then
                lstSequence.Items.Remove("单位名称")
                HName.Checked = False
            Else
                ' Unlike the other toggles, HName adds its label only if it is not already listed,
                ' so it never appears twice.
                If lstSequence.Items.IndexOf("单位名称") < 0 Then
                    lstSequence.Items.Add("单位名称")
                End If
                HName.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The bar position panel can be edited only while barcode printing is ticked.
    ''' </summary>
    Private Sub chkPrintBar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintBar.CheckedChanged
        Try
            If chkPrintBar.Checked = True Then
                pnlBarPos.Enabled = True
            Else
                pnlBarPos.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for menu items attached to it at run time. It ticks
    ''' the clicked item and adds its text to lstEnterSeq, or selects the existing entry if that
    ''' text is already listed.
    ''' </summary>
    Private Sub ctmEnterSeq_ShowText(ByVal sender As Object, ByVal e As System.EventArgs)
        DirectCast(sender, System.Windows.Forms.MenuItem).Checked = True
        ' The lookup uses the trimmed text, but the untrimmed text is added below. Text with
        ' surrounding spaces is therefore never found and is added again on each click.
        Dim index As Integer = lstEnterSeq.Items.IndexOf(DirectCast(sender, System.Windows.Forms.MenuItem).Text.Trim())
        If index < 0 Then
            lstEnterSeq.Items.Add(DirectCast(sender, System.Windows.Forms.MenuItem).Text)
            mnuDel.Enabled = True
            mnuClear.Enabled = True
            ' Moving an entry needs at least two entries, so the up and down commands are enabled
            ' only from the second entry on.
            If lstEnterSeq.Items.Count > 1 Then
                mnuPre.Enabled = True
                mnuBack.Enabled = True
            End If
        Else
            lstEnterSeq.SetSelected(index, True)
        End If
    End Sub

#Region "左右移动"
    ''' <summary>
    ''' Moves the selected lstEnterSeq entry one place up by removing it and inserting it earlier,
    ''' then selects it again.
    ''' </summary>
    Private Sub MoveUp()
        Dim strTemp As String
        Dim intTemp As Integer

        If lstEnterSeq.SelectedIndex < 0 Then
            Exit Sub
        End If


        If lstEnterSeq.SelectedIndex = 0 Then Return

        intTemp = lstEnterSeq.SelectedIndex
        strTemp = lstEnterSeq.SelectedItem

        ' Example: in [A,B,C] with C selected (index 2), removal gives [A,B] and inserting at 1
        ' gives [A,C,B]. Index 1 is then selected.
        lstEnterSeq.Items.RemoveAt(intTemp)

        lstEnterSeq.Items.Insert(intTemp - 1, strTemp)

        lstEnterSeq.SetSelected(intTemp - 1, True)
    End Sub

    ''' <summary>
    ''' Moves the selected entry one place down in the same way.
    ''' </summary>
    Private Sub MoveDown()
        Dim strTemp As String
        Dim intTemp As Integer

        If lstEnterSeq.SelectedIndex < 0 Then
            Exit Sub
        End If

        intTemp = lstEnterSeq.SelectedIndex
        strTemp = lstEnterSeq.SelectedItem


        ' The last entry is checked before removal, because after RemoveAt an insert at intTemp +
        ' 1 would be past the end of the list.
        If intTemp = lstEnterSeq.Items.Count - 1 Then
            Return
        End If

        lstEnterSeq.Items.RemoveAt(intTemp)

        lstEnterSeq.Items.Insert(intTemp + 1, strTemp)

        lstEnterSeq.SetSelected(intTemp + 1, True)
    End Sub


    Private Sub mnuPre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPre.Click
        Try
            MoveUp()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Try
            MoveDown()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empties lstEnterSeq and unticks every context-menu item, then disables all four list
    ''' commands, because an empty list has nothing to move or remove.
    ''' </summary>
    Private Sub mnuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        Try
            lstEnterSeq.Items.Clear()
            For i As Integer = 0 To ctmEnterSeq.MenuItems.Count - 1
                If ctmEnterSeq.MenuItems(i).Checked = True Then
                    ctmEnterSeq.MenuItems(i).Checked = False
                End If
            Next
            mnuPre.Enabled = False
            mnuBack.Enabled = False
            mnuDel.Enabled = False
            mnuClear.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Removes only the selected entry and unticks the context-menu item whose trimmed text matches
    ''' it.
    ''' </summary>
    Private Sub mnuClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClear.Click
        Try
            If lstEnterSeq.SelectedIndex < 0 Then
                Exit Sub
            End If
            For i As Integer = 0 To ctmEnterSeq.MenuItems.Count - 1
                If Trim(lstEnterSeq.SelectedItem) = Trim(ctmEnterSeq.MenuItems(i).Text) Then
                    ctmEnterSeq.MenuItems(i).Checked = False
                End If
            Next
            lstEnterSeq.Items.RemoveAt(lstEnterSeq.SelectedIndex)
            ' Sets the commands by the remaining count: none disables all four, one leaves only
            ' the two remove commands, and two or more enable all four, the same rule
            ' ctmEnterSeq_ShowText uses when adding.
            If lstEnterSeq.Items.Count = 0 Then
                mnuPre.Enabled = False
                mnuBack.Enabled = False
                mnuDel.Enabled = False
                mnuClear.Enabled = False
            ElseIf lstEnterSeq.Items.Count = 1 Then
                mnuPre.Enabled = False
                mnuBack.Enabled = False
                mnuDel.Enabled = True
                mnuClear.Enabled = True
            Else
                mnuPre.Enabled = True
                mnuBack.Enabled = True
                mnuDel.Enabled = True
                mnuClear.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
End Class
