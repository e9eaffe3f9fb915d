' Handles the main MDI window's menu clicks for statistical analysis, quality inspection,
' production registration, parameter setup and network-order screens, plus a print-screen hot key
' and two timers that flag pending network orders in the title bar. Most handlers share one
' pattern: a module-level Boolean flag decides whether a new child form is built, parented to this
' window and shown, and ShowChildform is then called with the global form variable so an existing
' instance is brought forward instead of duplicated. Some screens come instead from shared
' instances in external libraries, or open as modal dialogs. tmrMenuBar polls the orders table and
' switches tmrCature on or off, and tmrCature alternates the caption between strCapture and a
' notice. Most handlers catch errors, show the Err details and write them to the error log under
' the form name and a handler label.
Imports OBVATOR.modGlobalparameter
Imports Aspose.Cells
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "


#End Region

#Region "统计分析"
    ''' <summary>
    ''' The two permission checks are independent, so a user with both characters set to "1" gets
    ''' both screens and a user with neither gets nothing. Substring is zero-based, so position 111
    ''' is the 112th character; a purview string shorter than 113 characters makes Substring throw
    ''' and lands in the Catch.
    ''' </summary>
    Private Sub mnuInterOuterRedoDetailSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInterOuterRedoDetailSearch.Click
        Try
            '外返明细（权限 111）：frmBackReason 显示明细；内返明细（权限 112）：frmReProS 逐条列出
            If gUserPurview.Substring(111, 1) = "1" Then
                ShowChild(g_frmBackReason, blnBackReason, "mnuReProS_Click")
                ' The tick is set after ShowChild returns, so it applies to whichever instance
                ' g_frmBackReason refers to at that point.
                g_frmBackReason.chkShowDetail.Checked = True
            End If
            If gUserPurview.Substring(112, 1) = "1" Then ShowChild(g_frmReProS, blnReProS, "mnuReProS_Click")
        Catch ex As Exception
            ' Err is filled from the caught exception, so number, source and description describe
            ' this failure; the third argument becomes the message box caption.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuReProS_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuCapacity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCapacity.Click
        Try
            ' The flag, not g_frmCapacity itself, decides whether a new form is built. While
            ' blnCapacity is True, every click passes the stored instance to ShowChildform, and
            ' Show runs only at creation.
            If blnCapacity = False Then
                g_frmCapacity = New frmCapacity
                g_frmCapacity.MdiParent = Me
                g_frmCapacity.Show()
                blnCapacity = True
            End If
            ShowChildform(g_frmCapacity)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuCapacity_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuScheduling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScheduling.Click
        Try
            ' Same create-once-then-bring-forward pattern, keyed on blnScheduling.
            If blnScheduling = False Then
                g_frmScheduling = New frmScheduling
                g_frmScheduling.MdiParent = Me
                g_frmScheduling.Show()
                blnScheduling = True
            End If
            ShowChildform(g_frmScheduling)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuScheduling_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuEfficacy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEfficacy.Click
        Try
            ' Same pattern, keyed on blnEfficacy; each flag must match its own form variable or
            ' the wrong instance state is assumed.
            If blnEfficacy = False Then
                g_frmEfficacy = New frmEfficacy
                g_frmEfficacy.MdiParent = Me
                g_frmEfficacy.Show()
                blnEfficacy = True
            End If
            ShowChildform(g_frmEfficacy)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuEfficacy_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuProcessPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcessPrint.Click
        Try
            If blnfrmPrintProcess = False Then
                g_frmPrintProcess = New frmPrintProcess
                g_frmPrintProcess.MdiParent = Me
                g_frmPrintProcess.Show()
                blnfrmPrintProcess = True
            End If
            ShowChildform(g_frmPrintProcess)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuProcessPrint_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuAskRemind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAskRemind.Click
        Try
            If blnfrmAskRemind = False Then
                g_frmAskRemind = New frmAskRemind
                g_frmAskRemind.MdiParent = Me
                g_frmAskRemind.Show()
                blnfrmAskRemind = True
            End If
            ShowChildform(g_frmAskRemind)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuProcessPrint_Click", Err.Description)
        End Try

    End Sub
