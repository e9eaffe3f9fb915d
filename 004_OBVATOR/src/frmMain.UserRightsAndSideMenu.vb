' Adapts the main MDI window to one user's permissions and opens child forms from the side menu.
' ReadValue reads a string of one-character flags. It hides each menu item or toolbar button whose
' flag is "0", and it hides a top-level menu when no flag checked for that menu's group granted
' access. The click handlers share one pattern: each keeps a form reference and a Boolean, builds
' its child form once as an MDI child of this window, and passes it to ShowChildform on every
' click. ReadValue only ever hides controls, so calling it again with a broader flag string cannot
' re-show anything it hid earlier.
Imports System.Data.SqlClient
Imports BLL
Imports Model
Imports QueryInterface
Imports CALRONOR.WinForm.Component
Imports System.Object

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

#Region "界面跟随用户的权限"
    ''' <summary>
    ''' Each flag is the character at a fixed zero-based position in strP. The highest position read
    ''' is 127, so strP needs at least 128 characters or Substring throws
    ''' ArgumentOutOfRangeException part-way through. Comparing the one-character string with the
    ''' number 0 makes VB convert it to a number. So "0" hides the item, any other digit grants it,
    ''' and a non-digit raises InvalidCastException. For example, "1" at position 4 leaves
    ''' mnuProRemind and tlbRemind visible.
    ''' </summary>
    Public Function ReadValue(ByVal strP As String)
        ' bln records whether any item in the current group stayed visible. It is reset to False
        ' before a new group, and if it is still False at the group's end, the group's parent menu
        ' is hidden.
        Dim bln As Boolean = False

        ' One flag can govern several controls: position 0 hides both the toolbar button and the
        ' menu item.
        If strP.Substring(0, 1) = 0 Then
            tlbBooking.Visible = False
            mnuInputInfo.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(4, 1) = 0 Then
            mnuProRemind.Visible = False
            tlbRemind.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(49, 1) = 0 Then
            mnuFinished.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(93, 1) = 0 Then
            mnuSendOrder.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(82, 1) = 0 Then
            mnuOrderPicture.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(96, 1) = 0 Then
            mnuCardPrint.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(45, 1) = 0 Then
            mnuBMaterial.Visible = False
        Else
            bln = True
        End If

        '2
        If strP.Substring(1, 1) = 0 Then
            mnuProSet.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(2, 1) = 0 Then
            mnuDefPro.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(3, 1) = 0 Then
            mnuColorSet.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(50, 1) = 0 Then
            mnuFProduct.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(62, 1) = 0 Then
            mnuInsideR.Visible = False
        Else
            bln = True
            ' This is the only flag here that also switches something on: tmrMenuBar is started
            ' when flag 62 is granted. A "0" at that position does not stop it.
            Me.tmrMenuBar.Enabled = True
        End If

        If strP.Substring(81, 1) = 0 Then
            mnuTranOrders.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(88, 1) = 0 Then
            mnuWasteSteel.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(108, 1) = 0 Then
            mnuCardNotPrint.Visible = False
        Else
            bln = True
        End If

        '3
        If strP.Substring(56, 1) = 0 Then
            mnuBackReason.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(94, 1) = 0 Then
            mnuProFinish.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(123, 1) = 0 Then
            mneOrderReceive.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(124, 1) = 0 Then
            mneOrderJudge.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(125, 1) = 0 Then
            mnePublishNews.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(126, 1) = 0 Then
            tsmiAuditing.Visible = False
        Else
            bln = True
        End If

        ' mnuProduct disappears only when every flag checked since the start of the method is "0".
        ' If flag 49 alone is "1", bln becomes True and mnuProduct stays visible.
        If bln = False Then
            mnuProduct.Visible = False
        End If

        ' No hide test separates the '4 and '6 blocks, so both blocks together decide mnuPJ. For
        ' example, granting only flag 78 keeps mnuPJ visible.
        bln = False
        '4
        If strP.Substring(78, 1) = 0 Then
            mnuDisinfect.Visible = False
            tlbDisinfect.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(8, 1) = 0 Then
            MnuInQC.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(44, 1) = 0 Then
            mnuProcess.Visible = False
            ' MenuItem5 is hidden together with mnuProcess and tlbProc whenever flag 44 is "0".
            MenuItem5.Visible = False
            tlbProc.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(57, 1) = 0 Then
            mnuDelayOrAsk.Visible = False
            tlbDAndA.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(79, 1) = 0 Then
            mnuNewProcess.Visible = False
            tlbPQC.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(80, 1) = 0 Then
            mnuEndQC.Visible = False
            tlbOutQC.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(6, 1) = 0 Then
            mnuAskRemind.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(92, 1) = 0 Then
            mnuNobleMaterial.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(89, 1) = 0 Then
            mnuLeft.Visible = False
        Else
            bln = True
        End If

        '6
        If strP.Substring(13, 1) = 0 Then
            ' From here the '6 items keep setting the same bln as the '4 items above.
            mnuPJBooking.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(14, 1) = 0 Then
            mnuBooking.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(113, 1) = 0 Then
            mnuProductKind.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(114, 1) = 0 Then
            mnuQCContent.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(64, 1) = 0 Then
            mnuCapacity.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(5, 1) = 0 Then
            mnuScheduling.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(65, 1) = 0 Then
            mnuEfficacy.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(119, 1) = 0 Then
            mnuMiddle.Visible = False
        Else
            bln = True
        End If

        ' mnuPJ is hidden only if none of the '4 or '6 flags granted an item.
        If bln = False Then
            mnuPJ.Visible = False
        End If

        bln = False

        '7
        If strP.Substring(10, 1) = 0 Then
            ' This block alone decides mnuC. Its seven flags are 10, 11, 12, 58, 68, 69 and 117.
            mnuProvider.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(11, 1) = 0 Then
            mnuDefHospital.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(12, 1) = 0 Then
            mnuCustom.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(58, 1) = 0 Then
            mnuBlackList.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(68, 1) = 0 Then
            mnuExchangeRate.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(69, 1) = 0 Then
            mnuSuperabundance.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(117, 1) = 0 Then
            mnuProSplit.Visible = False
        Else
            bln = True
        End If

        ' With all seven flags "0", every item under mnuC is already hidden, so the parent is
        ' hidden as well.
        If bln = False Then
            mnuC.Visible = False
        End If

        bln = False
        '8
        If strP.Substring(15, 1) = 0 Then
            ' This block decides mnuE from flags 15 to 17, 70 to 72, 53 to 55 and 109.
            mnuEmploy.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(16, 1) = 0 Then
            mnuPower.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(17, 1) = 0 Then
            mnuLog.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(70, 1) = 0 Then
            mnuPassWord.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(71, 1) = 0 Then
            mnuEmpRemind.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(72, 1) = 0 Then
            mnuBigRemind.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(53, 1) = 0 Then
            mnuRewardsAP.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(54, 1) = 0 Then
            mnuDormitory.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(55, 1) = 0 Then
            mnuRAPDef.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(109, 1) = 0 Then
            mnuPrintEmployInfo.Visible = False
        Else
            bln = True
        End If

        If bln = False Then
            mnuE.Visible = False
        End If

        bln = False

        ' The search group starts here and ends with the mnuS test. Flag 18 also hides tlbSPro,
        ' which the final toolbar test counts.
        If strP.Substring(18, 1) = 0 Then
            mnuSPro.Visible = False
            tlbSPro.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(19, 1) = 0 Then
            mnuSearch.Visible = False
        Else
            bln = True
        End If
        ' mnuNewSearch is hidden for every user whatever the flags say, and it never sets bln.
        mnuNewSearch.Visible = False
        If strP.Substring(20, 1) = 0 Then
            MnuInQCSearch.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(83, 1) = 0 Then
            mnuSearchQC.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(90, 1) = 0 Then
            mnuWasteSearch.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(103, 1) = 0 Then
            mnuToothCC.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(106, 1) = 0 Then
            mnuSendInfo.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(21, 1) = 0 Then
            mnuDisinfection.Visible = False
        Else
            bln = True
        End If

        ' This flag is compared with the string "0" rather than a number, so it is a plain string
        ' comparison: any other character, digit or not, grants the item.
        If strP.Substring(116, 1) = "0" Then
            mnuProcessPrint.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(127, 1) = "0" Then
            mnuProcedureSearch.Visible = False
        Else
            bln = True
        End If

        ' mnuS stays visible if any flag in the search group, from position 18 to 127, granted an
        ' item.
        If bln = False Then
            mnuS.Visible = False
        End If

        bln = False
        '9
        If strP.Substring(23, 1) = 0 Then
            ' Flags in this block decide whether mnuState stays visible.
            mnuSalary.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(24, 1) = 0 Then
            mnuIssueSalary.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(33, 1) = 0 Then
            mnuFinance.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(40, 1) = 0 Then
            mnuControl.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(41, 1) = 0 Then
            mnuDeptWork.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(34, 1) = 0 Then
            mnuOperation.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(101, 1) = 0 Then
            mnuOperationSummary.Visible = False
        Else
            bln = True
        End If
        If strP.Substring(102, 1) = 0 Then
            mnuOperationControl.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(99, 1) = 0 Then
            mnuEmployWorkCount.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(31, 1) = 0 Then
            mnuWorkCount.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(42, 1) = 0 Then
            mnuSearchPro.Visible = False
        Else
            bln = True
        End If

        ' Two flags share one item here: it is hidden only when flags 43 and 91 are both "0". With
        ' 43 = "0" and 91 = "1" the condition is False, so the item stays and bln is set. VB's And
        ' evaluates both sides, so both positions are always read.
        If strP.Substring(43, 1) = 0 And strP.Substring(91, 1) = 0 Then
            mnuInterOuterRedoSearch.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(111, 1) = 0 And strP.Substring(112, 1) = 0 Then
            ' The same both-must-be-"0" rule applies, this time to flags 111 and 112.
            mnuInterOuterRedoDetailSearch.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(73, 1) = 0 Then
            mnuMMaterial.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(66, 1) = 0 Then
            mnuInComeAnl.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(98, 1) = 0 Then
            mnuDefNDept.Visible = False
            ' MenuItem16 is hidden when either flag 98 or flag 25 is "0", so it stays visible only
            ' when both are granted.
            Me.MenuItem16.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(25, 1) = 0 Then
            mnuDefDept.Visible = False
            Me.MenuItem16.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(104, 1) = 0 Then
            mnuProcessAndDot.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(63, 1) = 0 Then
            mnuVoucher.Visible = False
        Else
            bln = True
        End If
        ' mnuState disappears only when none of the flags in this block, including the paired ones
        ' above, granted an item.
        If bln = False Then
            mnuState.Visible = False
        End If
        bln = False
        '11
        If strP.Substring(75, 1) = 0 Then
            ' This group decides mnuEnd. The SystemSet check further down also counts toward it.
            mnuLock.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(26, 1) = 0 Then
            mnuParameter.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(32, 1) = 0 Then
            mnuSystem.Visible = False
        Else
            bln = True
        End If

        ' This is the opposite rule to MenuItem16: MenuItem11 is hidden only when flags 26 and 32
        ' are both "0".
        If strP.Substring(26, 1) = 0 And strP.Substring(32, 1) = 0 Then
            Me.MenuItem11.Visible = False
        End If

        If strP.Substring(100, 1) = 0 Then
            mnuReport.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(107, 1) = 0 Then
            mnuSendPrint.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(7, 1) = 0 Then
            mnuOutput.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(74, 1) = 0 Then
            mnuGetOutData.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(47, 1) = 0 Then
            mnuBackUp.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(48, 1) = 0 Then
            mnuRestore.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(37, 1) = 0 Then
            mnuDefReason.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(46, 1) = 0 Then
            mnuImportData.Visible = False
        Else
            bln = True
        End If

        If strP.Substring(120, 1) = 0 Then
            mnuQueryLimit.Visible = False
        Else
            bln = True
        End If

        ' mnuMaterialSet depends on a database setting, not on strP. The query reads Value4 of the
        ' SystemSet row whose Kind is 'WareOutKind', and Isnull turns NULL into 0. After CInt, a 0
        ' hides the item; any other value keeps it and counts toward keeping mnuEnd visible.
        If CInt(GetFirstRecord("Select Isnull(Value4,0) from SystemSet where Kind ='WareOutKind'", 1, 0)) = 0 Then
            mnuMaterialSet.Visible = False
        Else
            bln = True
        End If
        ' mnuEnd is hidden only when every flag in this group is "0" and the SystemSet value is 0.
        If bln = False Then mnuEnd.Visible = False
        ' tlbInnerReDo has no menu counterpart and does not set bln; it matters only to the
        ' toolbar test below.
        If strP.Substring(59, 1) = 0 Then tlbInnerReDo.Visible = False
        ' The whole toolbar is hidden only when flags 0, 4, 18, 44, 57, 59, 78, 79 and 80 are all
        ' "0", i.e. when every toolbar button is hidden.
        If strP.Substring(0, 1) = 0 And strP.Substring(4, 1) = 0 And strP.Substring(18, 1) = 0 And strP.Substring(44, 1) = 0 And strP.Substring(57, 1) = 0 And strP.Substring(59, 1) = "0" And strP.Substring(78, 1) = 0 And strP.Substring(79, 1) = 0 And strP.Substring(80, 1) = 0 Then tlbMain.Visible = False
    End Function
