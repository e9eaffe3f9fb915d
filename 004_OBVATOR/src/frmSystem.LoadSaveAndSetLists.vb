'系统设置：窗体加载、参数页切换、按页保存、关闭；质检内容、废料、职位、直出工序、消毒、过程质检工序、合金与供应商评价的列表
Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    '参数页（页内面板名 → 列表中的名称）
    Private ReadOnly dicParName As New Dictionary(Of String, String) From {
        {"pnlBooking", "订单录入"}, {"pnlOutSet", "出库设置"}, {"pnlReDoReason", "返工设置"}, {"pnlProcedure", "工序设置"},
        {"pnlToothPro", "加工属性"}, {"pnlComInfo", "公司信息"}, {"pnlProduce", "生产流程"}, {"pnlContrast", "文字对照"},
        {"pnlCustom", "客户和人员"}, {"pnlAskDelay", "延期待问"}, {"pnlMQC", "过程质检"}, {"PlnAsk", "封蜡问题"},
        {"gpbKindAndFactor", "工种系数"}, {"pnlIP", "图片位置"}, {"Panel1", "入厂质检"}, {"Panel3", "设计单"},
        {"PanelWarehouse", "返工与库房"}, {"Panel4", "必须完成工序"}, {"Panel2", "客户区管理"}, {"pnlNetOrder", "网络订单"},
        {"Panel5", "消毒设置"}, {"QCPanel", "质检内容"}, {"ProviderJudgePanel", "供应商评价"}, {"plnWasteSteel", "废料处理"},
        {"plnDuty", "合金设置"}}

    Private Sub frmSystem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Top takes a quarter of the spare height and Left half the spare width of sizePForm,
            ' so the form sits centred horizontally and high up. For example, a 1200×800 sizePForm
            ' and a 1000×600 form give Left = 100 and Top = 50; fractional results are rounded
            ' when assigned.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2

            ' lstPar is rebuilt in TabPages order, so item i always names tab i, and
            ' lstPar_SelectedIndexChanged relies on that one-to-one index to switch pages.
            lstPar.Items.Clear()
            For Each tp As TabPage In tabSet.TabPages
                ' The lookup key is the tab's current text, not the name of its panel. Tabs whose
                ' text is not a key keep their text, and both cases are listed.
                If dicParName.ContainsKey(tp.Text) Then tp.Text = dicParName(tp.Text)
                lstPar.Items.Add(tp.Text)
            Next

            ' All loaders share one Try, so an exception in any of them skips the loaders after it
            ' and leaves lstPar with no selection.
            GetBooking()
            getCapInfo()
            getCPKind()
            getContrast()
            getCustomSet()
            getToothPro()
            getWareOut()
            getReDoReason()
            getAskDelayContent()
            getAskContent()
            GetNetOrder()
            ' FillCmbInQC clears and refills cmbInQC, cboDirectOut, cboQCPerson and
            ' cboAuditorPerson, and it runs before getListSet loads lstDirectOut. Filling items
            ' sets no selection, so cboDirectOut_SelectedIndexChanged adds nothing here.
            FillCmbInQC()
            getListSet()
            getDodSet()

            ' Setting index 0 raises lstPar_SelectedIndexChanged, which shows the first tab. With
            ' no tab pages the list is empty, so this throws and the Catch below reports it.
            lstPar.SelectedIndex = 0
            Me.ActiveControl = lstPar
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "frmSystem_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmSystem_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' blnSystem is cleared after the form closes, whether through cmdClose or any other way of
        ' closing.
        blnSystem = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub lstPar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPar.SelectedIndexChanged
        ' And evaluates both sides, but both are plain comparisons. An index of -1 (no selection)
        ' or one past the last tab leaves the current tab unchanged.
        If lstPar.SelectedIndex >= 0 And lstPar.SelectedIndex < tabSet.TabPages.Count Then tabSet.SelectedIndex = lstPar.SelectedIndex
    End Sub

    '当前页的面板名
    Private Function CurrentParPanel() As String
        ' cmdSave_Click dispatches on this result. The empty string for a missing or empty tab
        ' falls into its Case Else. Only Controls(0) is looked at, so changing which control comes
        ' first on a tab changes which save branch runs.
        If tabSet.SelectedTab Is Nothing OrElse tabSet.SelectedTab.Controls.Count = 0 Then Return ""
        Return tabSet.SelectedTab.Controls(0).Name
    End Function

    '保存当前页的设置；列表类的设置在修改时已即时保存
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Several panels share one save routine, for example pnlBooking, pnlIP and Panel3 all
            ' go through saveBookingIn.
            Select Case CurrentParPanel()
                Case "pnlBooking", "pnlIP", "Panel3"
                    saveBookingIn()
                Case "pnlComInfo"
                    SaveCompanyInfo()
                Case "pnlProduce", "Panel4"
                    SaveProcceInfo()
                Case "pnlContrast"
                    SaveContrast()
                Case "pnlToothPro", "pnlProcedure"
                    saveToothPro()
                Case "pnlReDoReason", "PanelWarehouse"
                    saveReason()
                Case "gpbKindAndFactor"
                    SaveDodSet()
                Case "PlnAsk"
                    getAskContent(1)
                Case "Panel1"
                    SaveInQC(cmbInQC.Text)
                    ' The delete and the insert run as one batch, so a save leaves a single
                    ' QCPerson row, which is the row FillCmbInQC reads back into the two person
                    ' boxes.
                    ParamExecute("delete from SystemSet where Kind='QCPerson' insert into SystemSet (Kind,Value1,Value2) values ('QCPerson',@p0,@p1)", cboQCPerson.Text, cboAuditorPerson.Text)
                    showMSG("保存成功！", msgStyle.sysOK)
                Case "pnlOutSet"
                    ' WareOutKind keeps the outbound mode index in Value1 and the two checkboxes
                    ' as "1" or "0" in Value2 and Value4. Math.Max turns a missing selection (-1)
                    ' into 0, and index 2 is saved as "2". The previous rows are deleted first, so
                    ' each kind keeps one row.
                    ParamExecute("delete from SystemSet where Kind in ('WareOutKind','WHApplayPrint')" &
                                 " insert into SystemSet (Kind,Value1,Value2,Value4) values ('WareOutKind',@p0,@p1,@p2)" &
                                 " insert into SystemSet (Kind,Value1,Value2) values ('WHApplayPrint',@p3,@p4)",
                                 CStr(Math.Max(cboOutKind.SelectedIndex, 0)), IIf(chkAverage.Checked, "1", "0"), IIf(chknoWarehouse.Checked, "1", "0"),
                                 IIf(chkWHPrintDetail.Checked, "1", "0"), IIf(chkWHPrintSum.Checked, "1", "0"))
                    showMSG("保存成功！", msgStyle.sysOK)
                Case "pnlNetOrder", "Panel5"
                    ' An empty disinfect time passes and is saved as empty. Any other non-numeric
                    ' text stops the save before the delete runs, so the stored settings stay as
                    ' they were.
                    If txtDisinfectTime.Text.Trim <> "" AndAlso Not IsNumeric(txtDisinfectTime.Text) Then
                        MsgBox("请输入正确的数字！")
                        txtDisinfectTime.Focus()
                        Exit Sub
                    End If
                    ' DisinfectDept rows hold the department's ID in PID, with Value1 '1' for the
                    ' input side and '2' for the output side; getListSet joins on PID to read the
                    ' names back. Each insert…select writes no row when the name matches no Dept
                    ' row. The password is the only value saved without trimming.
                    ParamExecute("delete from SystemSet where Kind in ('ThreeShapeFTP','DisinfectTime','DisinfectDept')" &
                                 " insert into SystemSet (Kind,Value1,Value2,Value4) values ('ThreeShapeFTP',@p0,@p1,@p2)" &
                                 " insert into SystemSet (Kind,Value1) values ('DisinfectTime',@p3)" &
                                 " insert into SystemSet (Kind,Value1,PID) select 'DisinfectDept','1',ID from Dept where Name=@p4" &
                                 " insert into SystemSet (Kind,Value1,PID) select 'DisinfectDept','2',ID from Dept where Name=@p5",
                                 txtFTPAddress.Text.Trim, txtFTPUser.Text.Trim, txtFTPPassword.Text, txtDisinfectTime.Text.Trim, cboInputDisinfect.Text, cboOutputDisinfect.Text)
                    showMSG("保存成功！", msgStyle.sysOK)
                Case "pnlMQC"
                    ' Each department left in lstWorkDept gets ISQC=0 and each one in lstMQCDept
                    ' gets ISQC=1, one statement per item. The moves made with cmdAddDept and the
                    ' related buttons reach the database only here.
                    For Each strDept As String In lstWorkDept.Items
                        ParamExecute("update Dept set ISQC=0 where Name=@p0", strDept)
                    Next
                    For Each strDept As String In lstMQCDept.Items
                        ParamExecute("update Dept set ISQC=1 where Name=@p0", strDept)
                    Next
                    ParamExecute("delete from SystemSet where Kind='SellDept' insert into SystemSet (Kind,Value1) values ('SellDept',@p0)", cboSellDept.Text)
                    showMSG("保存成功！", msgStyle.sysOK)
                Case "plnDuty"
                    ' All UpLoadHeJin and UpLoadCiFen rows are deleted, then one row is inserted
                    ' per list item in list order. An exception stops the loop and keeps only the
                    ' rows already inserted.
                    ParamExecute("delete from SystemSet where Kind in ('UpLoadHeJin','UpLoadCiFen')")
                    For Each strName As String In ListHeJin.Items
                        ParamExecute("insert into SystemSet (Kind,Value1) values ('UpLoadHeJin',@p0)", strName)
                    Next
                    For Each strName As String In ListCiFen.Items
                        ParamExecute("insert into SystemSet (Kind,Value1) values ('UpLoadCiFen',@p0)", strName)
                    Next
                    showMSG("保存成功！", msgStyle.sysOK)
                ' No save branch exists for this panel, so only the message is shown.
                Case Else
                    showMSG("本页的设置在修改时已保存！", msgStyle.sysOK)
            End Select
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSystem", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    '设计器中各下拉框的选项
    Private Sub InitComboItems()
        ' The position of each option is its index, and some indexes are stored directly, for
        ' example cboOutKind's index in WareOutKind. cboPicSave's second option is the text
        ' cboPicSave_SelectedValueChanged compares with to show pnlIP. AddRange does not clear
        ' first, so a second call would duplicate every option.
        cboBookingNO.Items.AddRange(New Object() {"手工录入订单号", "自动生成订单号"})
        cboPriced.Items.AddRange(New Object() {"手工录入实付金额", "实付金额等于应付金额"})
        cboProPriceKind.Items.AddRange(New Object() {"报价", "实价", "报价和实价"})
        cboOutKind.Items.AddRange(New Object() {"按入库先后出库", "按失效日期出库", "按生产日期出库"})
        cboBoxColorTime.Items.AddRange(New Object() {"收模时间", "发货时间", "试戴时间", "完成时间"})
        cboBoxColorDay.Items.AddRange(New Object() {"星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六"})
        cboAutoRemark.Items.AddRange(New Object() {"订单录入", "制作流程", "质检发货", "返工录入", "延期待问", "订单查询", "订单照片"})
        cboSendFinishTime.Items.AddRange(New Object() {"发货时间", "完成时间"})
        cboPicSave.Items.AddRange(New Object() {"数据库", "远程服务硬盘", "本机硬盘"})
        cboCoderKind.Items.AddRange(New Object() {"不强制", "客户强制", "产品选择订单", "客户订单随机分配"})
        cboMaterial.Items.AddRange(New Object() {"不显示", "显示"})
        cboProceReDoSet.Items.AddRange(New Object() {"不处理", "返工从头开始", "返工从当前工序开始", "返工由操作员选择工序"})
        cboDealUnfinishRecord.Items.AddRange(New Object() {"设为完成（当前时间）", "清除未完成记录", "设为完成（服务器时间）"})
        cboDateKind.Items.AddRange(New Object() {"按收模时间", "按完成时间", "按发货时间"})
        cboMQCclass.Items.AddRange(New Object() {"烤瓷", "铸造冠", "活动"})
    End Sub

    '质检内容、废料、职位、直出工序、消毒、过程质检工序、合金、供应商评价的列表
    Private Sub getListSet()
        ' The SystemSet lists below are ordered by ID, so they appear in the order their rows were
        ' inserted.
        ResultToCBO(KindComboBox, "select distinct Kind from PJ where Isnull(IsDelete,0)=0 and Isnull(Kind,'')<>''", 1)
        LoadQCPJ()
        ResultToList(ListBoxWasteName, "select Value1 from SystemSet where Kind='WasteName' order by ID")
        ResultToList(ListBoxWasteReason, "select Value1 from SystemSet where Kind='WasteReason' order by ID")
        ResultToList(ListBoxDealMethod, "select Value1 from SystemSet where Kind='WasteDealMethod' order by ID")
        ResultToCBO(cboDuty, "select distinct DutyName from Duty where Isnull(DutyName,'')<>''", 0)
        ResultToList(DutyListBox, "select Value1 from SystemSet where Kind='UpDutyInfo' order by ID")
        ResultToList(lstDirectOut, "select Value1 from SystemSet where Kind='DirectOut' order by ID")
        ResultToCBO(cboMainMaterial, "select Name from MaterialSet order by Name", 0)
        ResultToList(lstMainMaterial, "select Value1 from SystemSet where Kind='MainMaterial' order by ID")
        txtDisinfectTime.Text = GetFirstRecord("select Value1 from SystemSet where Kind='DisinfectTime'", 0, 0)
        ResultToCBO(cboInputDisinfect, "select Name from Dept where Isnull(IsExist,0)=0 order by Dorder", 0)
        ResultToCBO(cboOutputDisinfect, "select Name from Dept where Isnull(IsExist,0)=0 order by Dorder", 0)
        ' The saved department names are assigned as Text after the two boxes are filled. An empty
        ' result leaves the box showing no department.
        cboInputDisinfect.Text = GetFirstRecord("select d.Name from SystemSet s join Dept d on s.PID=d.ID where s.Kind='DisinfectDept' and s.Value1='1'", 0, 0)
        cboOutputDisinfect.Text = GetFirstRecord("select d.Name from SystemSet s join Dept d on s.PID=d.ID where s.Kind='DisinfectDept' and s.Value1='2'", 0, 0)
        ' Active departments are split by ISQC: NULL or any value other than 1 goes to
        ' lstWorkDept, exactly 1 goes to lstMQCDept. Saving pnlMQC writes this split back.
        ResultToList(lstWorkDept, "select Name from Dept where Isnull(IsExist,0)=0 and Isnull(ISQC,0)<>1 order by Dorder")
        ResultToList(lstMQCDept, "select Name from Dept where Isnull(IsExist,0)=0 and ISQC=1 order by Dorder")
        ResultToCBO(cbokindProduct, "select distinct Kind from PJ where Isnull(Kind,'')<>''", 1)
        ResultToList(listAllProduct, "select distinct Name from PJ order by Name ")
        ResultToList(ListHeJin, "select Value1 from SystemSet where Kind='UpLoadHeJin' order by ID")
        ResultToList(ListCiFen, "select Value1 from SystemSet where Kind='UpLoadCiFen' order by ID")
        ResultToList(ProviderJudgeListBox, "select Value1 from SystemSet where Kind='ProviderJudge' order by ID")
    End Sub

