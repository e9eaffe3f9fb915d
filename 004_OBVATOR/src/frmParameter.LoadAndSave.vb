' Loads and saves this settings form's options in set.xml. On load, the form positions itself and
' fills two lookup tables between the enter-sequence menu labels and control names. It then reads
' the saved order-entry and product-entry sequences back into lstEnterSeq and into the checked
' state of the context menu. Saving picks a routine by the selected settings page; that routine
' checks the page's controls, packs each value into a "Section*Key*Value" string and passes the
' whole list to SaveAllXml. The success message appears only when SaveAllXml returns True, and the
' lookup tables must be filled before the saved sequence is read.
Imports DentalLibrary.xmlfile

Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

#Region "   设置项以及单元格项设置   "
    ''' <summary>
    ''' Maps each context-menu label to its control name. Each label must match its menu item's text
    ''' exactly, because saving looks up the checked item's text here. The 牙位 entry names four text
    ''' boxes joined by "|". That value has no comma, so it stays one key when load splits the saved
    ''' sequence on commas.
    ''' </summary>
    Private Sub InitMenuItemToValue()
        'textbox：txt
        'combobox: cbo
        MenuItemValue.Add("制作单号", "txtID")
        MenuItemValue.Add("盒号", "txtBoxNo")
        MenuItemValue.Add("医院名称", "cboHName")
        MenuItemValue.Add("地区", "txtArea")
        MenuItemValue.Add("医生姓名", "cboDoctor")
        MenuItemValue.Add("患者姓名", "txtPName")
        MenuItemValue.Add("性别", "cboSex")
        MenuItemValue.Add("年龄", "txtAge")
        MenuItemValue.Add("订单类型", "cboProKind")
        MenuItemValue.Add("收模时间", "dtpStart")
        MenuItemValue.Add("预交货时间", "dtpEnd")
        MenuItemValue.Add("盒子颜色", "cboBoxColor")
        MenuItemValue.Add("业务", "cboSalesMan")
        MenuItemValue.Add("试戴类型", "cboMQuality")
        MenuItemValue.Add("制作完成", "dtpFinish")
        MenuItemValue.Add("实际发货", "dtpSendTime")
        MenuItemValue.Add("付款类型", "cboCPayKind")
        MenuItemValue.Add("备注", "txtRemark")
        MenuItemValue.Add("客户单号", "txtCustomNum")
        MenuItemValue.Add("模型数量", "txtModleNum")
        MenuItemValue.Add("金属边", "cboEdge")
        MenuItemValue.Add("大类", "cboKind")
        MenuItemValue.Add("义齿", "ExCbo")
        MenuItemValue.Add("材料", "cboMaterial1")
        MenuItemValue.Add("颜色", "cboColor")
        MenuItemValue.Add("说明", "txtDetailInfo")
        MenuItemValue.Add("牙位", "txtYSH|txtZSH|txtZX|txtYX")
    End Sub
    ''' <summary>
    ''' Reverse of the table above. Load uses it to turn each stored control name back into the
    ''' label shown in lstEnterSeq, so the two tables must change together or a saved sequence will
    ''' not load back.
    ''' </summary>
    Private Sub InitValueToMenuItem()
        ValueMenuItem.Add("txtID", "制作单号")
        ValueMenuItem.Add("txtBoxNo", "盒号")
        ValueMenuItem.Add("cboHName", "医院名称")
        ValueMenuItem.Add("txtArea", "地区")
        ValueMenuItem.Add("cboDoctor", "医生姓名")
        ValueMenuItem.Add("txtPName", "患者姓名")
        ValueMenuItem.Add("cboSex", "性别")
        ValueMenuItem.Add("txtAge", "年龄")
        ValueMenuItem.Add("cboProKind", "订单类型")
        ValueMenuItem.Add("dtpStart", "收模时间")
        ValueMenuItem.Add("dtpEnd", "预交货时间")
        ValueMenuItem.Add("cboBoxColor", "盒子颜色")
        ValueMenuItem.Add("cboSalesMan", "业务")
        ValueMenuItem.Add("cboMQuality", "试戴类型")
        ValueMenuItem.Add("dtpFinish", "制作完成")
        ValueMenuItem.Add("dtpSendTime", "实际发货")
        ValueMenuItem.Add("cboCPayKind", "付款类型")
        ValueMenuItem.Add("txtRemark", "备注")
        ValueMenuItem.Add("txtCustomNum", "客户单号")
        ValueMenuItem.Add("txtModleNum", "模型数量")
        ValueMenuItem.Add("cboEdge", "金属边")
        ValueMenuItem.Add("cboKind", "大类")
        ValueMenuItem.Add("ExCbo", "义齿")
        ValueMenuItem.Add("cboMaterial1", "材料")
        ValueMenuItem.Add("cboColor", "颜色")
        ValueMenuItem.Add("txtDetailInfo", "说明")
        ValueMenuItem.Add("txtYSH|txtZSH|txtZX|txtYX", "牙位")
    End Sub
    Private Sub frmParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the form across sizePForm and places it a quarter of the spare height down.
            ' For example, a parent 800 high and a form 400 high give Top = (800 - 400) / 4 = 100.
            Me.Top = CInt((sizePForm.Height - Me.Height) / 4)
            Me.Left = CInt((sizePForm.Width - Me.Width) / 2)

            '加载Set.xml文档
            xmlInfo.Load(Application.StartupPath & "\set.xml")
            initFrm()

            Me.lstPar.SelectedIndex = 0
            Me.ActiveControl = Me.lstPar

            '为菜单的项注册事件
            For item As Integer = 5 To ctmEnterSeq.MenuItems.Count - 1
                AddHandler ctmEnterSeq.MenuItems(item).Click, AddressOf ctmEnterSeq_ShowText
            Next


            '添加菜单项
            InitMenuItemToValue()
            InitValueToMenuItem()

            '初始化回车键
            setxml = New DentalLibrary.xmlfile.SaveXmlFile(Application.StartupPath & "\set.xml")
            ' If setxml has no file path, the enter-sequence list stays empty, although the lookup
            ' tables are already filled.
            If setxml.getxmlfilepath Is Nothing Then Exit Sub

            Dim strEnterKey As String
            Dim arrEnterKey() As String
            '如需再加入工艺录入则添加在后面
            '加入工艺录入之后
            If setxml.ReadXmlNodeValue("ProductEnterSeq", "ProductEnterValue").ToString.Trim <> "" Then
                If setxml.ReadXmlNodeValue("OrderEnterSeq", "OrderEnterValue").ToString.Trim <> "" Then
                    strEnterKey = setxml.ReadXmlNodeValue("OrderEnterSeq", "OrderEnterValue").ToString.Trim & "," & setxml.ReadXmlNodeValue("ProductEnterSeq", "ProductEnterValue").ToString.Trim
                Else
                    strEnterKey = setxml.ReadXmlNodeValue("ProductEnterSeq", "ProductEnterValue").ToString.Trim
                End If
            Else
                If setxml.ReadXmlNodeValue("OrderEnterSeq", "OrderEnterValue").ToString.Trim <> "" Then
                    strEnterKey = setxml.ReadXmlNodeValue("OrderEnterSeq", "OrderEnterValue").ToString.Trim
                Else
                    strEnterKey = ""
                End If
            End If

            If Trim(strEnterKey) <> "" Then
                arrEnterKey = strEnterKey.Split(","c)

                '将回车顺序显示在ListBox中
                For i As Integer = 0 To arrEnterKey.Length - 1
                    lstEnterSeq.Items.Add(ValueMenuItem.Item(arrEnterKey(i)))
                    ' Ticks every menu item whose trimmed text equals the label, so the menu shows
                    ' which fields are already in the sequence.
                    For m As Int16 = 0 To CShort(ctmEnterSeq.MenuItems.Count - 1)
                        If Trim(ValueMenuItem.Item(arrEnterKey(i))) = Trim(ctmEnterSeq.MenuItems(m).Text) Then
                            ctmEnterSeq.MenuItems(m).Checked = True
                        End If
                    Next
                Next

                '使固定菜单可操作
                If lstEnterSeq.Items.Count = 1 Then
                    mnuDel.Enabled = True
                    mnuClear.Enabled = True
                Else
                    mnuPre.Enabled = True
                    mnuBack.Enabled = True
                    mnuDel.Enabled = True
                    mnuClear.Enabled = True
                End If
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmParameter", "frmParameter_Load", Err.Description)
        End Try
    End Sub

#End Region


    Private Sub frmParameter_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Resets the shared flag blnParameter when the form closes.
            blnParameter = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmParameter", "frmParameter_Closed", Err.Description)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The first four pages are chosen by position. The later pages are matched by their
            ' item text instead, so their position in lstPar does not matter.
            If lstPar.SelectedIndex = 0 Then
                SRemind()  '写提醒XML
            ElseIf lstPar.SelectedIndex = 1 Then
                SBookingIn()  '写预设输入项XML
            ElseIf lstPar.SelectedIndex = 2 Then
                '写客户录入XML
                SInput()
            ElseIf lstPar.SelectedIndex = 3 Then
                '写工作量统计XML
                SProSearch()
            ElseIf lstPar.SelectedItem.ToString = "工作量计算" Then
                SaveWorkCount()
            ElseIf lstPar.SelectedItem.ToString = "单据打印设置" Then
                '写条码打印XML
                SaveSendPrint()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmParameter", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmParameter", "cmdClose_Click", Err.Description)
        End Try
    End Sub

#Region "   提醒功能   "
    ''' <summary>
    ''' Builds the employee reminder value from three day counts, or "No" when chkEmpRemind is off.
    ''' Each count must be non-empty and numeric; the first failing box gets focus and nothing is
    ''' saved.
    ''' </summary>
    Private Function SRemind()
        If Me.chkEmpRemind.Checked = True Then
            If Trim(txtEmpDay.Text) = "" Then
                MsgBox("请输入天数！")
                txtEmpDay.Focus()
                Exit Function
            End If
            If Not IsNumeric(Trim(txtEmpDay.Text)) Then
                MsgBox("请输入正确的试用期到期提前提醒天数！")
                txtEmpDay.Focus()
                Exit Function
            End If

            If Trim(txtPactdate.Text) = "" Then
                MsgBox("请输入天数！")
                txtPactdate.Focus()
                Exit Function
            End If
            If Not IsNumeric(Trim(txtPactdate.Text)) Then
                MsgBox("请输入正确的合同到期提前天数！")
                txtPactdate.Focus()
                Exit Function
            End If

            If Trim(txtHealthDate.Text) = "" Then
                MsgBox("请输入天数！")
                txtHealthDate.Focus()
                Exit Function
            End If
            If Not IsNumeric(Trim(txtHealthDate.Text)) Then
                MsgBox("请输入正确的健康证到期提前天数！")
                txtHealthDate.Focus()
                Exit Function
            End If
            ' The order is probation, contract, health certificate, for example "7/30/15".
            Me.strFValue1 = Trim(txtEmpDay.Text) & "/" & Trim(txtPactdate.Text) & "/" & Trim(txtHealthDate.Text)
        Else
            Me.strFValue1 = "No"
        End If

        Dim filelist As New ArrayList
        ' Remind/Pro is written back with the value already stored in the settings file.
        filelist.Add("Remind*Pro*" & setxml.ReadXmlNodeValue("Remind", "Pro").ToString)
        filelist.Add("Remind*Emp*" & strFValue1)
        ' If SaveAllXml returns False, the function leaves without the success message.
        If Not SaveAllXml(filelist, "") Then Exit Function
        showMSG("保存成功！", msgStyle.sysOK)
    End Function
