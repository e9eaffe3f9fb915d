' Sets up the search form: it sizes the form to the screen, fills lookup combo boxes and sets a
' default date range, then reshapes itself for each search class. Choosing a class in
' cboSearchClass hides every panel, shows the class's own panels, refills cboItem and calls that
' class's cls* setup routine. Choosing an item in cboItem then refines the panels or reruns setup
' with a mode number. Because cboSearchClass's handler sets cboItem.SelectedIndex, it usually
' triggers cboItem's handler straight away. Closing the form clears the shared blnSearch flag.
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

#Region " 成员变量 "

#End Region

#Region " 事件 "

#Region " 窗体事件 "
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            modGlobalFunction.WriteErrLogFile("frmSearch", "cmdClose_Click", Err.Description)
        End Try
    End Sub

    '窗体加载
    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.Top = 0
            Me.Left = 0
            Me.Height = modGlobalparameter.gHeight - 30
            Me.Width = modGlobalparameter.gWidth - 4
            ' A visible toolbar takes 47 pixels off the height instead of 30, which leaves 17
            ' pixels for it.
            If modGlobalparameter.g_frmMain.tlbMain.Visible = True Then
                Me.Height = modGlobalparameter.gHeight - 47
            Else
                Me.Height = modGlobalparameter.gHeight - 30
            End If

            Me.Width = modGlobalparameter.gWidth - 4
            Me.cboTryShelfTKind.SelectedIndex = 0
            ' Search stays disabled until a class and item are chosen. Only the single-date picker
            ' is enabled at first, not the start/end pair.
            Me.btnSearch.Enabled = False
            Me.dtpStart.Enabled = False
            Me.dtpEnd.Enabled = False
            Me.dtpDate.Enabled = True
            selectDept()
            selectItems()
            ReadXML()
            Me.dtpStart.Value = Now.AddMonths(-1)
            ' The range runs from one month before now at 00:00 to dtpEnd's current date at 23:59,
            ' so both end days are covered in full.
            Me.dtpStart.Text = getDateAndTime([getType].type_Smalldate, Me.dtpStart.Value, 1) & " 00:00"
            Me.dtpEnd.Text = getDateAndTime([getType].type_Smalldate, Me.dtpEnd.Value, 1) & " 23:59"
            ResultToCBO(Me.cboWasteName, "select value1 from systemset where kind='WasteName'", 0)
            ResultToCBO(Me.CboWReason, "select value1 from systemset where kind='WasteReason'", 0)
            ResultToCBO(Me.CboDoKind, "select value1 from systemset where kind='WasteDealMethod'", 0)
        Catch ex As Exception
            MsgBox("发生错误！" & _
            "错误号：" & Err.Number & _
            "；错误源：" & Err.Source & _
            "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            modGlobalFunction.WriteErrLogFile("frmSearch", "frmSearch_Load", Err.Description)
        End Try
    End Sub

    '窗体关闭
    Private Sub frmSearch_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            ' This runs after every close path, including cmdClose, so blnSearch is false once the
            ' form is gone.
            blnSearch = False
        Catch ex As Exception
            modGlobalFunction.WriteErrLogFile("frmSearch", "frmSearch_Closed", Err.Description)
        End Try
    End Sub

#End Region
    Private Sub cboSearchClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearchClass.SelectedIndexChanged
        ' "全部查询" is re-added as item 0 on every class change. Classes that build their own list
        ' call Items.Clear again to drop it.
        Me.cboItem.Items.Clear()
        Me.cboItem.Items.Add("全部查询")
        Me.btnSearch.Enabled = False

        ' Every panel is hidden and the default controls restored first, so panels from the
        ' previously chosen class never stay on screen.
        Me.pnlEmploy.Visible = False
        Me.pnlHospital.Visible = False
        Me.pnlWare.Visible = False
        Me.pnlEmp.Visible = False
        Me.pnlUseRecord.Visible = False
        Me.pnlShelf.Visible = False
        Me.pnlOpHospital.Visible = False
        Me.pnlM.Visible = False
        Me.plnWaste.Visible = False
        Me.cboOperatKind.Visible = True
        Me.Label37.Visible = True
        Me.chkUseTime.Visible = False
        Me.radDate.Enabled = True
        Me.dtpDate.Enabled = True
        Me.radDates.Enabled = True
        Select Case Me.cboSearchClass.Text
            Case "领料申请"
                Me.pnlWare.Visible = True
                Me.pnlEmp.Visible = True
                ResultToCBO(cboWKind, "select distinct Kind from PJ where isnull(Kind,'')<>''", 1)
                clsPJBooking()
            Case "员工查询"
                Me.pnlEmploy.Visible = True
                Me.cboItem.Items.Add("在职员工")
                Me.cboItem.Items.Add("离职员工")
                ' Index 1 selects "在职员工" rather than "全部查询". The check after the Select skips
                ' resetting index 0 for this class, so this default is kept.
                Me.cboItem.SelectedIndex = 1
                Me.chkUseTime.Visible = True
                Me.chkUseTime.Checked = False
                clsEmploy()
            Case "医院客户查询"
                Me.pnlHospital.Visible = True
                Me.chkUseTime.Visible = True
                Me.chkUseTime.Checked = False
                clsHospital()
                getArea1()
                initProvinceInfo()
                ResultToCBO(cboCusKind, "select distinct DataRemark from DataDictionary Where DataKind='客户类型' ", 0)


            Case "业务员考核"
                ' Clearing removes "全部查询", so the daily and monthly reports are the only choices,
                ' at indexes 0 and 1.
                Me.cboItem.Items.Clear()
                Me.cboItem.Items.Add("每日报")
                Me.cboItem.Items.Add("每月报")
                clsSalesMan(0)
            Case "试戴颌架查询"
                Me.pnlUseRecord.Visible = True
                Me.pnlShelf.Visible = True
                Me.cboOperatKind.Visible = False
                Me.Label37.Visible = False
                clsTryShelf()
            Case "使用记录查询"
                Me.cboItem.Items.Clear()
                Me.cboItem.Items.Add("软件使用")
                Me.cboItem.Items.Add("订单录入")
                Me.cboItem.Items.Add("权限分配")
                Me.cboItem.Items.Add("系统设置")
                Me.cboItem.Items.Add("医院信息")
                clsOperatLog(0)
            Case "凭证管理查询"
                Me.cboItem.Items.Clear()
                Me.cboItem.Items.Add("凭证明细")
                Me.cboItem.Items.Add("按业务员汇总")
            Case "废料处理"
                plnWaste.Visible = True
                clsWaste()
            Case "废料处理明细"
                plnWaste.Visible = True
                clsWasteDetail()
            Case "材料表"
                pnlM.Visible = True
                clsM()
                getArea()
                getHos("")
                getMaterial()
                Me.cboItem.Items.Clear()
                Me.cboItem.Items.Add("日报")
                Me.cboItem.Items.Add("月报")
                cboTimeKind.SelectedIndex = 3
        End Select
        If Me.cboItem.Text <> "" Then
            Me.btnSearch.Enabled = True
        End If
        If Me.cboItem.Items.Count > 0 And Me.cboSearchClass.Text <> "员工查询" Then
            Me.cboItem.SelectedIndex = 0
        End If
    End Sub

    Private Sub cboItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboItem.SelectedIndexChanged
        ' "订单录入" can show pnlUseRecord, so it is hidden on each item change, except for "试戴颌架查询",
        ' whose class handler showed it on purpose.
        If Me.cboSearchClass.Text <> "试戴颌架查询" Then Me.pnlUseRecord.Visible = False
        If Me.cboItem.Text <> "" Then Me.btnSearch.Enabled = True

        Select Case Me.cboItem.Text
            ' Mode 0 sets up the daily salesman report and mode 1 the monthly one, matching the
            ' item order added at 115–116.
            Case "每日报"
                clsSalesMan(0)
            Case "每月报"
                clsSalesMan(1)
            Case "订单录入"
                Me.pnlUseRecord.Visible = True
                Me.pnlEmp.Visible = True
            Case "凭证明细"
                clsVoucher(0)
            Case "按业务员汇总"
                clsVoucher(1)
            Case "权限分配"
                ' "医院信息" swaps in pnlOpHospital for pnlEmp, and the other usage-log kinds do the
                ' reverse.
                Me.pnlOpHospital.Visible = False
                Me.pnlEmp.Visible = True
            Case "系统设置"
                Me.pnlOpHospital.Visible = False
                Me.pnlEmp.Visible = True
            Case "软件使用"
                Me.pnlOpHospital.Visible = False
                Me.pnlEmp.Visible = True
            Case "医院信息"
                Me.pnlOpHospital.Visible = True
                Me.pnlEmp.Visible = False
        End Select
        ' The index is passed straight through, so the item order set at 126–130 is the mode
        ' number. For example, "权限分配" gives clsOperatLog(2).
        If Me.cboSearchClass.Text = "使用记录查询" Then clsOperatLog(Me.cboItem.SelectedIndex)
    End Sub
#End Region

End Class