#Region "质检内容"
    Private Sub LoadQCPJ()
        ' An empty kind or the catch-all option lists every undeleted PJ name; any other text
        ' filters on Kind. Appending "" turns a DBNull into an empty string.
        Dim dt As DataTable = ParamTable("select distinct Name from PJ where Isnull(IsDelete,0)=0 and (@p0='' or @p0='全部' or Kind=@p0) order by Name", KindComboBox.Text)
        AllListBox.Items.Clear()
        For Each dr As DataRow In dt.Rows
            AllListBox.Items.Add(dr(0) & "")
        Next
        ' QCListBox lists only the materials that already have QCContent rows. The content list is
        ' emptied because neither material list has a selection after reloading.
        ResultToList(QCListBox, "select distinct Value1 from SystemSet where Kind='QCContent' order by Value1")
        QCContentListBox.Items.Clear()
    End Sub

    Private Sub KindComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KindComboBox.SelectedIndexChanged
        Try
            LoadQCPJ()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '选中材料：列出其质检内容
    Private Sub QCListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QCListBox.SelectedIndexChanged, AllListBox.SelectedIndexChanged
        ' Both material lists share this handler. Clearing the other list raises this handler
        ' again for that list; it exits at the Nothing check, so at most one list keeps a
        ' selection.
        Try
            Dim lst As ListBox = sender
            If lst.SelectedItem Is Nothing Then Exit Sub
            If lst Is AllListBox Then QCListBox.ClearSelected() Else AllListBox.ClearSelected()
            QCContentListBox.Items.Clear()
            For Each dr As DataRow In ParamTable("select Value2 from SystemSet where Kind='QCContent' and Value1=@p0 order by ID", lst.SelectedItem.ToString).Rows
                QCContentListBox.Items.Add(dr(0) & "")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function QCPJName() As String
        ' QCListBox wins when both lists have a selection; an empty string means no material is
        ' chosen.
        If QCListBox.SelectedItem IsNot Nothing Then Return QCListBox.SelectedItem.ToString
        If AllListBox.SelectedItem IsNot Nothing Then Return AllListBox.SelectedItem.ToString
        Return ""
    End Function

    Private Sub QCContentListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QCContentListBox.SelectedIndexChanged
        If QCContentListBox.SelectedItem IsNot Nothing Then QCContentTextBox.Text = QCContentListBox.SelectedItem.ToString
    End Sub

    Private Sub QCContentTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QCContentTextBox.KeyUp
        ' Enter reuses the add logic, so the keyboard and the button apply the same checks.
        If e.KeyCode = Keys.Enter Then AddQCButton_Click(sender, e)
    End Sub

    Private Sub AddQCButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddQCButton.Click
        Try
            Dim strPJ As String = QCPJName()
            If strPJ = "" Then
                MsgBox("请选择材料！")
                Exit Sub
            End If
            ' Blank text, and text already listed for the current material, are skipped. The check
            ' and the insert both use the trimmed text.
            If QCContentTextBox.Text.Trim = "" Or QCContentListBox.Items.Contains(QCContentTextBox.Text.Trim) Then Exit Sub
            ParamExecute("insert into SystemSet (Kind,Value1,Value2) values ('QCContent',@p0,@p1)", strPJ, QCContentTextBox.Text.Trim)
            QCContentListBox.Items.Add(QCContentTextBox.Text.Trim)
            ' After its first content line, a material picked from AllListBox is also added to
            ' QCListBox, matching what LoadQCPJ would show on the next reload.
            If Not QCListBox.Items.Contains(strPJ) Then QCListBox.Items.Add(strPJ)
            QCContentTextBox.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystem", "AddQCButton_Click", ex.Message)
        End Try
    End Sub

    Private Sub DelQCButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DelQCButton.Click, mnuQCContentDel.Click
        Try
            If QCContentListBox.SelectedItem Is Nothing Then Exit Sub
            ' Every row with this material and content text is deleted, including repeated rows.
            ParamExecute("delete from SystemSet where Kind='QCContent' and Value1=@p0 and Value2=@p1", QCPJName(), QCContentListBox.SelectedItem.ToString)
            QCContentListBox.Items.Remove(QCContentListBox.SelectedItem)
            QCContentTextBox.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystem", "DelQCButton_Click", ex.Message)
        End Try
    End Sub
