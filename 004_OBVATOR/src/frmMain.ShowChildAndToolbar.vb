Imports System.Diagnostics

'主窗体：菜单和工具栏打开各自的窗体（每个窗体一个实例，bln 标志在窗体关闭时复位），启动后的初始化
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing until the first click on the print-template menu item. Because a non-modal
    ''' form is disposed when the user closes it, a closed form leaves a disposed reference here
    ''' instead of Nothing. This is why the handler checks the form's own state rather than using an
    ''' open flag like the other children.
    ''' </summary>
    Private frmSendPrint As SydeDex.FrmPrint

    '菜单打开的窗体：未开着（bln 标志为 False）时新建并显示，再放到最前；出错时按菜单项 source 记日志
    Private Sub ShowChild(Of T As {Form, New})(ByRef frm As T, ByRef blnOpen As Boolean, ByVal source As String)
        Try
            ' Both the form and the flag are passed ByRef, so this reads and updates the caller's
            ' global field and flag directly. The next click from any handler sees the same
            ' instance and flag value.
            If blnOpen = False Then
                ' The New constraint allows this line. T is inferred from the declared type of the
                ' field the caller passes, so passing g_frmInputInfo builds whatever class that
                ' field is declared as, with no class name written here.
                frm = New T
                ' Setting MdiParent before Show makes the form open inside the main window's MDI
                ' client area rather than as a separate top-level window.
                frm.MdiParent = Me
                frm.Show()
                ' The flag is raised only after the form is created, parented and shown. If the
                ' constructor or Show throws, the flag stays False and the next click builds a
                ' fresh form.
                blnOpen = True
            End If
            ' Also reached on a repeat click, when no form is created. In that case frm is the
            ' instance stored through ByRef by the earlier click, so the existing window is
            ' brought forward instead of a second copy being opened.
            ShowChildform(frm)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            ' The log records the menu handler's name passed in as source, not "ShowChild". This
            ' lets every menu item share this method while its failures can still be told apart in
            ' the log.
            WriteErrLogFile("frmMain", source, Err.Description)
        End Try
    End Sub

    '订单录入
    Private Sub mnuInputInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInputInfo.Click
        ' Trace for this item: the first click finds blnInputInfo False, creates the form, stores
        ' it in g_frmInputInfo and sets the flag. A second click finds the flag True and only
        ' brings that stored form to the front.
        ShowChild(g_frmInputInfo, blnInputInfo, "mnuInputInfo_Click")
    End Sub

    '质检发货
    Private Sub mnuFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFinished.Click
        ShowChild(g_frmFinished, blnFinished, "mnuFinished_Click")
    End Sub

    '装箱发货
    Private Sub mnuSendOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendOrder.Click
        ShowChild(g_frmSendOrder, blnfrmSendOrder, "mnuSendOrder_Click")
    End Sub

    '订单照片
    Private Sub mnuOrderPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOrderPicture.Click
        ShowChild(g_frmPicture, blnfrmPicture, "mnuOrderPicture_Click")
    End Sub

    '卡片制作
    Private Sub mnuCardPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCardPrint.Click
        ShowChild(g_frmPrintCard, blnfrmPrintCard, "mnuCardPrint_Click")
    End Sub

    '义齿材料
    Private Sub mnuBMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBMaterial.Click
        ShowChild(g_frmBMaterial, blnBMaterial, "mnuBMaterial_Click")
    End Sub

    '外单产品
    Private Sub mnuFProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFProduct.Click
        ShowChild(g_frmFProduct, blnFProduct, "mnuFProduct_Click")
    End Sub

    '网络订单
    Private Sub mnuInsideR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsideR.Click
        ShowChild(g_frmInsideR, blnInsideR, "mnuInsideR_Click")
    End Sub

    '在线沟通
    Private Sub mnuTranOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTranOrders.Click
        ShowChild(g_frmOrderCommunication, blnfrmOrderCommunication, "mnuTranOrders_Click")
    End Sub

    '废料处理
    Private Sub mnuWasteSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWasteSteel.Click
        ShowChild(g_frmWasteSteel, blnfrmWasteSteel, "mnuWasteSteel_Click")
    End Sub

    '卡片指定
    Private Sub mnuCardNotPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCardNotPrint.Click
        ShowChild(g_frmCardHP, blnfrmCardHP, "mnuCardNotPrint_Click")
    End Sub

    '消毒记录
    Private Sub mnuDisinfect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisinfect.Click
        ShowChild(g_frmDisinfect, blnDisinfect, "mnuDisinfect_Click")
    End Sub

    '制作流程
    Private Sub mnuProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcess.Click
        ShowChild(g_frmProcess, blnProcess, "mnuProcess_Click")
    End Sub

    '延期待问
    Private Sub mnuDelayOrAsk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelayOrAsk.Click
        ShowChild(g_frmDelayOrAsk, blnDelayOrAsk, "mnuDelayOrAsk_Click")
    End Sub

    '过程质检
    Private Sub mnuNewProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewProcess.Click
        ShowChild(g_frmNewProcessQC, blnNewProcessQC, "mnuNewProcess_Click")
    End Sub

    '出厂质检
    Private Sub mnuEndQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEndQC.Click
        ShowChild(g_frmEndQC, blnEndQC, "mnuEndQC_Click")
    End Sub

    '贵重材料
    Private Sub mnuNobleMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNobleMaterial.Click
        ShowChild(g_frmNobleMaterial, blnfrmNobleMaterial, "mnuNobleMaterial_Click")
    End Sub

    '领料剩余
    Private Sub mnuLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLeft.Click
        ShowChild(g_frmleft, blnfrmleft, "mnuLeft_Click")
    End Sub

    '质检产品设置
    Private Sub mnuProductKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductKind.Click
        ShowChild(g_frmProductKind, blnProductKind, "mnuProductKind_Click")
    End Sub

    '质检内容定义
    Private Sub mnuQCContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQCContent.Click
        ShowChild(g_frmQCContent, blnQCContent, "mnuQCContent_Click")
    End Sub

    '地区定义
    Private Sub mnuExchangeRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExchangeRate.Click
        ShowChild(g_frmAreaDef, blnfrmAreaDef, "mnuExchangeRate_Click")
    End Sub

    '黑名单
    Private Sub mnuBlackList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBlackList.Click
        ShowChild(g_frmBlacklist, blnBlackList, "mnuBlackList_Click")
    End Sub

    '员工提醒
    Private Sub mnuEmpRemind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmpRemind.Click
        ShowChild(g_frmEmpRemind, blnEmpRemind, "mnuEmpRemind_Click")
    End Sub

    '大事提醒
    Private Sub mnuBigRemind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBigRemind.Click
        ShowChild(g_frmBigRemind, blnBigRemind, "mnuBigRemind_Click")
    End Sub

    '奖惩记录
    Private Sub mnuRewardsAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRewardsAP.Click
        ShowChild(g_frmRewardsAP, blnRewardsAP, "mnuRewardsAP_Click")
    End Sub

    '宿舍管理
    Private Sub mnuDormitory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDormitory.Click
        ShowChild(g_frmDormitory, blnDormitory, "mnuDormitory_Click")
    End Sub

    '奖惩定义
    Private Sub mnuRAPDef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRAPDef.Click
        ShowChild(g_frmRAPDef, blnRAPDef, "mnuRAPDef_Click")
    End Sub

    '员工制卡
    Private Sub mnuPrintEmployInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintEmployInfo.Click
        ShowChild(g_frmPrintEmployInfo, blnfrmPrintEmployInfo, "mnuPrintEmployInfo_Click")
    End Sub

    '新查询
    Private Sub mnuNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewSearch.Click
        ShowChild(g_frmNewSearch, blnfrmNewSearch, "mnuNewSearch_Click")
    End Sub

    '过程质检查询
    Private Sub mnuSearchQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchQC.Click
        ShowChild(g_frmCheckQCGather, blnCheckQCGather, "mnuSearchQC_Click")
    End Sub

    '上报汇总
    Private Sub mnuWasteSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWasteSearch.Click
        ShowChild(g_frmWasteSearch, blnfrmWasteSearch, "mnuWasteSearch_Click")
    End Sub

    '产量变化
    Private Sub mnuToothCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToothCC.Click
        ShowChild(g_frmToothCC, blnfrmToothCC, "mnuToothCC_Click")
    End Sub

    '装箱发货查询
    Private Sub mnuSendInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendInfo.Click
        ShowChild(g_frmSendInfo, blnfrmSendInfo, "mnuSendInfo_Click")
    End Sub

    '消毒记录查询
    Private Sub mnuDisinfection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisinfection.Click
        ShowChild(g_frmDisinfection, blnDisinfection, "mnuDisinfection_Click")
    End Sub

    '流程监控
    Private Sub mnuControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuControl.Click
        ShowChild(g_frmControl, blnControl, "mnuControl_Click")
    End Sub

    '生产进度监控
    Private Sub mnuDeptWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeptWork.Click
        ShowChild(g_frmDeptCondition, blnfrmDeptCondition, "mnuDeptWork_Click")
    End Sub

    '业务量汇总
    Private Sub mnuOperationSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOperationSummary.Click
        ShowChild(g_frmOperationSummary, blnfrmOperationSummary, "mnuOperationSummary_Click")
    End Sub

    '业务量监控
    Private Sub mnuOperationControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOperationControl.Click
        ShowChild(g_frmOperationControl, blnfrmOperationControl, "mnuOperationControl_Click")
    End Sub

    '员工工作量计算
    Private Sub mnuEmployWorkCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployWorkCount.Click
        ShowChild(g_frmEmployWork, blnfrmEmployWork, "mnuEmployWorkCount_Click")
    End Sub

    '工作量计算
    Private Sub mnuWorkCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWorkCount.Click
        ShowChild(g_frmWorkCount, blnWorkCount, "mnuWorkCount_Click")
    End Sub

    '制作流程统计
    Private Sub mnuSearchPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchPro.Click
        ShowChild(g_frmSearchPro, blnSearchPro, "mnuSearchPro_Click")
    End Sub

    '内/外返分析：外返汇总（权限 43）frmBackReason，内返汇总（权限 91）frmReProS
    Private Sub mnuInterOuterRedoSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInterOuterRedoSearch.Click
        ' gUserPurview is read as one character per right, counted from zero, so index 43 is the
        ' 44th character and "1" grants it. The string needs at least 92 characters for both
        ' checks. The two Ifs are independent: a user with both rights gets both windows, and a
        ' user with neither gets nothing. Both calls log under the same source name.
        If gUserPurview.Substring(43, 1) = "1" Then ShowChild(g_frmBackReason, blnBackReason, "mnuInterOuterRedoSearch_Click")
        If gUserPurview.Substring(91, 1) = "1" Then ShowChild(g_frmReProS, blnReProS, "mnuInterOuterRedoSearch_Click")
    End Sub

    '义齿材料统计
    Private Sub mnuMMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMaterial.Click
        ShowChild(g_frmMMaterial, blnMMaterial, "mnuMMaterial_Click")
    End Sub

    '部门定义
    Private Sub mnuDefNDept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefNDept.Click
        ShowChild(g_frmDefNDept, blnfrmDefNDept, "mnuDefNDept_Click")
    End Sub

    '产品点数设置
    Private Sub mnuProcessAndDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcessAndDot.Click
        ShowChild(g_frmProcessAndDot, blnfrmProcessAndDot, "mnuProcessAndDot_Click")
    End Sub

    '凭证管理
    Private Sub mnuVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVoucher.Click
        ShowChild(g_frmVoucher, blnVoucher, "mnuVoucher_Click")
    End Sub

    '报表设置
    Private Sub mnuReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReport.Click
        ShowChild(g_frmReportSet, blnfrmReportSet, "mnuReport_Click")
    End Sub

    '自定义导出设置
    Private Sub mnuOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutput.Click
        ShowChild(g_frmexcel, blnfrmExcel, "mnuOutput_Click")
    End Sub

    '导入数据
    Private Sub mnuGetOutData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGetOutData.Click
        ShowChild(g_frmGetOutData, blnGetOutDate, "mnuGetOutData_Click")
    End Sub

    '产品查询限制
    Private Sub mnuImportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportData.Click
        ShowChild(g_frmOperaSearchSet, blnOperaSearchSet, "mnuImportData_Click")
    End Sub

    '数据备份
    Private Sub mnuBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackUp.Click
        Try
            ' A new form is created on every click and needs no flag. ShowDialog is modal and
            ' blocks the main window until this dialog closes, so only one can be open at a time.
            Dim frm As New frmBackup
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuBackUp_Click", Err.Description)
        End Try
    End Sub

    '数据还原
    Private Sub mnuRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestore.Click
        Try
            Dim frm As New frmRestore
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuRestore_Click", Err.Description)
        End Try
    End Sub

    '系统注册
    Private Sub mnuReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReg.Click
        Try
            Dim frm As New frmReg
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuReg_Click", Err.Description)
        End Try
    End Sub

    '单据打印设置：打印模板设计
    Private Sub mnuSendPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendPrint.Click
        Try
            ' OrElse short-circuits, so IsDisposed is never read on a Nothing reference. Either
            ' case builds a new form. A form that is still open is reused and only brought to the
            ' front.
            If frmSendPrint Is Nothing OrElse frmSendPrint.IsDisposed Then
                frmSendPrint = New SydeDex.FrmPrint
                frmSendPrint.MdiParent = Me
                frmSendPrint.Show()
            End If
            ShowChildform(frmSendPrint)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuSendPrint_Click", Err.Description)
        End Try
    End Sub

    '访问网站（本机设置 Help/WebSite）
    Private Sub mnuWebSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWebSite.Click
        Try
            ' The target string comes from the local settings node Help/WebSite, the same
            ' mechanism that mnuHelp_Click uses with Help/Url. Any failure, such as an empty or
            ' unusable value, is caught and logged instead of ending the program.
            Process.Start(ReadTheOneXmlNode("Help", "WebSite"))
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuWebSite_Click", Err.Description)
        End Try
    End Sub

    '工具栏按钮与对应的菜单项相同；内返没有菜单项
    Private Sub tlbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMain.ButtonClick
        Try
            ' Buttons are matched by reference against the toolbar's button fields, and the first
            ' match wins. A button that matches none of these branches falls through and does
            ' nothing.
            If e.Button Is tlbBooking Then
                ' PerformClick raises the menu item's Click event, so the toolbar runs the same
                ' handler as the menu. That gives it the same single-instance flag and the same
                ' error logging, without duplicating the code here.
                mnuInputInfo.PerformClick()
            ElseIf e.Button Is tlbRemind Then
                mnuProRemind.PerformClick()
            ElseIf e.Button Is tlbSPro Then
                mnuSPro.PerformClick()
            ElseIf e.Button Is tlbProc Then
                mnuProcess.PerformClick()
            ElseIf e.Button Is tlbDAndA Then
                mnuDelayOrAsk.PerformClick()
            ElseIf e.Button Is tlbDisinfect Then
                mnuDisinfect.PerformClick()
            ElseIf e.Button Is tlbPQC Then
                mnuNewProcess.PerformClick()
            ElseIf e.Button Is tlbOutQC Then
                mnuEndQC.PerformClick()
            ElseIf e.Button Is tlbInnerReDo Then
                ' Unlike the other buttons, this creates a new form on every click with no flag or
                ' stored reference. Repeated clicks therefore open several independent windows at
                ' once.
                Dim frm As New frmNewInnerRedo
                frm.MdiParent = Me
                frm.Show()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "tlbMain_ButtonClick", Err.Description)
        End Try
    End Sub

    '启动后初始化（一次）：程序目录；子窗体按主窗体的工作区定位（gTop/gLeft/gWidth/gHeight、sizePForm）
    Private Sub tmrInit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInit.Tick
        Try
            ' The timer is switched off before anything else, so Tick runs only once. If a later
            ' step throws, the timer is already disabled and the initialization does not repeat on
            ' the next interval.
            tmrInit.Enabled = False
            gAppPath = Application.StartupPath
            gTop = 0
            gLeft = 0
            ' gWidth and gHeight take the main form's whole client area. sizePForm below takes the
            ' MDI client control's size instead, so the two values can differ.
            gWidth = Me.ClientSize.Width
            gHeight = Me.ClientSize.Height
            ' An MDI container form holds its MdiClient as an ordinary child control, so it is
            ' found by type rather than by name. If no MdiClient is present, sizePForm keeps
            ' whatever value it had before.
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is MdiClient Then sizePForm = ctl.ClientSize
            Next
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "tmrInit_Tick", Err.Description)
        End Try
    End Sub

    '热键（Load 中注册的 PrintScreen）
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_HOTKEY is the Windows message that a registered hot key posts to this window.
        Const WM_HOTKEY As Integer = &H312
        ' ProcessHotKey receives the message only for hot keys. The base WndProc still runs for
        ' every message, including hot keys, so normal form behavior such as painting and input
        ' continues.
        If m.Msg = WM_HOTKEY Then ProcessHotKey(m)
        MyBase.WndProc(m)
    End Sub
End Class
