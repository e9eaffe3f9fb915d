' Saves and reloads the settings shown on the parameter form, using set.xml in the application's
' startup folder as the file that is written. The save routines read the form's controls, turn
' them into "Section*Key*Value" strings, pass the list to SaveAllXml and then report success;
' SaveXML picks the routine for the page selected in lstPar and writes xmlInfo back to set.xml.
' Each read routine pulls values with ReadTheOneXmlNode(section, key, default) and sets controls.
' The value formats written by the save side (flag strings, "/"-separated lists, comma-separated
' sort clauses) must therefore match what the read side parses. Several routines share the
' form-level fields strFValue, strFValue1 to strFValue4 and strSequence as scratch space, so their
' contents after a call belong to whichever routine ran last.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports DentalLibrary
Imports System.IO.Ports
Imports System.Net.Mail
Imports IQCAnalyser
Imports ReworkManage

Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

#Region "保存参数"
    ''' <summary>
    ''' Validates and stores the fuzzy-search page. The checked columns of lvSearchCol become a list
    ''' of their positions in OrderSearchLst, plus matching widths from OrderSearchWidthLst. The
    ''' entry is refused unless 制作单号 and 客户单位 are both shown and each chosen sort field is a shown
    ''' column. Nothing is saved if validation fails or getSequence returns "-1".
    ''' </summary>
    Private Function SProSearch()
        '******************3月18日修改****************************
        If Me.chkLetterCardLeft.Checked = True Then
            ' The left-letter card option is stored as PrintGrid 1 or 0; RProSearch ticks
            ' chkLetterCardLeft again when it reads back 1.
            strFValue1 = 1
        Else
            strFValue1 = 0
        End If
        '********************************************************

        strFValue2 = VB.Trim(Me.txtPCardName.Text)
        strFValue3 = VB.Trim(Me.txtPPerName.Text)
        strPcode = VB.Trim(Me.txtPcode.Text)
        strPreport = VB.Trim(Me.txtPreport.Text)
        strFValue4 = VB.Trim(Me.cboCardFormat.Text)
        strFValueDeliver = VB.Trim(Me.txtDeliverPrint.Text)
        strNetOrder = VB.Trim(Me.txtNetOrderPrint.Text)

        Dim i As Integer
        i = 0

        Dim facollumn As String = "" '保存列在列表中的位置
        Dim saveCollumn As New DentalLibrary.xmlfile.SaveXmlFile
        Dim strName As String = ""
        Dim fac As Integer = 0

        Dim arrColNum As New ArrayList
        Dim colWidth As String = ""

        Dim arr As New ArrayList

        saveCollumn.setxmlfilepath = Application.StartupPath & "\set.xml"

        ' Both strings keep a trailing slash after every entry. For example, checked columns at
        ' positions 0, 3 and 5 give "0/3/5/" and their three widths in the same order. RProSearch
        ' stops parsing at the first piece with no slash after it, so the trailing slash is
        ' required.
        For i = 0 To Me.lvSearchCol.CheckedItems.Count - 1
            facollumn = facollumn & Array.IndexOf(modGlobalparameter.OrderSearchLst, lvSearchCol.CheckedItems(i).Text) & "/"
            colWidth = colWidth & modGlobalparameter.OrderSearchWidthLst(Array.IndexOf(modGlobalparameter.OrderSearchLst, lvSearchCol.CheckedItems(i).Text)) & "/"
            ' fac counts checked items named as either required column, and it must reach 2 below.
            If Me.lvSearchCol.CheckedItems(i).Text = "制作单号" Then
                fac = fac + 1
            End If

            If Me.lvSearchCol.CheckedItems(i).Text = "客户单位" Then
                fac = fac + 1
            End If

            arrColNum.Add(Me.lvSearchCol.CheckedItems(i).Text)
        Next

        ' With no columns checked, none of the checks below run, so an empty selection is accepted
        ' and saved as an empty SearchColum list.
        If Me.lvSearchCol.CheckedItems.Count > 0 Then
            If fac < 2 Then
                MsgBox("显示列中必须选择制作单号、客户单位！")
                Exit Function
            Else
                If VB.Trim(cboFOrder.Text) <> "" Then
                    ' A sort field must be one of the checked column texts, except 订单批号, which may
                    ' be used for sorting without being shown. A blank combo skips the check.
                    If arrColNum.IndexOf(VB.Trim(cboFOrder.Text)) < 0 And VB.Trim(cboFOrder.Text) <> "订单批号" Then
                        MsgBox("第一排序字段没有在显示列中")
                        Exit Function
                    End If
                End If


                If VB.Trim(cboSOrder.Text) <> "" Then
                    If arrColNum.IndexOf(VB.Trim(cboSOrder.Text)) < 0 And VB.Trim(cboSOrder.Text) <> "订单批号" Then
                        MsgBox("第二排序字段没有在显示列中")
                        Exit Function
                    End If
                End If

                If VB.Trim(cboWOrder.Text) <> "" Then
                    If arrColNum.IndexOf(VB.Trim(cboWOrder.Text)) < 0 And VB.Trim(cboWOrder.Text) <> "订单批号" Then
                        MsgBox("第三排序字段没有在显示列中")
                        Exit Function
                    End If
                End If

            End If
        End If

        ' getSequence builds the comma-separated sort clause that RProSearch later splits; "-1"
        ' from it means abort without saving.
        strSequence = Me.getSequence

        If strSequence = "-1" Then
            Exit Function
        Else
            ' Print*p1 holds the save-as kind index, which RBookingIn also reads as the first
            ' element of listKind.
            arr.Add("Print*p1*" & cboSaveAsKind.SelectedIndex)
            arr.Add("InPut*PrintGrid*" & VB.Trim(strFValue1))
            arr.Add("InPut*CardPrint*" & VB.Trim(strFValue2))
            arr.Add("InPut*PerPrint*" & VB.Trim(strFValue3))
            arr.Add("InPut*CodePrint*" & VB.Trim(strPcode))
            arr.Add("InPut*ReportPrint*" & VB.Trim(strPreport))
            arr.Add("InPut*CardFormat*" & VB.Trim(strFValue4))
            arr.Add("InPut*SearchSequence*" & strSequence)
            arr.Add("InPut*SearchColum*" & facollumn)
            arr.Add("InPut*SearchColumWidth*" & colWidth)
            arr.Add("InPut*DeliverPrint*" & strFValueDeliver)
            arr.Add("InPut*NetOrderPrint*" & strNetOrder)
            ' If SaveAllXml reports failure, no success message is shown.
            If SaveAllXml(arr, "") = False Then Exit Function

            showMSG("保存成功！", msgStyle.sysOK)
        End If
    End Function



    ''' <summary>
    ''' Only indexes 0 to 3 of lstPar have a page routine. xmlInfo is written to set.xml after the
    ''' call even when the page routine exited early on a validation message, and also for any other
    ''' selection.
    ''' </summary>
    Private Function SaveXML()
        If lstPar.SelectedIndex = 0 Then
            SRemind()
        ElseIf lstPar.SelectedIndex = 1 Then

            SBookingIn()
        ElseIf lstPar.SelectedIndex = 2 Then
            SInput()
        ElseIf lstPar.SelectedIndex = 3 Then
            SProSearch()
        End If
        xmlInfo.Save(Application.StartupPath & "\set.xml")
    End Function

#End Region

#Region "自定义看板工时统计参数设置"


    ''' <summary>
    ''' Stores the dashboard work-hour statistics options under WorkCount, one "1"/"0" flag per
    ''' check box. Several keys differ from their check box names: chkPname writes ShowProduct,
    ''' chkIsShowHName writes IsStatBridge, chkIsShowBoxNo writes IsStatByLost and
    ''' chkIsShowAcceptdate writes IsShowShowAcceptDate. The key strings, not the control names, are
    ''' what end up in the file.
    ''' </summary>
    Private Sub SaveWorkCount()
        Dim workList As New ArrayList
        Dim blean As String
        Dim work As String

        If chkEmployee.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*Employee*" & blean)

        If chkDepartment.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*Department*" & blean)

        If chkIsByProcedure.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*IsByProcedure*" & blean)

        If chkPname.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*ShowProduct*" & blean)

        If chkShowProcedure.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*ShowProcedure*" & blean)

        ' ReworkState is added on every save: the selected rework state when chkReWork is ticked,
        ' otherwise an empty value.
        If chkReWork.Checked = True Then
            blean = "1"
            work = cboxReWorkState.Text
        Else
            blean = "0"
            work = ""
        End If
        workList.Add("WorkCount*Rework*" & blean)
        workList.Add("WorkCount*ReworkState*" & work)

        If chkFirst.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*First*" & blean)

        If chkAccountablitity.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*Accountablitity*" & blean)

        If chkReturns.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*Returns*" & blean)

        If chkUnReturns.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*UnReturns*" & blean)

        If chkIsShowOrderNo.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If

        workList.Add("WorkCount*IsShowOrderNo*" & blean)

        If chkIsShowAcceptdate.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*IsShowShowAcceptDate*" & blean)

        If chkIsShowFinishDate.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*IsShowFinishDate*" & blean)

        If chkIsShowDeliverDate.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*IsShowDeliverDate*" & blean)

        If chkIsShowCustomerNo.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*IsShowCustomerNo*" & blean)

        If chkIsShowHName.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*IsStatBridge*" & blean)

        If chkIsShowBoxNo.Checked = True Then
            blean = "1"
        Else
            blean = "0"
        End If
        workList.Add("WorkCount*IsStatByLost*" & blean)

        If SaveAllXml(workList, "") = False Then Exit Sub

        showMSG("保存成功！", msgStyle.sysOK)
    End Sub