#End Region

#Region "   预设输入项   "
    ''' <summary>
    ''' Checks the date, time and printer-name inputs, then gathers flags, printer names, input
    ''' defaults and the enter sequence into one list for a single SaveAllXml call.
    ''' </summary>
    Private Function SBookingIn()
        Dim i As Int32
        Dim j As Int32
        Dim strBookFlag1 As String
        Dim strBookFlag2 As String
        If Me.txtDate.Text = "" Then
            MsgBox("请输入天数！")
            Me.txtDate.Focus()
            Exit Function
        End If
        If Me.cboHour.Text = "" Then
            MsgBox("请设定时间！")
            Me.cboHour.Focus()
            Exit Function
        End If
        If Me.cboMin.Text = "" Then
            MsgBox("请设定时间！")
            Me.cboMin.Focus()
            Exit Function
        End If
        If Me.chkprintcode.Checked = True Then
            If Trim(Me.txtprintcode.Text) = "" Then
                MsgBox("请输入条码打印机名称！")
                Me.txtprintcode.Focus()
                Exit Function
            End If
        End If
        ' A form printer name is needed when either chkprintform or chkModify is checked, because
        ' the modify branch below also writes txtprintform.
        If Me.chkprintform.Checked = True Or Me.chkModify.Checked = True Then
            If Trim(Me.txtprintform.Text) = "" Then
                MsgBox("请输入确认单打印机名称！")
                Me.txtprintform.Focus()
                Exit Function
            End If
        End If
        If Me.chkprintcard.Checked = True Then
            If Trim(Me.txtprintcard.Text) = "" Then
                MsgBox("请输入卡片打印机名称！")
                Me.txtprintcard.Focus()
                Exit Function
            End If
        End If
        strBookFlag1 = "0"
        strBookFlag2 = "0"
        Dim strP5 As String = "0"
        Dim strSaveProce As String = "0"
        Dim strBookFlag3 As String = "0"
        Dim strSavePName As String = "0"
        Dim strPrinter As String = ""
        Dim strCodeFlag As String = "0"
        Dim strFormFlag As String = "0"
        Dim strCardFlag As String = "0"
        Dim strModifyFlag As String = "0"
        Dim strInnerRedoFlag As String = "0"
        Dim fileList As ArrayList
        Dim strOrderSeq As String = ""
        Dim strProductSeq As String = ""
        If Me.radPer.Checked = True Then strBookFlag3 = "1"

        ' strBookFlag1 and strBookFlag2 are always "0", so BookingPrint is "001" with radPer
        ' checked and "000" otherwise.
        Me.strFValue = strBookFlag1 & strBookFlag2 & strBookFlag3

        If chkSaveProceInfo.Checked = True Then strSaveProce = "1"
        If chkSavePName.Checked = True Then strSavePName = "1"

        ' Stores the SelectedIndex of the booking number, hour and minute combo boxes, not their
        ' text, so the value is -1 when nothing is selected.
        Me.strFValue1 = Me.cboBookingNO.SelectedIndex
        Me.strFValue2 = Trim(txtDate.Text)
        Me.strFValue3 = Me.cboHour.SelectedIndex
        Me.strFValue4 = Me.cboMin.SelectedIndex
        fileList = New ArrayList
        fileList.Add("Remind*BookingPrint*" & strFValue)
        fileList.Add("Print*p4*" & strSaveProce)
        fileList.Add("Print*p5*" & strP5)
        ' strPrinter is reused for each printer, and every branch sets it, so an unchecked box
        ' writes an empty printer name.
        If Me.chkPrintBar.Checked = True Then
            strPrinter = Me.txtBarPrinter.Text
        Else
            strPrinter = ""
        End If
        fileList.Add("Print*p9*" & strPrinter)

        If Me.chkprintcode.Checked = True Then
            strCodeFlag = "1"
            strPrinter = Me.txtprintcode.Text
        Else
            strPrinter = ""
        End If
        fileList.Add("Remind*SaveCode*" & strPrinter)
        If Me.chkprintform.Checked = True Then
            strFormFlag = "1"
            strPrinter = Me.txtprintform.Text
        Else
            strPrinter = ""
        End If
        fileList.Add("Remind*SaveForm*" & strPrinter)
        ' SaveCard receives txtprintcard when either the card box or the modify box is checked.
        If Me.chkprintcard.Checked = True Or Me.chkModify.Checked = True Then
            strPrinter = Me.txtprintcard.Text
        Else
            strPrinter = ""
        End If
        fileList.Add("Remind*SaveCard*" & strPrinter)
        '保存客户钢板是否打卡片
        If Me.chkprintcard.Checked = True Then strCardFlag = "1"
        If Me.chkModify.Checked = True Then
            strModifyFlag = "1"
            ' Adds a second Remind*SaveForm entry, after the one above, holding the trimmed form
            ' printer name.
            fileList.Add("Remind*SaveForm*" & Me.txtprintform.Text.Trim)
        End If
        If Me.chkInnerRedo.Checked = True Then strInnerRedoFlag = "1"

        '新建流程时，修改制作单号，发货时间不变
        If Me.chkNotChangeTime.Checked = True Then
            fileList.Add("InPut*NotChangeTime*1")
        Else
            fileList.Add("InPut*NotChangeTime*0")
        End If

        ' Five one-character flags in this order: code, form, card, modify, internal redo. For
        ' example, code and card checked give "10100".
        Me.strSavePrint = strCodeFlag & strFormFlag & strCardFlag & strModifyFlag & strInnerRedoFlag
        fileList.Add("Remind*SavePrint*" & strSavePrint)
        fileList.Add("InPut*BookingNO*" & strFValue1)
        fileList.Add("InPut*Days*" & strFValue2)
        fileList.Add("InPut*Hours*" & strFValue3)
        fileList.Add("InPut*Min*" & strFValue4)
        fileList.Add("InPut*h1*" & strSavePName)

        fileList.Add("InPut*FacPro*" & Trim(txtFacturePro.Text))

        '记住固定项目
        '将工艺录入区分放进XML
        For i = 0 To lstEnterSeq.Items.Count - 1
            '订单录入
            For j = 5 To 25
                ' Menu items 5 to 25 form the order-entry group and items 26 onward the
                ' product-entry group. A checked item whose text equals the current list entry
                ' adds its control name and a comma, so each group keeps the list box order. For
                ' example, a list 制作单号, 医院名称 with both items in the order range gives
                ' "txtID,cboHName,".
                If ctmEnterSeq.MenuItems(j).Checked = True Then
                    If lstEnterSeq.Items(i) = ctmEnterSeq.MenuItems(j).Text Then
                        strOrderSeq += MenuItemValue.Item(lstEnterSeq.Items(i)) + ","
                    End If
                End If
            Next
            '工艺录入
            For j = 26 To ctmEnterSeq.MenuItems.Count - 1
                ' The lookup uses the menu item's text; the equality test above makes it the same
                ' key as the list entry.
                If ctmEnterSeq.MenuItems(j).Checked = True Then
                    If lstEnterSeq.Items(i) = ctmEnterSeq.MenuItems(j).Text Then
                        strProductSeq += MenuItemValue.Item(ctmEnterSeq.MenuItems(j).Text) + ","
                    End If
                End If
            Next
        Next

        ' Drops the trailing comma. An empty sequence stays empty, and load reads an empty value
        ' as no sequence.
        If strOrderSeq.Trim <> "" Then strOrderSeq = Mid(strOrderSeq, 1, Len(strOrderSeq) - 1)
        ' Beyond Section*Key*Value, this entry carries two more fields, "name" and
        ' "orderenterfocus", which are passed to SaveAllXml along with it.
        fileList.Add("OrderEnterSeq*OrderEnterValue*" & Trim(strOrderSeq) & "*name*orderenterfocus")

        If strProductSeq.Trim <> "" Then strProductSeq = Mid(strProductSeq, 1, Len(strProductSeq) - 1)
        fileList.Add("ProductEnterSeq*ProductEnterValue*" & Trim(strProductSeq) & "*name*productenterfocus")

        If Not SaveAllXml(fileList, "") Then Exit Function
        showMSG("保存成功！", msgStyle.sysOK)
    End Function
#End Region

#Region "   客户录入   "
    Private Function SInput()
        ' Saves the selected positions of both combo boxes as strings, which is "-1" when nothing
        ' is selected.
        strFValue = cboInput.SelectedIndex.ToString
        strFValue1 = cboInputKind.SelectedIndex.ToString

        ' Stored inverted: "0" when auto-hide is checked and "1" otherwise. strFValue2 is not used
        ' on this page.
        If chkMenuBarAutoHide.Checked = True Then
            strFValue3 = "0"
        Else
            strFValue3 = "1"
        End If

        Dim filelist As New ArrayList
        filelist.Add("InPut*Index*" & Trim(strFValue))
        filelist.Add("InPut*InputKind*" & Trim(strFValue1))
        filelist.Add("InPut*MenuBarHide*" & Trim(strFValue3))
        If Not SaveAllXml(filelist, "") Then Exit Function
        showMSG("保存成功！", msgStyle.sysOK)
    End Function
#End Region

End Class