#End Region

#Region "部加工设置详情"
    Private Sub MnuInQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuInQC.Click
        Try
            If blnfrmIncomingQc = False Then
                g_frmIncomingQc = New frmIncomingQC
                g_frmIncomingQc.MdiParent = Me
                g_frmIncomingQc.Show()
                blnfrmIncomingQc = True
            End If
            ShowChildform(g_frmIncomingQc)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuProcessPrint_Click", Err.Description)
        End Try
    End Sub

    Private Sub MnuInQCSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuInQCSearch.Click
        Try
            If blnfrmSearchIncomeQC = False Then
                g_frmSearchIncomeQC = New FrmSearchIncomeQC
                g_frmSearchIncomeQC.MdiParent = Me
                g_frmSearchIncomeQC.Show()
                blnfrmSearchIncomeQC = True
            End If
            ShowChildform(g_frmSearchIncomeQC)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuProcessPrint_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuDefReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefReason.Click
        Try
            Dim objReworkAM As ReworkManage.Access = ReworkManage.Access.getInstance()
            ' Order matters for the visible result: the form is shown first, then moved using the
            ' top and left globals, then activated so it ends up in front.
            objReworkAM.showMainForm(Me, gWidth - 4, gHeight - 47, FormWindowState.Normal, FormStartPosition.WindowsDefaultLocation)
            objReworkAM.setLocation(objReworkAM.getMainFormInstance(), gTop - 1, gLeft - 1)
            objReworkAM.ActivateMainForm()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuDefReason_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to mnuBackReason.Click despite its name; follows the flag pattern with blnfrmRedoInput
    ''' and g_frmRedoInput.
    ''' </summary>
    Private Sub mnuRedoInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackReason.Click
        Try
            If blnfrmRedoInput = False Then
                g_frmRedoInput = New frmRedoInput
                g_frmRedoInput.MdiParent = Me
                g_frmRedoInput.Show()
                blnfrmRedoInput = True
            End If
            ShowChildform(g_frmRedoInput)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuRedoInput_Click", Err.Description)
        End Try
    End Sub
#End Region

#Region "菜单:加工生产/部加工品检测"
    Private Sub mnuInComeAnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInComeAnl.Click
        Try
            ' This screen has no flag. A new instance is built when none exists, when it was
            ' closed or when its caption is empty. Show is called on every click, not only on creation.
            If IsNothing(g_frmInComeAnl) Then
                g_frmInComeAnl = New IQCAnalyser.FrmMain()
                g_frmInComeAnl.MdiParent = Me
                g_frmInComeAnl.StartPosition = FormStartPosition.CenterScreen
            ElseIf g_frmInComeAnl.IsDisposed OrElse g_frmInComeAnl.Text = "" Then
                g_frmInComeAnl = New IQCAnalyser.FrmMain()
                g_frmInComeAnl.MdiParent = Me
                g_frmInComeAnl.StartPosition = FormStartPosition.CenterScreen
            End If
            ' Show is needed here because neither creation branch calls it; for an already visible
            ' instance it changes nothing before ShowChildform runs.
            g_frmInComeAnl.Show()
            ShowChildform(g_frmInComeAnl)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuInComeAnl_Click", Err.Description)
        End Try
    End Sub
#End Region

#Region "菜单:完工加工品检测"
    Private Sub mnuProFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProFinish.Click
        Try
            If blnProductFinish = False Then
                g_frmProductFinish = New frmProductFinish
                g_frmProductFinish.MdiParent = Me
                g_frmProductFinish.Show()
                blnProductFinish = True
            End If
            ShowChildform(g_frmProductFinish)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuInComeAnl_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuProSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProSplit.Click
        Try
            If blnOutWorkProSplit = False Then
                g_frmOutWorkProSplit = New frmOutWorkProSplit
                g_frmOutWorkProSplit.MdiParent = Me
                g_frmOutWorkProSplit.Show()
                blnOutWorkProSplit = True
            End If
            ShowChildform(g_frmOutWorkProSplit)
        Catch ex As Exception
            ' Unlike the other handlers, this box uses the default OK button and passes no caption
            ' argument.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuProSplit_Click", Err.Description)
        End Try
    End Sub
