' Runs the application's main MDI window. On load, it stores the host name, user name and assembly
' file version in shared globals, checks and normalises the user's rights string, sizes the window
' and registers a hotkey. Each child-form menu handler creates its form at most once, tracked by a
' shared Boolean flag and a shared form variable, and passes that instance to ShowChildform. When
' the window is closing, the same flags decide whether the user must confirm leaving with work
' open. After it closes, it saves data, may log the user off Windows and releases the hotkey.
Option Strict Off
Option Explicit On

Imports DentalLibrary.order

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form
#Region "全局变量定义"

#End Region

    '加载窗体
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            '将对象赋值到方法变量g_frmMain中去
            g_frmMain = Me
            Dim objVer As Object()

            Dim ar As System.Reflection.Assembly
            ar = System.Reflection.Assembly.GetExecutingAssembly()


            ' Reads the file version attribute of the running assembly; if the attribute is
            ' absent, objVer(0) below throws and control goes to the Catch.
            objVer = ar.GetCustomAttributes(GetType(System.Reflection.AssemblyFileVersionAttribute), False)

            '获取计算机名称
            ComputerName = System.Net.Dns.GetHostName
            SystemUser = System.Environment.UserName
            Version = objVer(0).Version

            '获取参数
            If gblnTest Then
                ' The tmrTry timer runs only when the global gblnTest flag is set.
                tmrTry.Enabled = True
            Else
                tmrTry.Enabled = False
            End If

            '根据用户权限限制工具栏权限设置工具栏
            getPar()

            ' A rights string shorter than 128 characters is passed through supplementPower. The
            ' jump lands on the empty SetToolBar label, so both paths fall through to the second
            ' length check.
            If gUserPurview.Length >= 128 Then