#End Region

#Region "送货单、托网设置"
    ''' <summary>
    ''' Stores the formats chosen in the seven print combos under SendPrint. A combo contributes an
    ''' entry only when it has a SelectedValue and non-blank text, and the stored value is
    ''' SelectedValue, not the displayed text. If none qualify, SaveAllXml receives an empty list.
    ''' </summary>
    Private Sub SaveSendPrint()
        Dim sendprint As New ArrayList

        If Not IsNothing(Me.cboSendPrint.SelectedValue) Then
            If Trim(Me.cboSendPrint.Text) <> "" Then
                sendprint.Add("SendPrint*Invoice*" & cboSendPrint.SelectedValue)
            End If
        End If

        If Not IsNothing(Me.cboInterPrint.SelectedValue) Then
            If Trim(Me.cboInterPrint.Text) <> "" Then
                sendprint.Add("SendPrint*InterPrint*" & Me.cboInterPrint.SelectedValue)
            End If
        End If

        If Not IsNothing(Me.cboOuterPrint.SelectedValue) Then
            If Trim(Me.cboOuterPrint.Text) <> "" Then
                sendprint.Add("SendPrint*OuterPrint*" & Me.cboOuterPrint.SelectedValue)
            End If
        End If
        If Not IsNothing(Me.cboSureOrder.SelectedValue) Then
            If Trim(Me.cboSureOrder.Text) <> "" Then
                sendprint.Add("SendPrint*SureOrder*" & Me.cboSureOrder.SelectedValue)
            End If
        End If
        If Not IsNothing(Me.cboDeliverNo.SelectedValue) Then
            If Trim(Me.cboDeliverNo.Text) <> "" Then
                sendprint.Add("SendPrint*DeliverNo*" & Me.cboDeliverNo.SelectedValue)
            End If
        End If

        If Not IsNothing(Me.cboLableFormat.SelectedValue) Then
            If Trim(Me.cboLableFormat.Text) <> "" Then
                sendprint.Add("SendPrint*LableFormat*" & Me.cboLableFormat.SelectedValue)
            End If
        End If

        If Not IsNothing(Me.cboNetOrderFormat.SelectedValue) Then
            If Trim(Me.cboNetOrderFormat.Text) <> "" Then
                sendprint.Add("SendPrint*NetOrderFormat*" & Me.cboNetOrderFormat.SelectedValue)
            End If
        End If

        If SaveAllXml(sendprint, "") = False Then Exit Sub

        showMSG("保存成功！", msgStyle.sysOK)
    End Sub
#End Region

#Region "系统参数"
    ''' <summary>
    ''' Loads the employee reminder settings. Remind/Emp holds three "/"-separated values; for
    ''' example, "30/60/90" ticks chkEmpRemind and fills txtEmpDay with 30, txtPactdate with 60 and
    ''' txtHealthDate with 90. "No" or an empty value leaves the controls untouched.
    ''' </summary>
    Private Function RSysRemind()

        strFValue = ReadTheOneXmlNode("Remind", "Pro", "")
        strFValue1 = ReadTheOneXmlNode("Remind", "Emp", "")

        If strFValue1 <> "" Then
            If strFValue1 = "No" Then Exit Function
            Dim aa() As String = strFValue1.Split("/"c)
            Me.chkEmpRemind.Checked = True

            Me.txtEmpDay.Text = aa(0)
            Me.txtPactdate.Text = aa(1)
            Me.txtHealthDate.Text = aa(2)
        End If

    End Function