#End Region

#Region "菜单:加工生产/生产中间登记"
    Private Sub mnuMiddle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMiddle.Click
        Try
            If blnProMiddle = False Then
                g_frmProMiddle = New frmProMiddle
                g_frmProMiddle.MdiParent = Me
                g_frmProMiddle.Show()
                blnProMiddle = True
            End If
            ShowChildform(g_frmProMiddle)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuMiddle_Click", Err.Description)
        End Try
    End Sub
#End Region

#Region "菜单:参数设置"

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMaterialSet.Click
        Try
            If blnfrmMaterialSet = False Then
                g_frmMaterialSet = New frmMaterialSet
                g_frmMaterialSet.MdiParent = Me
                g_frmMaterialSet.Show()
                blnfrmMaterialSet = True
            End If
            ShowChildform(g_frmMaterialSet)
        Catch ex As Exception
            ' Here the whole exception text is shown and nothing is written to the error log.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub mnuQueryLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQueryLimit.Click
        ' No Try block here or in the next handler: an exception while building or showing the
        ' form is not caught in this method.
        If blnfrmQueryLimit = False Then
            g_frmQueryLimit = New frmQueryLimit
            g_frmQueryLimit.MdiParent = Me
            g_frmQueryLimit.Show()
            blnfrmQueryLimit = True
        End If
        ShowChildform(g_frmQueryLimit)
    End Sub
    Private Sub mnuProductKindRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductKindRelation.Click
        If blnfrmKinds = False Then
            g_frmKinds = New frmKinds
            g_frmKinds.MdiParent = Me
            g_frmKinds.Show()
            blnfrmKinds = True
        End If
        ShowChildform(g_frmKinds)
    End Sub

 
#End Region

    Private Sub ProcessHotKey(ByVal m As System.Windows.Forms.Message)
        ' Acts on the string form of the message's WParam. Only "100" has a branch, and any other
        ' value falls through without doing anything.
        Select Case m.WParam.ToString()
            Case "100"
                Dim frmPrint As New frmPrintScreen
                ' The dialog is modal, so Kind is read only after the user closes it.
                frmPrint.ShowDialog()
                ' When the dialog reports Kind 1, the X: drive is disconnected unless an MDI child
                ' named frmSPro or frmPic is open. Example: with frmSPro and frmCapacity open,
                ' blnFound becomes True on the first match and no disconnect happens.
                If frmPrint.Kind = 1 Then
                    Dim blnFound As Boolean = False
                    For Each frmChild As System.Windows.Forms.Form In Me.MdiChildren
                        If frmChild.Name = "frmSPro" Or frmChild.Name = "frmPic" Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFound Then
                        Dim strDrive As String = "X:"
                        NetW.NetworkConnection.Disconnect(strDrive)
                    End If
                End If
                ' ShowDialog does not dispose the form when it closes, so Dispose releases it
                ' explicitly after Kind has been read.
                frmPrint.Dispose()
        End Select
    End Sub