#End Region

#Region "废料处理：名称、原因、处理方式（回车添加）"
    Private Sub AddWasteItem(ByVal txt As TextBox, ByVal lst As ListBox, ByVal strKind As String, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' Any key other than Enter returns here, so typing does nothing until Enter. Text that
            ' trims to blank is ignored.
            If e.KeyCode <> Keys.Enter Or txt.Text.Trim = "" Then Exit Sub
            ' Duplicates are checked against the trimmed text and reported to the user instead of
            ' being skipped silently.
            If lst.Items.IndexOf(txt.Text.Trim) >= 0 Then
                MsgBox("【" & txt.Text.Trim & "】已经存在！")
                Exit Sub
            End If
            ParamExecute("insert into SystemSet (Kind,Value1) values (@p0,@p1)", strKind, txt.Text.Trim)
            lst.Items.Add(txt.Text.Trim)
            txt.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtWasteName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWasteName.KeyDown
        AddWasteItem(txtWasteName, ListBoxWasteName, "WasteName", e)
    End Sub

    Private Sub txtWasteReason_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWasteReason.KeyDown
        AddWasteItem(txtWasteReason, ListBoxWasteReason, "WasteReason", e)
    End Sub

    Private Sub txtDealMethod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDealMethod.KeyDown
        AddWasteItem(txtDealMethod, ListBoxDealMethod, "WasteDealMethod", e)
    End Sub

    Private Sub ListBoxWasteName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxWasteName.SelectedIndexChanged
        ' Clicking an entry copies it into the text box; pressing Enter on it unchanged then
        ' reaches the duplicate warning, so it is not stored twice.
        If ListBoxWasteName.SelectedItem IsNot Nothing Then txtWasteName.Text = ListBoxWasteName.SelectedItem.ToString
    End Sub
#End Region

#Region "直出工序、消毒主材、过程质检工序、供应商评价"
    '把 item 作为 Kind=strKind 的一项存入 SystemSet 并列入 lst；已列出的不再存
    Private Sub AddSetItem(ByVal lst As ListBox, ByVal strKind As String, ByVal item As Object)
        Try
            ' A combo box passes Nothing when its selection is cleared. An item already in the
            ' list is neither stored nor listed again.
            If item Is Nothing OrElse lst.Items.IndexOf(item) >= 0 Then Exit Sub
            ParamExecute("insert into SystemSet (Kind,Value1) values (@p0,@p1)", strKind, item.ToString)
            lst.Items.Add(item)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '删去 lst 选中的项和它在 SystemSet 里 Kind=strKind 的记录
    Private Sub RemoveSetItem(ByVal lst As ListBox, ByVal strKind As String)
        Try
            If lst.SelectedItem Is Nothing Then Exit Sub
            ' Every row of this kind with the selected text is deleted, not just one.
            ParamExecute("delete from SystemSet where Kind=@p0 and Value1=@p1", strKind, lst.SelectedItem.ToString)
            lst.Items.Remove(lst.SelectedItem)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboDirectOut_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDirectOut.SelectedIndexChanged
        ' cboDirectOut holds the QC departments loaded by FillCmbInQC. Picking the index that is
        ' already selected raises no event, so it adds nothing.
        AddSetItem(lstDirectOut, "DirectOut", cboDirectOut.SelectedItem)
    End Sub

    Private Sub lstDirectOut_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDirectOut.MouseUp
        If e.Button = MouseButtons.Right Then RemoveSetItem(lstDirectOut, "DirectOut")
    End Sub

    Private Sub cboMainMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMainMaterial.SelectedIndexChanged
        AddSetItem(lstMainMaterial, "MainMaterial", cboMainMaterial.SelectedItem)
    End Sub

    Private Sub lstMainMaterial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMainMaterial.MouseUp
        If e.Button = MouseButtons.Right Then RemoveSetItem(lstMainMaterial, "MainMaterial")
    End Sub

    '过程质检工序：从全部工序移入/移出，保存时写 Dept.ISQC
    Private Sub cmdAddDept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddDept.Click
        If lstWorkDept.SelectedItem Is Nothing Then Exit Sub
        ' The item is added to the target list before it is removed from the source list. Nothing
        ' is written here; ISQC changes only when pnlMQC is saved.
        lstMQCDept.Items.Add(lstWorkDept.SelectedItem)
        lstWorkDept.Items.Remove(lstWorkDept.SelectedItem)
    End Sub

    Private Sub cmdDelDept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelDept.Click
        If lstMQCDept.SelectedItem Is Nothing Then Exit Sub
        lstWorkDept.Items.Add(lstMQCDept.SelectedItem)
        lstMQCDept.Items.Remove(lstMQCDept.SelectedItem)
    End Sub

    Private Sub cmdAddAllDept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddAllDept.Click
        ' The source list is cleared only after the loop, so its collection does not change during
        ' the For Each.
        For Each obj As Object In lstWorkDept.Items
            lstMQCDept.Items.Add(obj)
        Next
        lstWorkDept.Items.Clear()
    End Sub

    Private Sub cmdDelAllDept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelAllDept.Click
        For Each obj As Object In lstMQCDept.Items
            lstWorkDept.Items.Add(obj)
        Next
        lstMQCDept.Items.Clear()
    End Sub

    Private Sub ProviderJudgeTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ProviderJudgeTextBox.KeyUp
        Try
            ' Works like AddWasteItem but on KeyUp, and it skips duplicates without a message.
            If e.KeyCode <> Keys.Enter Or ProviderJudgeTextBox.Text.Trim = "" Then Exit Sub
            If ProviderJudgeListBox.Items.IndexOf(ProviderJudgeTextBox.Text.Trim) >= 0 Then Exit Sub
            ParamExecute("insert into SystemSet (Kind,Value1) values ('ProviderJudge',@p0)", ProviderJudgeTextBox.Text.Trim)
            ProviderJudgeListBox.Items.Add(ProviderJudgeTextBox.Text.Trim)
            ProviderJudgeTextBox.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuProInfoDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProInfoDel.Click
        RemoveSetItem(ProviderJudgeListBox, "ProviderJudge")
    End Sub
#End Region

End Class