#End Region

#Region "开单参数"
    ''' <summary>
    ''' Loads the booking-in page. listKind is refilled with Print/p1 to Print/p15, so listKind(i)
    ''' holds key p(i+1).
    ''' </summary>
    Private Function RBookingIn()

        listKind.Clear()

        Dim i As Integer
        For i = 0 To 14

            listKind.Add(ReadTheOneXmlNode("Print", "p" & i + 1, ""))

        Next

        strFValue = ReadTheOneXmlNode("Remind", "BookingPrint", "")

        strSavePrint = ReadTheOneXmlNode("Remind", "SavePrint", "")

        Dim loca As Short

        loca = CShort(ReadTheOneXmlNode("PicLocation", "", ""))

        strFValue1 = ReadTheOneXmlNode("InPut", "BookingNO", "")
        strFValue2 = ReadTheOneXmlNode("InPut", "Days", "")
        strFValue3 = ReadTheOneXmlNode("InPut", "Hours", "")
        strFValue4 = ReadTheOneXmlNode("InPut", "Min", "")
        Dim IsSaveOrder As String = "0"
        Dim NotChangeTime As String = ""
        IsSaveOrder = ReadTheOneXmlNode("InPut", "h1", "")
        NotChangeTime = ReadTheOneXmlNode("InPut", "NotChangeTime", "")
        ' Only the exact value "1" ticks these boxes; an empty value or any other value unticks
        ' them.
        If NotChangeTime <> "1" Then chkNotChangeTime.Checked = False Else chkNotChangeTime.Checked = True
        If IsSaveOrder <> "1" Then chkSavePName.Checked = False Else chkSavePName.Checked = True

        ' SavePrint is a positional flag string of at least three characters: position 0 is print
        ' code, 1 is print form, 2 is print card, and the optional positions 3 and 4 are chkModify
        ' and chkInnerRedo. For example, "10101" ticks chkprintcode, chkprintcard and chkInnerRedo
        ' and loads SaveCode and SaveCard. A shorter string is ignored, and a 0 flag does not
        ' untick a box that is already ticked.
        If strSavePrint.Length >= 3 Then
            If strSavePrint.Substring(0, 1) = "1" Then
                chkprintcode.Checked = True
                txtprintcode.Text = ReadTheOneXmlNode("Remind", "SaveCode", "")
            End If

            If strSavePrint.Substring(1, 1) = "1" Then chkprintform.Checked = True

            If strSavePrint.Substring(2, 1) = "1" Then
                chkprintcard.Checked = True
                txtprintcard.Text = ReadTheOneXmlNode("Remind", "SaveCard", "")
            End If

            If strSavePrint.Length >= 4 Then
                If strSavePrint.Substring(3, 1) = "1" Then chkModify.Checked = True
            End If

            If strSavePrint.Length >= 5 Then
                If strSavePrint.Substring(4, 1) = "1" Then chkInnerRedo.Checked = True
            End If

            ' The SaveForm printer serves both the form and modify options, so it is loaded when
            ' either is ticked.
            If chkprintform.Checked = True Or chkModify.Checked = True Then
                txtprintform.Text = ReadTheOneXmlNode("Remind", "SaveForm", "")
            End If
        End If

        ' BookingPrint is used only when it is exactly three characters long; its third character
        ' picks radPer for "1" and radPrint for anything else.
        If strFValue.Length = 3 Then
            If strFValue.Substring(2, 1) = "1" Then
                radPer.Checked = True
            Else
                radPrint.Checked = True
            End If
        End If

        ' A non-numeric BookingNO leaves cboBookingNO as it was; any number other than 1 selects
        ' index 0.
        If IsNumeric(strFValue1) Then
            If strFValue1 = "1" Then
                cboBookingNO.SelectedIndex = 1
            Else
                cboBookingNO.SelectedIndex = 0
            End If
        End If

        txtDate.Text = strFValue2

        ' The stored hour is used directly as the combo index, so "8" selects the ninth entry.
        ' Values outside 0-23 are ignored, and minutes work the same way with 0-59.
        If IsNumeric(strFValue3) Then
            Dim hour As Integer
            hour = CInt(strFValue3)
            If hour >= 0 And hour <= 23 Then cboHour.SelectedIndex = hour
        End If

        If IsNumeric(strFValue4) Then
            Dim min As Integer
            min = CInt(strFValue4)
            If min >= 0 And min <= 59 Then cboMin.SelectedIndex = min
        End If

        ' listKind(3) is Print/p4.
        If listKind(3) = "1" Then
            chkSaveProceInfo.Checked = True
        Else
            chkSaveProceInfo.Checked = False
        End If
        '打印条码
        If listKind(8) = "" Then
            ' listKind(8) is Print/p9, the barcode printer name; an empty value means barcode
            ' printing is off.
            chkPrintBar.Checked = False
        Else
            chkPrintBar.Checked = True
            txtBarPrinter.Text = listKind(8)
        End If

        txtFacturePro.Text = ReadTheOneXmlNode("InPut", "FacPro", "")
    End Function
