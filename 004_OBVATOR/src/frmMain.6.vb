Imports System.Diagnostics

'主窗体：菜单和工具栏打开各自的窗体（每个窗体一个实例，bln 标志在窗体关闭时复位），启动后的初始化
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private frmSendPrint As SydeDex.FrmPrint

    '订单录入
    Private Sub mnuInputInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInputInfo.Click
        Try
            If blnInputInfo = False Then
                g_frmInputInfo = New frmInputInfo
                g_frmInputInfo.MdiParent = Me
                g_frmInputInfo.Show()
                blnInputInfo = True
            End If
            ShowChildform(g_frmInputInfo)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuInputInfo_Click", Err.Description)
        End Try
    End Sub

    '质检发货
    Private Sub mnuFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFinished.Click
        Try
            If blnFinished = False Then
                g_frmFinished = New frmFinished
                g_frmFinished.MdiParent = Me
                g_frmFinished.Show()
                blnFinished = True
            End If
            ShowChildform(g_frmFinished)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuFinished_Click", Err.Description)
        End Try
    End Sub

    '装箱发货
    Private Sub mnuSendOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendOrder.Click
        Try
            If blnfrmSendOrder = False Then
                g_frmSendOrder = New frmNewSendOrder
                g_frmSendOrder.MdiParent = Me
                g_frmSendOrder.Show()
                blnfrmSendOrder = True
            End If
            ShowChildform(g_frmSendOrder)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuSendOrder_Click", Err.Description)
        End Try
    End Sub

    '订单照片
    Private Sub mnuOrderPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOrderPicture.Click
        Try
            If blnfrmPicture = False Then
                g_frmPicture = New frmPicture
                g_frmPicture.MdiParent = Me
                g_frmPicture.Show()
                blnfrmPicture = True
            End If
            ShowChildform(g_frmPicture)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuOrderPicture_Click", Err.Description)
        End Try
    End Sub

    '卡片制作
    Private Sub mnuCardPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCardPrint.Click
        Try
            If blnfrmPrintCard = False Then
                g_frmPrintCard = New frmPrintCard
                g_frmPrintCard.MdiParent = Me
                g_frmPrintCard.Show()
                blnfrmPrintCard = True
            End If
            ShowChildform(g_frmPrintCard)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuCardPrint_Click", Err.Description)
        End Try
    End Sub

    '义齿材料
    Private Sub mnuBMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBMaterial.Click
        Try
            If blnBMaterial = False Then
                g_frmBMaterial = New frmBMaterial
                g_frmBMaterial.MdiParent = Me
                g_frmBMaterial.Show()
                blnBMaterial = True
            End If
            ShowChildform(g_frmBMaterial)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuBMaterial_Click", Err.Description)
        End Try
    End Sub

    '外单产品
    Private Sub mnuFProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFProduct.Click
        Try
            If blnFProduct = False Then
                g_frmFProduct = New frmFProduct
                g_frmFProduct.MdiParent = Me
                g_frmFProduct.Show()
                blnFProduct = True
            End If
            ShowChildform(g_frmFProduct)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuFProduct_Click", Err.Description)
        End Try
    End Sub

    '网络订单
    Private Sub mnuInsideR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsideR.Click
        Try
            If blnInsideR = False Then
                g_frmInsideR = New frmInsideR
                g_frmInsideR.MdiParent = Me
                g_frmInsideR.Show()
                blnInsideR = True
            End If
            ShowChildform(g_frmInsideR)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuInsideR_Click", Err.Description)
        End Try
    End Sub

    '在线沟通
    Private Sub mnuTranOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTranOrders.Click
        Try
            If blnfrmOrderCommunication = False Then
                g_frmOrderCommunication = New frmOrderCommunication
                g_frmOrderCommunication.MdiParent = Me
                g_frmOrderCommunication.Show()
                blnfrmOrderCommunication = True
            End If
            ShowChildform(g_frmOrderCommunication)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuTranOrders_Click", Err.Description)
        End Try
    End Sub

    '废料处理
    Private Sub mnuWasteSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWasteSteel.Click
        Try
            If blnfrmWasteSteel = False Then
                g_frmWasteSteel = New frmWasteSteel
                g_frmWasteSteel.MdiParent = Me
                g_frmWasteSteel.Show()
                blnfrmWasteSteel = True
            End If
            ShowChildform(g_frmWasteSteel)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuWasteSteel_Click", Err.Description)
        End Try
    End Sub

    '卡片指定
    Private Sub mnuCardNotPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCardNotPrint.Click
        Try
            If blnfrmCardHP = False Then
                g_frmCardHP = New frmCardHP
                g_frmCardHP.MdiParent = Me
                g_frmCardHP.Show()
                blnfrmCardHP = True
            End If
            ShowChildform(g_frmCardHP)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuCardNotPrint_Click", Err.Description)
        End Try
    End Sub

    '消毒记录
    Private Sub mnuDisinfect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisinfect.Click
        Try
            If blnDisinfect = False Then
                g_frmDisinfect = New frmDisinfect
                g_frmDisinfect.MdiParent = Me
                g_frmDisinfect.Show()
                blnDisinfect = True
            End If
            ShowChildform(g_frmDisinfect)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuDisinfect_Click", Err.Description)
        End Try
    End Sub

    '制作流程
    Private Sub mnuProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcess.Click
        Try
            If blnProcess = False Then
                g_frmProcess = New frmNewProcess
                g_frmProcess.MdiParent = Me
                g_frmProcess.Show()
                blnProcess = True
            End If
            ShowChildform(g_frmProcess)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuProcess_Click", Err.Description)
        End Try
    End Sub

    '延期待问
    Private Sub mnuDelayOrAsk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelayOrAsk.Click
        Try
            If blnDelayOrAsk = False Then
                g_frmDelayOrAsk = New frmDelayAsk
                g_frmDelayOrAsk.MdiParent = Me
                g_frmDelayOrAsk.Show()
                blnDelayOrAsk = True
            End If
            ShowChildform(g_frmDelayOrAsk)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuDelayOrAsk_Click", Err.Description)
        End Try
    End Sub

    '过程质检
    Private Sub mnuNewProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewProcess.Click
        Try
            If blnNewProcessQC = False Then
                g_frmNewProcessQC = New frmNewProcessQC
                g_frmNewProcessQC.MdiParent = Me
                g_frmNewProcessQC.Show()
                blnNewProcessQC = True
            End If
            ShowChildform(g_frmNewProcessQC)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuNewProcess_Click", Err.Description)
        End Try
    End Sub

    '出厂质检
    Private Sub mnuEndQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEndQC.Click
        Try
            If blnEndQC = False Then
                g_frmEndQC = New frmNewProcessQC
                g_frmEndQC.MdiParent = Me
                g_frmEndQC.Show()
                blnEndQC = True
            End If
            ShowChildform(g_frmEndQC)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuEndQC_Click", Err.Description)
        End Try
    End Sub

    '贵重材料
    Private Sub mnuNobleMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNobleMaterial.Click
        Try
            If blnfrmNobleMaterial = False Then
                g_frmNobleMaterial = New frmNobleMaterial
                g_frmNobleMaterial.MdiParent = Me
                g_frmNobleMaterial.Show()
                blnfrmNobleMaterial = True
            End If
            ShowChildform(g_frmNobleMaterial)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuNobleMaterial_Click", Err.Description)
        End Try
    End Sub

    '领料剩余
    Private Sub mnuLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLeft.Click
        Try
            If blnfrmleft = False Then
                g_frmleft = New frmleft
                g_frmleft.MdiParent = Me
                g_frmleft.Show()
                blnfrmleft = True
            End If
            ShowChildform(g_frmleft)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuLeft_Click", Err.Description)
        End Try
    End Sub

    '质检产品设置
    Private Sub mnuProductKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductKind.Click
        Try
            If blnProductKind = False Then
                g_frmProductKind = New frmProductKind
                g_frmProductKind.MdiParent = Me
                g_frmProductKind.Show()
                blnProductKind = True
            End If
            ShowChildform(g_frmProductKind)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuProductKind_Click", Err.Description)
        End Try
    End Sub

    '质检内容定义
    Private Sub mnuQCContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQCContent.Click
        Try
            If blnQCContent = False Then
                g_frmQCContent = New frmQCContent
                g_frmQCContent.MdiParent = Me
                g_frmQCContent.Show()
                blnQCContent = True
            End If
            ShowChildform(g_frmQCContent)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuQCContent_Click", Err.Description)
        End Try
    End Sub

    '地区定义
    Private Sub mnuExchangeRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExchangeRate.Click
        Try
            If blnfrmAreaDef = False Then
                g_frmAreaDef = New frmAreaDef
                g_frmAreaDef.MdiParent = Me
                g_frmAreaDef.Show()
                blnfrmAreaDef = True
            End If
            ShowChildform(g_frmAreaDef)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuExchangeRate_Click", Err.Description)
        End Try
    End Sub

    '黑名单
    Private Sub mnuBlackList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBlackList.Click
        Try
            If blnBlackList = False Then
                g_frmBlacklist = New frmBlackList
                g_frmBlacklist.MdiParent = Me
                g_frmBlacklist.Show()
                blnBlackList = True
            End If
            ShowChildform(g_frmBlacklist)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuBlackList_Click", Err.Description)
        End Try
    End Sub

    '员工提醒
    Private Sub mnuEmpRemind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmpRemind.Click
        Try
            If blnEmpRemind = False Then
                g_frmEmpRemind = New frmEmpRemind
                g_frmEmpRemind.MdiParent = Me
                g_frmEmpRemind.Show()
                blnEmpRemind = True
            End If
            ShowChildform(g_frmEmpRemind)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuEmpRemind_Click", Err.Description)
        End Try
    End Sub

    '大事提醒
    Private Sub mnuBigRemind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBigRemind.Click
        Try
            If blnBigRemind = False Then
                g_frmBigRemind = New frmBigRemind
                g_frmBigRemind.MdiParent = Me
                g_frmBigRemind.Show()
                blnBigRemind = True
            End If
            ShowChildform(g_frmBigRemind)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuBigRemind_Click", Err.Description)
        End Try
    End Sub

    '奖惩记录
    Private Sub mnuRewardsAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRewardsAP.Click
        Try
            If blnRewardsAP = False Then
                g_frmRewardsAP = New frmEmploySanction
                g_frmRewardsAP.MdiParent = Me
                g_frmRewardsAP.Show()
                blnRewardsAP = True
            End If
            ShowChildform(g_frmRewardsAP)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuRewardsAP_Click", Err.Description)
        End Try
    End Sub

    '宿舍管理
    Private Sub mnuDormitory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDormitory.Click
        Try
            If blnDormitory = False Then
                g_frmDormitory = New frmDormitory
                g_frmDormitory.MdiParent = Me
                g_frmDormitory.Show()
                blnDormitory = True
            End If
            ShowChildform(g_frmDormitory)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuDormitory_Click", Err.Description)
        End Try
    End Sub

    '奖惩定义
    Private Sub mnuRAPDef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRAPDef.Click
        Try
            If blnRAPDef = False Then
                g_frmRAPDef = New frmRAPDef
                g_frmRAPDef.MdiParent = Me
                g_frmRAPDef.Show()
                blnRAPDef = True
            End If
            ShowChildform(g_frmRAPDef)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuRAPDef_Click", Err.Description)
        End Try
    End Sub

    '员工制卡
    Private Sub mnuPrintEmployInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintEmployInfo.Click
        Try
            If blnfrmPrintEmployInfo = False Then
                g_frmPrintEmployInfo = New frmPrintEmployInfo
                g_frmPrintEmployInfo.MdiParent = Me
                g_frmPrintEmployInfo.Show()
                blnfrmPrintEmployInfo = True
            End If
            ShowChildform(g_frmPrintEmployInfo)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuPrintEmployInfo_Click", Err.Description)
        End Try
    End Sub

    '新查询
    Private Sub mnuNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewSearch.Click
        Try
            If blnfrmNewSearch = False Then
                g_frmNewSearch = New frmNewSearch
                g_frmNewSearch.MdiParent = Me
                g_frmNewSearch.Show()
                blnfrmNewSearch = True
            End If
            ShowChildform(g_frmNewSearch)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuNewSearch_Click", Err.Description)
        End Try
    End Sub

    '过程质检查询
    Private Sub mnuSearchQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchQC.Click
        Try
            If blnCheckQCGather = False Then
                g_frmCheckQCGather = New frmNewCheckQCGather
                g_frmCheckQCGather.MdiParent = Me
                g_frmCheckQCGather.Show()
                blnCheckQCGather = True
            End If
            ShowChildform(g_frmCheckQCGather)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuSearchQC_Click", Err.Description)
        End Try
    End Sub

    '上报汇总
    Private Sub mnuWasteSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWasteSearch.Click
        Try
            If blnfrmWasteSearch = False Then
                g_frmWasteSearch = New frmWasteSearch
                g_frmWasteSearch.MdiParent = Me
                g_frmWasteSearch.Show()
                blnfrmWasteSearch = True
            End If
            ShowChildform(g_frmWasteSearch)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuWasteSearch_Click", Err.Description)
        End Try
    End Sub

    '产量变化
    Private Sub mnuToothCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToothCC.Click
        Try
            If blnfrmToothCC = False Then
                g_frmToothCC = New frmToothCC
                g_frmToothCC.MdiParent = Me
                g_frmToothCC.Show()
                blnfrmToothCC = True
            End If
            ShowChildform(g_frmToothCC)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuToothCC_Click", Err.Description)
        End Try
    End Sub

    '装箱发货查询
    Private Sub mnuSendInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendInfo.Click
        Try
            If blnfrmSendInfo = False Then
                g_frmSendInfo = New frmSendInfo
                g_frmSendInfo.MdiParent = Me
                g_frmSendInfo.Show()
                blnfrmSendInfo = True
            End If
            ShowChildform(g_frmSendInfo)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuSendInfo_Click", Err.Description)
        End Try
    End Sub

    '消毒记录查询
    Private Sub mnuDisinfection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisinfection.Click
        Try
            If blnDisinfection = False Then
                g_frmDisinfection = New frmDisinfection
                g_frmDisinfection.MdiParent = Me
                g_frmDisinfection.Show()
                blnDisinfection = True
            End If
            ShowChildform(g_frmDisinfection)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuDisinfection_Click", Err.Description)
        End Try
    End Sub

    '流程监控
    Private Sub mnuControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuControl.Click
        Try
            If blnControl = False Then
                g_frmControl = New frmNewControl
                g_frmControl.MdiParent = Me
                g_frmControl.Show()
                blnControl = True
            End If
            ShowChildform(g_frmControl)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuControl_Click", Err.Description)
        End Try
    End Sub

    '生产进度监控
    Private Sub mnuDeptWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeptWork.Click
        Try
            If blnfrmDeptCondition = False Then
                g_frmDeptCondition = New frmDeptCondition
                g_frmDeptCondition.MdiParent = Me
                g_frmDeptCondition.Show()
                blnfrmDeptCondition = True
            End If
            ShowChildform(g_frmDeptCondition)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuDeptWork_Click", Err.Description)
        End Try
    End Sub

    '业务量汇总
    Private Sub mnuOperationSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOperationSummary.Click
        Try
            If blnfrmOperationSummary = False Then
                g_frmOperationSummary = New frmOperationSummary
                g_frmOperationSummary.MdiParent = Me
                g_frmOperationSummary.Show()
                blnfrmOperationSummary = True
            End If
            ShowChildform(g_frmOperationSummary)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuOperationSummary_Click", Err.Description)
        End Try
    End Sub

    '业务量监控
    Private Sub mnuOperationControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOperationControl.Click
        Try
            If blnfrmOperationControl = False Then
                g_frmOperationControl = New frmOperationControl
                g_frmOperationControl.MdiParent = Me
                g_frmOperationControl.Show()
                blnfrmOperationControl = True
            End If
            ShowChildform(g_frmOperationControl)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuOperationControl_Click", Err.Description)
        End Try
    End Sub

    '员工工作量计算
    Private Sub mnuEmployWorkCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployWorkCount.Click
        Try
            If blnfrmEmployWork = False Then
                g_frmEmployWork = New frmEmployWork
                g_frmEmployWork.MdiParent = Me
                g_frmEmployWork.Show()
                blnfrmEmployWork = True
            End If
            ShowChildform(g_frmEmployWork)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuEmployWorkCount_Click", Err.Description)
        End Try
    End Sub

    '工作量计算
    Private Sub mnuWorkCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWorkCount.Click
        Try
            If blnWorkCount = False Then
                g_frmWorkCount = New frmNWorkCount
                g_frmWorkCount.MdiParent = Me
                g_frmWorkCount.Show()
                blnWorkCount = True
            End If
            ShowChildform(g_frmWorkCount)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuWorkCount_Click", Err.Description)
        End Try
    End Sub

    '制作流程统计
    Private Sub mnuSearchPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchPro.Click
        Try
            If blnSearchPro = False Then
                g_frmSearchPro = New frmSearchPro
                g_frmSearchPro.MdiParent = Me
                g_frmSearchPro.Show()
                blnSearchPro = True
            End If
            ShowChildform(g_frmSearchPro)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuSearchPro_Click", Err.Description)
        End Try
    End Sub

    '内/外返分析
    Private Sub mnuInterOuterRedoSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInterOuterRedoSearch.Click
        Try
            If blnReProS = False Then
                g_frmReProS = New frmReProS
                g_frmReProS.MdiParent = Me
                g_frmReProS.Show()
                blnReProS = True
            End If
            ShowChildform(g_frmReProS)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuInterOuterRedoSearch_Click", Err.Description)
        End Try
    End Sub

    '义齿材料统计
    Private Sub mnuMMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMaterial.Click
        Try
            If blnMMaterial = False Then
                g_frmMMaterial = New frmMMaterial
                g_frmMMaterial.MdiParent = Me
                g_frmMMaterial.Show()
                blnMMaterial = True
            End If
            ShowChildform(g_frmMMaterial)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuMMaterial_Click", Err.Description)
        End Try
    End Sub

    '部门定义
    Private Sub mnuDefNDept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefNDept.Click
        Try
            If blnfrmDefNDept = False Then
                g_frmDefNDept = New frmDefNDept
                g_frmDefNDept.MdiParent = Me
                g_frmDefNDept.Show()
                blnfrmDefNDept = True
            End If
            ShowChildform(g_frmDefNDept)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuDefNDept_Click", Err.Description)
        End Try
    End Sub

    '产品点数设置
    Private Sub mnuProcessAndDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcessAndDot.Click
        Try
            If blnfrmProcessAndDot = False Then
                g_frmProcessAndDot = New frmProcessAndDot
                g_frmProcessAndDot.MdiParent = Me
                g_frmProcessAndDot.Show()
                blnfrmProcessAndDot = True
            End If
            ShowChildform(g_frmProcessAndDot)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuProcessAndDot_Click", Err.Description)
        End Try
    End Sub

    '凭证管理
    Private Sub mnuVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVoucher.Click
        Try
            If blnVoucher = False Then
                g_frmVoucher = New frmVoucher
                g_frmVoucher.MdiParent = Me
                g_frmVoucher.Show()
                blnVoucher = True
            End If
            ShowChildform(g_frmVoucher)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuVoucher_Click", Err.Description)
        End Try
    End Sub

    '报表设置
    Private Sub mnuReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReport.Click
        Try
            If blnfrmReportSet = False Then
                g_frmReportSet = New frmReportSet
                g_frmReportSet.MdiParent = Me
                g_frmReportSet.Show()
                blnfrmReportSet = True
            End If
            ShowChildform(g_frmReportSet)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuReport_Click", Err.Description)
        End Try
    End Sub

    '自定义导出设置
    Private Sub mnuOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutput.Click
        Try
            If blnfrmExcel = False Then
                g_frmexcel = New FormExcel
                g_frmexcel.MdiParent = Me
                g_frmexcel.Show()
                blnfrmExcel = True
            End If
            ShowChildform(g_frmexcel)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuOutput_Click", Err.Description)
        End Try
    End Sub

    '导入数据
    Private Sub mnuGetOutData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGetOutData.Click
        Try
            If blnGetOutDate = False Then
                g_frmGetOutData = New frmGetOutData
                g_frmGetOutData.MdiParent = Me
                g_frmGetOutData.Show()
                blnGetOutDate = True
            End If
            ShowChildform(g_frmGetOutData)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuGetOutData_Click", Err.Description)
        End Try
    End Sub

    '产品查询限制
    Private Sub mnuImportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportData.Click
        Try
            If blnOperaSearchSet = False Then
                g_frmOperaSearchSet = New FrmOperaSearchSet
                g_frmOperaSearchSet.MdiParent = Me
                g_frmOperaSearchSet.Show()
                blnOperaSearchSet = True
            End If
            ShowChildform(g_frmOperaSearchSet)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuImportData_Click", Err.Description)
        End Try
    End Sub

    '数据备份
    Private Sub mnuBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackUp.Click
        Try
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
            Process.Start(ReadTheOneXmlNode("Help", "WebSite"))
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuWebSite_Click", Err.Description)
        End Try
    End Sub

    '工具栏按钮与对应的菜单项相同；内返没有菜单项
    Private Sub tlbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMain.ButtonClick
        Try
            If e.Button Is tlbBooking Then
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
            tmrInit.Enabled = False
            gAppPath = Application.StartupPath
            gTop = 0
            gLeft = 0
            gWidth = Me.ClientSize.Width
            gHeight = Me.ClientSize.Height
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
        Const WM_HOTKEY As Integer = &H312
        If m.Msg = WM_HOTKEY Then ProcessHotKey(m)
        MyBase.WndProc(m)
    End Sub
End Class