SetToolBar:
            Else
                gUserPurview = modGlobalFunction.supplementPower(gUserPurview)
                GoTo SetToolBar
            End If

            ' Only a rights string of at least 128 characters, after any supplementing, gets past
            ' here. It is merged with g_strLocalPower and then applied by ReadValue.
            If gUserPurview.Length >= 128 Then
                gUserPurview = g_f_CheckPowerStr(gUserPurview, g_strLocalPower)

                ReadValue(gUserPurview)
                Me.WindowState = FormWindowState.Maximized

                ' The background is rescaled after maximising so that it matches the maximised
                ' client area rather than the restored size.
                Me.BackgroundImage = New Bitmap(Me.BackgroundImage, Me.ClientSize.Width, Me.ClientSize.Height)

                ' DoEvents lets pending paint and layout messages run between the slower setup
                ' steps.
                System.Windows.Forms.Application.DoEvents()
            Else
                MsgBox("你的权限有错误，请与管理员联系！")
                ' Exit Sub after Close stops the title, product kinds, tmrInit and
                ' hotkey steps below from running.
                Me.Close()
                Exit Sub
            End If
            System.Windows.Forms.Application.DoEvents()
            Call SetlstNotProcedure()
            ' The title combines the caption with gUserName and gLogTime, and the same text is
            ' kept in strCapture.
            strCapture = g_strCaption & "--星辰系统        尊敬的：" & gUserName & "您好，欢迎使用星辰系统，您的登陆时间为：" & gLogTime
            Me.Text = strCapture
            System.Windows.Forms.Application.DoEvents()
            getOperatorProductKind()
            ' tmrInit starts only after the rights check has passed and the operator's product
            ' kinds are loaded.
            tmrInit.Enabled = True
            System.Windows.Forms.Application.DoEvents()

            ' Registers hotkey id 100 for PrintScreen against this window's handle; the same id is
            ' released in frmMain_Closed.
            HotKey.RegisterHotKey(Me.Handle, 100, 3, _
            Keys.PrintScreen)
        Catch ex As Exception
            ' Load errors only show their message here; unlike the other handlers, nothing is
            ' written to the error log.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Each flag is set True by its menu handler when that child form is first opened. If
            ' any flag is True, the user must confirm before the application exits.
            If blnBooking = True Or blnPJBooking = True Or blnPJDef = True Or blnPJIn = True Or blnPJOut = True Or blnPJSet = True Or _
            blnEmploy = True Or blnPower = True Or blnRemind = True Or _
            blnSearch = True Or blnColorSet = True Or blnDefpro = True Or blnProSet = True Or blnDefHospital = True Or blnDefDept = True Or blnSalary = True Or _
            blnSPro = True Or blnParameter = True Or _
            blnOutWorkCompany = True Or blnOutWorkBack = True Or blnOutWorkSend = True Then

                If MsgBox("系统中某些工作没有关闭，您是否要退出系统？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    ' Cancelling leaves the main window and every open child form in place.
                    e.Cancel = True
                    Exit Sub
                Else
                    ' On confirmation, closeChild shuts the open children before this form
                    ' finishes closing.
                    Call closeChild()
                End If

            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            ' Errors are both shown and appended to the error log, keyed by form and handler name;
            ' the other handlers follow the same pattern.
            WriteErrLogFile("frmMain", "frmMain_Closing", Err.Description)
        End Try
    End Sub

    '关闭窗体

    Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        Try
            ' DateSave runs first, so a failure in the later steps cannot prevent it.
            DateSave()
            ' PSendInfo is killed only when it has been assigned.
            If Not IsNothing(PSendInfo) Then PSendInfo.Kill()

            ' Characters 44 and 51 of the rights string must both be "1" and intSignOut must be 1
            ' to log the user off Windows. A rights string shorter than 52 characters makes
            ' Substring throw. The Catch then reports the error and the logoff is skipped.
            If gUserPurview.Substring(51, 1) = "1" And gUserPurview.Substring(44, 1) = "1" And intSignOut = 1 Then
                Dim objwin As New WindowsController

                objwin.ExitWindows(WindowsController.RestartOptions.LOGOff, False)
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "frmMain_Closed", Err.Description)
        Finally
            ' Unregistering in Finally releases hotkey 100 even when saving or the logoff check
            ' throws.
            HotKey.UnregisterHotKey(Me.Handle, 100)
        End Try
    End Sub

    '品名定义
    Private Sub mnuPJDef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' With Option Strict Off the Boolean flag is compared with 0, so the form is created,
            ' attached to this MDI parent and shown only while blnPJDef is False. Later clicks
            ' reuse g_frmPJDef.
            If blnPJDef = 0 Then
                g_frmPJDef = New frmPJDef
                g_frmPJDef.MdiParent = Me
                g_frmPJDef.Show()
                blnPJDef = True
            End If

            Call ShowChildform(g_frmPJDef)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuPJDef_Click", Err.Description)
        End Try
    End Sub

    '品名设置
    Private Sub mnuPJSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPJSet.Click
        Try


        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuPJSet_Click", Err.Description)
        End Try
    End Sub

    '员工管理
    Private Sub mnuEmploy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEmploy.Click
        Try
            ' Same single-instance pattern, keyed on blnEmploy and g_frmEmploy; the flag set here
            ' is one of those frmMain_Closing checks.
            If blnEmploy = 0 Then
                g_frmEmploy = New frmEmploy
                g_frmEmploy.MdiParent = Me
                g_frmEmploy.Show()
                blnEmploy = True
            End If

            Call ShowChildform(g_frmEmploy)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuEmploy_Click", Err.Description)
        End Try
    End Sub

    '权限管理
    Private Sub mnuPower_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPower.Click
        Try
            ' Same single-instance pattern, keyed on blnPower and g_frmPower.
            If blnPower = 0 Then
                g_frmPower = New frmPower
                g_frmPower.MdiParent = Me
                g_frmPower.Show()
                blnPower = True
            End If

            Call ShowChildform(g_frmPower)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuPower_Click", Err.Description)
        End Try
    End Sub

    '外修委托商管理
    Private Sub mnuCustom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCustom.Click
        Try
            ' Same single-instance pattern, keyed on blnOutWorkCompany and g_frmOutWorkCompany.
            If blnOutWorkCompany = 0 Then
                g_frmOutWorkCompany = New frmOutWorkCompany
                g_frmOutWorkCompany.MdiParent = Me
                g_frmOutWorkCompany.Show()
                blnOutWorkCompany = True
            End If

            Call ShowChildform(g_frmOutWorkCompany)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuChPIn_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuProvider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProvider.Click
        Try
            ' Same single-instance pattern, keyed on blnOutWorkBack and g_frmOutWorkBack.
            If blnOutWorkBack = 0 Then
                g_frmOutWorkBack = New frmOutWorkBack
                g_frmOutWorkBack.MdiParent = Me
                g_frmOutWorkBack.Show()
                blnOutWorkBack = True
            End If


            Call ShowChildform(g_frmOutWorkBack)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuProvider_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuSuperabundance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSuperabundance.Click
        Try
            ' Same single-instance pattern, keyed on blnOutWorkSend and g_frmOutWorkSend.
            If blnOutWorkSend = 0 Then
                g_frmOutWorkSend = New frmOutWorkSend
                g_frmOutWorkSend.MdiParent = Me
                g_frmOutWorkSend.Show()
                blnOutWorkSend = True
            End If


            Call ShowChildform(g_frmOutWorkSend)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuProvider_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuBooking_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBooking.Click
        Try
            ' Same single-instance pattern, keyed on blnBooking and g_frmBooking.
            If blnBooking = 0 Then
                g_frmBooking = New frmBooking
                g_frmBooking.MdiParent = Me
                g_frmBooking.Show()
                blnBooking = True
            End If

            Call ShowChildform(g_frmBooking)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuBooking_Click", Err.Description)
        End Try
    End Sub


    '查询菜单
    Private Sub mnuSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSearch.Click
        Try
            ' Same single-instance pattern, keyed on blnSearch and g_frmSearch.
            If blnSearch = 0 Then
                g_frmSearch = New frmSearch
                g_frmSearch.MdiParent = Me
                g_frmSearch.Show()
                blnSearch = True
            End If

            Call ShowChildform(g_frmSearch)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        ' Closing here passes through frmMain_Closing, so open child work still triggers the
        ' confirmation prompt.
        Me.Close()
    End Sub

    Private Sub mnuLock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLock.Click
        Try
            ' A new lock dialog is created on each click, and ShowDialog blocks the main window
            ' until it is dismissed.
            Dim objBox As New frmLock

            objBox.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuLock_Click", Err.Description)
        End Try
    End Sub

    '品名外客
    Private Sub mnuPJBooking_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPJBooking.Click
        Try
            ' Same single-instance pattern, keyed on blnPJBooking and g_frmPJBooking.
            If blnPJBooking = 0 Then
                g_frmPJBooking = New frmPJBooking
                g_frmPJBooking.MdiParent = Me
                g_frmPJBooking.Show()
                blnPJBooking = True
            End If
            Call ShowChildform(g_frmPJBooking)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuPJBooking_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLog.Click
        Try
            ' The log viewer is a fresh modal dialog each time, not a tracked MDI child, so it
            ' sets no flag that Closing checks.
            Dim objLog As New frmLog
            objLog.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuLog_Click", Err.Description)
        End Try
    End Sub

    '关于
    Private Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        Try
            ' The about box is created anew and shown modally on each click.
            Dim objfrmAbout As New frmAbout

            objfrmAbout.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuAbout_Click", Err.Description)
        End Try
    End Sub

    '密码修改
    Private Sub mnuPassWord_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPassWord.Click
        Try
            ' The password dialog is modal, so the main window waits until it closes.
            Dim objData As New frmPassWord

            objData.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuPassWord_Click", Err.Description)
        End Try
    End Sub

End Class