#End Region

#End Region
#Region "左目录栏操作"
    ''' <summary>
    ''' blnProSet and g_frmProSet together keep frmProSet to a single instance. The form is built,
    ''' parented and shown only while blnProSet is False; later clicks skip construction and pass
    ''' the existing g_frmProSet to ShowChildform.
    ''' </summary>
    Private Sub mnuProSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProSet.Click
        Try

            If blnProSet = False Then
                g_frmProSet = New frmProSet
                ' MdiParent is set before Show so the form opens inside this window rather than as
                ' a separate top-level window.
                g_frmProSet.MdiParent = Me
                g_frmProSet.Show()
                ' The flag is set only after Show returns. If construction or Show throws, it
                ' stays False and the next click tries again.
                blnProSet = True
            End If
            ' This call runs on first and later clicks alike, so the existing instance is handed
            ' over even when nothing new was built.
            ShowChildform(g_frmProSet)

        Catch ex As Exception
            ' Inside Catch, VB's Err object reflects the caught exception, so its number, source
            ' and description are shown to the user. The same description is then logged.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            ' The second argument names this handler in the log entry. A handler copied from this
            ' one needs its own name here.
            WriteErrLogFile("frmMain", "mnuProSet_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' This uses the same single-instance pattern as mnuProSet_Click, with blnDefpro and
    ''' g_frmDefPro.
    ''' </summary>
    Private Sub mnuDefPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDefPro.Click
        Try

            If blnDefpro = False Then
                g_frmDefPro = New frmDefPro
                g_frmDefPro.MdiParent = Me
                g_frmDefPro.Show()
                blnDefpro = True
            End If
            ShowChildform(g_frmDefPro)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmMain", "mnuDefPro_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The same pattern again, using blnColorSet and g_frmColorSet for frmColorSet.
    ''' </summary>
    Private Sub mnuColorSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorSet.Click
        Try

            If blnColorSet = False Then
                g_frmColorSet = New frmColorSet
                g_frmColorSet.MdiParent = Me
                g_frmColorSet.Show()
                blnColorSet = True
            End If
            ShowChildform(g_frmColorSet)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmMain", "mnuColorSet_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' g_frmProRemind holds a frmSendRemind instance; apart from that, the flow matches the other
    ''' handlers.
    ''' </summary>
    Private Sub mnuProRemind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProRemind.Click
        Try
            If blnProRemind = False Then
                g_frmProRemind = New frmSendRemind
                g_frmProRemind.MdiParent = Me
                g_frmProRemind.Show()
                blnProRemind = True
            End If
            ShowChildform(g_frmProRemind)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmMain", "mnuProRemind_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' g_frmDefHospital holds a frmHospitalDef instance, guarded by blnDefHospital in the same way.
    ''' </summary>
    Private Sub mnuDefHospital_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDefHospital.Click
        Try
            If blnDefHospital = False Then
                g_frmDefHospital = New frmHospitalDef
                g_frmDefHospital.MdiParent = Me
                g_frmDefHospital.Show()
                blnDefHospital = True
            End If
            ShowChildform(g_frmDefHospital)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmMain", "mnuDefHospital_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' This handler opens the form behind mnuSPro. ReadValue ties mnuSPro's visibility to flag 18,
    ''' together with tlbSPro.
    ''' </summary>
    Private Sub mnuSPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSPro.Click
        Try
            If blnSPro = False Then
                g_frmSPro = New frmSPro
                g_frmSPro.MdiParent = Me
                g_frmSPro.Show()
                blnSPro = True
            End If
            ShowChildform(g_frmSPro)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            ' The log entry names mnuSPro_Click so failures here can be told apart from the other
            ' handlers.
            WriteErrLogFile("frmMain", "mnuSPro_Click", Err.Description)
        End Try
    End Sub

#End Region

End Class