#Region "菜单:网络定制"
    Private Sub mneOrderJudge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mneOrderJudge.Click
        Dim coFrmJudage As New ReworkManage.FrmNetOrderJudgeView
        ' The instance returned by GetStaticInstance is the one parented and shown. Restoring a
        ' minimized state before Show lets a repeated click bring back a form the user had
        ' minimized.
        coFrmJudage = ReworkManage.FrmNetOrderJudgeView.GetStaticInstance
        coFrmJudage.MdiParent = Me
        If coFrmJudage.WindowState = FormWindowState.Minimized Then coFrmJudage.WindowState = FormWindowState.Normal
        coFrmJudage.Show()
    End Sub

    Private Sub mnePublishNews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnePublishNews.Click
        Dim coFrmPublichNews As New ReworkManage.FrmPublishNews

        ' GetStaticInstance receives gUserDID, the same global passed to the cost-check form
        ' below.
        coFrmPublichNews = ReworkManage.FrmPublishNews.GetStaticInstance(gUserDID)
        coFrmPublichNews.MdiParent = Me
        If coFrmPublichNews.WindowState = FormWindowState.Minimized Then coFrmPublichNews.WindowState = FormWindowState.Normal
        coFrmPublichNews.Show()
    End Sub

    Private Sub tsmiAuditing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAuditing.Click
        Dim frmCostCheck As New QueryInterface.FrmOrderCostCheck(gUserDID)
        ' The form is shown only when HisInterfaceAvaliable is True. Otherwise it is disposed
        ' without being displayed, and the click has no visible effect.
        If frmCostCheck.HisInterfaceAvaliable Then
            frmCostCheck.MdiParent = Me
            frmCostCheck.Show()
        Else
            frmCostCheck.Dispose()
        End If
    End Sub

    Private Sub mneOrderReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mneOrderReceive.Click
        ' Flag pattern keyed on blnOrderDetail, without error handling.
        If blnOrderDetail = False Then
            g_frmOrderDetail = New frmOrderDetail
            g_frmOrderDetail.MdiParent = Me
            g_frmOrderDetail.Show()
            blnOrderDetail = True
        End If
        ShowChildform(g_frmOrderDetail)
    End Sub

    Private Sub mnuProcedureSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcedureSearch.Click
        If blnfrmSpecial = False Then
            g_frmSpecial = New frmSpecial
            g_frmSpecial.MdiParent = Me
            g_frmSpecial.Show()
            blnfrmSpecial = True
        End If
        ShowChildform(g_frmSpecial)
    End Sub

#End Region

    Private Sub tmrMenuBar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMenuBar.Tick
        Try
            ' The timer is switched off while the count runs and is turned back on only after the
            ' count succeeds. If the query or CDbl throws, the Catch leaves it off, so polling
            ' stops until something re-enables tmrMenuBar.
            tmrMenuBar.Enabled = False
            ' The first field of the count query is converted with CDbl. Example: a result of 3
            ' gives 3.0 > 0, so the blinking timer starts; a result of 0 stops it and restores the
            ' plain caption, so the notice does not stay on screen.
            If CDbl(GetFirstRecord("select count(Orderid) from orders", 1, 0)) > 0.0R Then
                tmrCature.Enabled = True
            Else
                tmrCature.Enabled = False
                Me.Text = strCapture
            End If
            tmrMenuBar.Enabled = True
            Exit Sub
        Catch ex As Exception
            tmrMenuBar.Enabled = False
        End Try
    End Sub

    Private Sub tmrCature_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCature.Tick
        Try
            ' Each tick flips between the plain caption and the caption with the notice appended,
            ' which makes the title blink. Example: the caption equals strCapture, the next tick
            ' appends the notice, and the tick after restores it. Any other caption, such as one
            ' set elsewhere, is reset to strCapture first.
            If Me.Text = strCapture Then
                Me.Text = strCapture & "  您有新的网络订单，请注意查收"
            Else
                Me.Text = strCapture
            End If
        Catch ex As Exception
            ' On error only this timer stops; tmrMenuBar keeps polling and switches it on again on
            ' a later tick when orders exist.
            tmrCature.Enabled = False
        End Try
    End Sub

    Private Sub MenuItem4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' Modal dialog disposed right after it closes, so each click builds a fresh
        ' frmHospitalDef.
        Dim frmHos As New frmHospitalDef
        frmHos.ShowDialog()
        frmHos.Dispose()
    End Sub
    '产品材料成本管理信息系统
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        ' Uses the My.Forms default instance, shown modally. Unlike the dialog above, it is not
        ' disposed here, so later clicks show the same default instance again.
        My.Forms.frmManagementProductMeterialCost.ShowDialog()
    End Sub
End Class