#End Region

#Region "录入设置"
    ''' <summary>
    ''' Loads the input page; Index and InputKind select combo index 1 only for "1", otherwise index
    ''' 0.
    ''' </summary>
    Private Function RInput()
        strFValue = ReadTheOneXmlNode("InPut", "Index", "")
        strFValue1 = ReadTheOneXmlNode("InPut", "InputKind", "")
        strFValue3 = ReadTheOneXmlNode("InPut", "MenuBarHide", "")

        If strFValue = "1" Then
            cboInput.SelectedIndex = 1
        Else
            cboInput.SelectedIndex = 0
        End If

        If strFValue1 = "1" Then
            cboInputKind.SelectedIndex = 1
        Else
            cboInputKind.SelectedIndex = 0
        End If
        ' MenuBarHide is inverted: "1" unticks auto-hide, and any other value, including a missing
        ' key, ticks it.
        If strFValue3 <> "1" Then
            chkMenuBarAutoHide.Checked = True
        Else
            chkMenuBarAutoHide.Checked = False
        End If


    End Function
#End Region

#Region "模糊查询设置"
    ''' <summary>
    ''' Loads the fuzzy-search page as the reverse of SProSearch. It rebuilds the column list from
    ''' SearchColum, refills the three sort combos from the SearchSequence clause and reloads the
    ''' card formats from tb_mb.
    ''' </summary>
    Private Function RProSearch()
        Dim str As String = ""
        Dim i As Integer
        Dim strdistanceSort As New ArrayList
        Dim first As String = ""

        ' Print/p1 is the index SProSearch saved from cboSaveAsKind; the string is converted
        ' implicitly to the index.
        Me.cboSaveAsKind.SelectedIndex = ReadTheOneXmlNode("Print", "p1", "")

        strFValue = ReadTheOneXmlNode("InPut", "TimeRange", "")
        strFValue1 = ReadTheOneXmlNode("InPut", "PrintGrid", "")
        Me.txtPCardName.Text = ReadTheOneXmlNode("InPut", "CardPrint", "")
        Me.txtPPerName.Text = ReadTheOneXmlNode("InPut", "PerPrint", "")
        strFValue4 = ReadTheOneXmlNode("InPut", "CardFormat", "")

        strSequence = ReadTheOneXmlNode("InPut", "SearchSequence", "")
        txtPcode.Text = ReadTheOneXmlNode("InPut", "CodePrint", "")

        txtPreport.Text = ReadTheOneXmlNode("InPut", "ReportPrint", "")

        txtNetOrderPrint.Text = ReadTheOneXmlNode("InPut", "NetOrderPrint", "")
        ' A non-numeric PrintGrid resets cboPrintGrid, and "1" ticks chkLetterCardLeft, which
        ' SProSearch saves back as PrintGrid.
        If IsNumeric(strFValue1) = False Then
            Me.cboPrintGrid.SelectedIndex = 0
        End If

        If strFValue1 = "1" Then
            Me.chkLetterCardLeft.Checked = True

        End If

        i = 0
        str = ReadTheOneXmlNode("InPut", "SearchColum", "")

        Me.txtDeliverPrint.Text = ReadTheOneXmlNode("InPut", "DeliverPrint", "")

        ' strdistanceSort starts as a copy of every column name. Columns restored from the saved
        ' list are removed, so only the unshown ones remain for the second pass.
        For i = 0 To OrderSearchLst.Length - 1 '2009-3-9增加
            strdistanceSort.Add(OrderSearchLst(i))
        Next

        lvSearchCol.Items.Clear() '在循环外面添加

        If str <> "" Then

            ' Each pass takes the index before the next "/", adds that column from OrderSearchLst
            ' as checked and cuts the piece off. For example, "0/3/5/" adds columns 0, 3 and 5 in
            ' that order; trailing text without a slash is dropped.
            While str <> ""
                If str.IndexOf("/") >= 0 Then
                    lvSearchCol.Items.Add(OrderSearchLst(CInt(str.Substring(0, str.IndexOf("/")))))
                    lvSearchCol.Items(lvSearchCol.Items.Count - 1).Checked = True
                    lvSearchCol.Items(lvSearchCol.Items.Count - 1).Text = OrderSearchLst(CInt(str.Substring(0, str.IndexOf("/"))))
                    strdistanceSort.Remove(OrderSearchLst(CInt(str.Substring(0, str.IndexOf("/")))))

                    str = str.Remove(0, str.IndexOf("/") + 1)
                Else
                    Exit While
                End If
            End While
        End If

        ' The remaining columns follow unchecked in their OrderSearchLst order, so saved columns
        ' appear first, in saved order.
        If strdistanceSort.Count > 0 Then
            For i = 0 To strdistanceSort.Count - 1
                lvSearchCol.Items.Add(strdistanceSort(i))
            Next
        End If

        ' The combos are cleared and refilled from OrderLst so that a repeated load neither
        ' duplicates items nor keeps an old selection.
        Me.cboFOrder.Items.Clear()
        Me.cboSOrder.Items.Clear()
        Me.cboWOrder.Items.Clear()

        Me.cboFOrder.Text = ""
        Me.cboSOrder.Text = ""
        Me.cboWOrder.Text = ""

        For i = 0 To OrderLst.Length - 1
            Me.cboFOrder.Items.Add(OrderLst(i))
            Me.cboSOrder.Items.Add(OrderLst(i))
            Me.cboWOrder.Items.Add(OrderLst(i))
        Next

        ' SearchSequence holds up to three comma-separated clauses, taken in turn for the first,
        ' second and third sort combo. A clause containing a space is cut at the space and marks
        ' descending; otherwise it is ascending. For example, "X D,Y" gives X descending first and
        ' Y ascending second and leaves the third blank.
        If strSequence.IndexOf(",") > -1 Then
            first = strSequence.Substring(0, strSequence.IndexOf(","))
            strSequence = strSequence.Remove(0, strSequence.IndexOf(",") + 1)
        ElseIf strSequence.Length > 0 Then
            first = strSequence
            strSequence = ""
        End If

        If first <> "" Then
            If first.IndexOf(" ") > -1 Then
                first = first.Substring(0, first.IndexOf(" "))
                rdbFD.Checked = True
            Else
                rdbFA.Checked = True
            End If

            ' The clause stores the value from OrderValueLst; the same position in OrderLst gives
            ' the text shown in the combo.
            Me.cboFOrder.Text = OrderLst(Array.IndexOf(OrderValueLst, first))
        End If
        first = ""

        If strSequence.IndexOf(",") > -1 Then
            first = strSequence.Substring(0, strSequence.IndexOf(","))
            strSequence = strSequence.Remove(0, strSequence.IndexOf(",") + 1)
        ElseIf strSequence.Length > 0 Then
            first = strSequence
            strSequence = ""
        End If


        If first <> "" Then
            If first.IndexOf(" ") > -1 Then
                first = first.Substring(0, first.IndexOf(" "))
                rdbSD.Checked = True
            Else
                rdbSA.Checked = True
            End If

            Me.cboSOrder.Text = OrderLst(Array.IndexOf(OrderValueLst, first))
        End If
        first = ""

        ' The third clause is whatever text is left after the first two, with or without a
        ' trailing comma.
        If strSequence.IndexOf(",") > -1 Then
            first = strSequence.Substring(0, strSequence.IndexOf(","))
            strSequence = strSequence.Remove(0, strSequence.IndexOf(",") + 1)
        ElseIf strSequence.Length > 0 Then
            first = strSequence
        End If

        If first <> "" Then
            If first.IndexOf(" ") > -1 Then
                first = first.Substring(0, first.IndexOf(" "))
                rdbWD.Checked = True
            Else
                rdbWA.Checked = True
            End If

            Me.cboWOrder.Text = OrderLst(Array.IndexOf(OrderValueLst, first))
        End If
        ' Card formats come from tb_mb rows with mblx=1, and the saved CardFormat is then put back
        ' as the combo text.
        ResultToCBO(Me.cboCardFormat, "select distinct mbname from tb_mb where mblx=1", 0)
        Me.cboCardFormat.Text = strFValue4

        ' The left-letter option applies only to the 合打卡1 card format, so the check box is hidden
        ' for every other format.
        If strFValue4 = "合打卡1" Then
            Me.chkLetterCardLeft.Visible = True
        Else
            Me.chkLetterCardLeft.Visible = False
        End If
    End Function
#End Region



End Class
