Imports System.Drawing.Printing
Imports System.Data.SqlClient

'订单录入的界面事件：按钮、回车顺序、医院医生、产品与牙位、明细行、照片、打印
Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' txtPos_TextChanged saves and restores the previous value, so a True set by an outer handler
    ''' survives nested changes. Other handlers reset it to False in Finally or Catch.
    ''' </summary>
    Private IsFilling As Boolean        '程序在填写/清空界面时为 True，此时勾选和选择不再改动明细

#Region "按钮"
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' tmrTest works as a debounce. While it is enabled, further clicks do nothing, and its
            ' first tick turns it off.
            If tmrTest.Enabled Then Exit Sub
            SaveAll(0)
            tmrTest.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub tmrTest_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrTest.Tick
        tmrTest.Enabled = False
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            txtID.Clear()
            txtBoxNo.Clear()
            txtCustomNum.Clear()
            clsAll()
            cboHName.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '删除当前调出的订单及其明细、工序、附件等记录
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            ' intMID is above 0 only while an order is loaded.
            If intMID <= 0 Then
                MsgBox("请先调出要删除的订单！")
                txtID.Focus()
                Exit Sub
            End If
            If MsgBox("确定要删除制作单号为【" & Trim(txtID.Text) & "】的订单吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "温馨提示") <> MsgBoxResult.Yes Then Exit Sub
            ' The log entry is written before the deletes, so it is kept even if the delete batch
            ' fails.
            SaveBLog("删除", intMID.ToString, Trim(txtID.Text), "删除订单", "")
            ' One batch, all statements on @p0. MDDetail goes first because its subquery needs the
            ' MDetail rows, and Mechanic goes last after all its child tables.
            ParamExecute("delete from MDDetail where MDID in (select ID from MDetail where MID=@p0) delete from MDetail where MID=@p0 " & _
                         "delete from MProcedure where MID=@p0 delete from MAnnex where MID=@p0 delete from BridgeAndLost where MID=@p0 " & _
                         "delete from MReason where MID=@p0 delete from ReDoPos where MID=@p0 delete from ReasonPerson where RDMID=@p0 " & _
                         "delete from BInMaterial where MID=@p0 delete from CertificateMaterial where MID=@p0 delete from Mechanic where ID=@p0", intMID)
            txtID.Clear()
            txtBoxNo.Clear()
            txtCustomNum.Clear()
            clsAll()
            showMSG("订单删除成功！", msgStyle.sysOK)
            txtID.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmInputInfo", "cmdDel_Click", ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    '打印预览订单
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' listDetail holds the order's Content items. With none, there is nothing to preview.
            If listDetail.Count = 0 Then
                MsgBox("请输入明细！")
                Exit Sub
            End If
            ' The page size is set before the document is handed to the preview.
            pdocYdAPagesize()
            PrintPreviewDialog1.Document = pdocYDA
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '补打标签（制卡）
    Private Sub cmdPrintCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintCard.Click
        Try
            If intMID <= 0 Then
                MsgBox("请先调出要制卡的订单！")
                Exit Sub
            End If
            Dim frmSPrint As New frmSPro
            Dim liMid As New List(Of String)
            liMid.Add(intMID.ToString())
            frmSPrint.NewForCard(liMid, Me.PrintPreviewDialog1, "", Nothing)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "回车顺序"
    '回车到下一项：本机设置了回车顺序时按设置，否则按 Tab 顺序
    Private Sub EnterNext(ByVal ctl As Control)
        ' OrderEnterSeq maps a control name to the next control's name. Find searches nested
        ' containers, so the target may sit inside panels. A missing target falls back to tab
        ' order.
        If OrderDefaultEnter AndAlso OrderEnterSeq.ContainsKey(ctl.Name) Then
            Dim ctls() As Control = Me.Controls.Find(CStr(OrderEnterSeq(ctl.Name)), True)
            If ctls.Length > 0 Then
                ctls(0).Focus()
                Exit Sub
            End If
        End If
        ' Moves forward through tab stops only, including nested controls, and wraps at the end.
        Me.SelectNextControl(ctl, True, True, True, True)
    End Sub

    Private Sub EnterToNext_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyUp, cboSex.KeyUp, dtpStart.KeyUp, dtpEnd.KeyUp, cboMQuality.KeyUp, cboProKind.KeyUp, cboReDoKind.KeyUp, chkReDo.KeyUp, chkTry.KeyUp, chkUp.KeyUp, chkDown.KeyUp, txtRemark.KeyUp, txtMSub.KeyUp, txtSub.KeyUp, txtPriced.KeyUp, cboKind.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then EnterNext(CType(sender, Control))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "订单号、盒号、原单号"
    '输入制作单号回车：调出该订单
    Private Sub txtID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            ' An empty number on Enter moves to the hospital field to start a new order.
            If Trim(txtID.Text) = "" Then
                cboHName.Focus()
                Exit Sub
            End If
            OpenOrder(Trim(txtID.Text))
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmInputInfo", "txtID_KeyUp", ex.Message)
        End Try
    End Sub

    '按盒号查找未交货的订单并调出
    Private Sub txtBoxNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoxNo.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            ' selectBoxNo may put another number in txtID. Example: txtID "A1" becomes "A7", so
            ' OpenOrder("A7") runs; if txtID is unchanged or empty, focus just moves on.
            Dim strID As String = txtID.Text
            selectBoxNo()
            If Trim(txtBoxNo.Text) <> "" And txtID.Text <> strID And Trim(txtID.Text) <> "" Then
                OpenOrder(Trim(txtID.Text))
            Else
                EnterNext(txtBoxNo)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub OpenOrder(ByVal strFNo As String)
        ' clsAll clears the box number. It is put back only when no order was found (intMID not
        ' above 0) and the box came back empty.
        Dim strBoxNo As String = txtBoxNo.Text
        clsAll()
        txtID.Text = strFNo
        readInfo(0)
        If intMID > 0 Then
            ' oldFactureNo records the number the order was opened under.
            oldFactureNo = Trim(txtID.Text)
            getLastTime()
        ElseIf txtBoxNo.Text = "" Then
            txtBoxNo.Text = strBoxNo
        End If
    End Sub

    '返工的原单号：回车带出原单的交货日期
    Private Sub txtOldNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOldNum.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Or Trim(txtOldNum.Text) = "" Then Exit Sub
            ' Only orders finished with state 1 or 5 count, and the earliest by ID wins. Style 120
            ' cut to 10 characters gives yyyy-mm-dd.
            Dim dt As DataTable = ParamTable("select top 1 convert(varchar(10),FinishDate,120) from Mechanic where FactureNo=@p0 and (Isnull(Finished,0)=1 or Isnull(Finished,0)=5) order by ID", Trim(txtOldNum.Text))
            If dt.Rows.Count = 0 Then
                MsgBox("没有找到已交货的原订单【" & Trim(txtOldNum.Text) & "】！")
                txtOldNum.SelectAll()
                Exit Sub
            End If
            txtOldDate.Text = dt.Rows(0)(0) & ""
            EnterNext(txtOldNum)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtOldNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOldNum.TextChanged
        ' Any edit to the old number clears the date, so a stale date never sits beside a new
        ' number.
        txtOldDate.Clear()
    End Sub
#End Region

#Region "医院、医生"
    Private Sub cboHName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHName.DropDown
        Try
            selectHName()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '键盘输入与鼠标从列表选择：选中列表项即带出医生等信息
    Private Sub cboHName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboHName.KeyDown
        ' KeyDown sets the flag to False and MouseDown sets it to True. This way, moving through
        ' the list with arrow keys does not confirm a hospital; the keyboard confirms on Enter
        ' instead.
        IsSelect = False
    End Sub

    Private Sub cboHName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboHName.MouseDown
        IsSelect = True
    End Sub

    Private Sub cboHName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHName.SelectedIndexChanged
        Try
            If IsSelect And Not IsFilling Then HospitalConfirm()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboHName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboHName.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then HospitalConfirm()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboHName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHName.LostFocus
        Try
            ' AccessibleDescription holds the last confirmed text. Leaving the box confirms again
            ' only if the text changed since then.
            If Not IsFilling And cboHName.Text <> cboHName.AccessibleDescription Then HospitalConfirm()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboHName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHName.TextChanged
        Try
            If Not IsFilling Then ReadDoctorRemark()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '确认医院：简码换成全称，带出地区、业务员、医生和该医院可做的产品
    Private Sub HospitalConfirm()
        ' Nothing happens while IsIDSelect is set.
        If IsIDSelect Then Exit Sub
        selectHNCode()
        ' selectHNCode may replace a short code with the full name, and it is that resulting text
        ' that is stored as confirmed.
        cboHName.AccessibleDescription = cboHName.Text
    End Sub

    Private Sub cboDoctor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDoctor.KeyDown
        ' Same keyboard/mouse pattern as for the hospital. A mouse pick jumps straight to the
        ' patient name.
        IsDocSelect = False
    End Sub

    Private Sub cboDoctor_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboDoctor.MouseDown
        IsDocSelect = True
    End Sub

    Private Sub cboDoctor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDoctor.SelectedIndexChanged
        Try
            If IsDocSelect And Not IsFilling Then txtPName.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboDoctor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDoctor.TextChanged
        Try
            If Not IsFilling Then ReadDoctorRemark()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboDoctor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDoctor.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then EnterNext(cboDoctor)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

#Region "下拉列表"
    Private Sub cboColor_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboColor.DropDown
        Try
            selectColor()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboKind_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKind.DropDown
        Try
            ' The list is loaded on the first drop-down only.
            If cboKind.Items.Count = 0 Then selectKind()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '选择大类：只列出该类的产品
    Private Sub cboKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKind.SelectedIndexChanged
        Try
            If IsFilling Then Exit Sub
            ' With IsForegin "0" and a hospital chosen, selectFPro runs; in every other case
            ' selectPro runs.
            If IsForegin = "0" And cboHName.Text <> "" Then
                selectFPro()
            Else
                selectPro()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboMQuality_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMQuality.DropDown
        Try
            If cboMQuality.Items.Count = 0 Then ResultToCBO(cboMQuality, "select Value1 from SystemSet where kind='MQuality'")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboSex_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSex.DropDown
        Try
            ' With no PatientSex settings, the list is left as it is.
            If countKind("select Value1 from SystemSet where kind='PatientSex'") > 0 Then ResultToCBO(cboSex, "select Value1 from SystemSet where kind='PatientSex'")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '备注条：列出材料，选中后加入备注
    Private Sub cboRemark_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRemark.DropDown
        Try
            If cboRemark.Items.Count = 0 Then ResultToCBO(cboRemark, "select distinct Name from PJ where IsMaterial=1 and Name is not null and Isnull(IsDelete,0)=0")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboMaterial1_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMaterial1.DropDown
        Try
            ' Materials are loaded for the product last confirmed in ExCbo.AccessibleDescription.
            If cboMaterial1.Items.Count = 0 Then selectMaterial(ExCbo.AccessibleDescription)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '选择订单类型：设置了订单录入自动备注时，订单类型写入备注
    Private Sub cboProKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProKind.SelectedIndexChanged
        Try
            If IsFilling Or cboProKind.Text = "" Then Exit Sub
            ' The kind is added in front only when strAutoRemark contains "0" and the remark does
            ' not already hold it. Example: kind "急件" with remark "薄" gives "急件薄", and choosing it
            ' again changes nothing.
            If strAutoRemark.IndexOf("0") >= 0 And txtRemark.Text.IndexOf(cboProKind.Text) < 0 Then txtRemark.Text = cboProKind.Text & txtRemark.Text
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '返工种类：重做免费时订单记为免费
    Private Sub cboReDoKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReDoKind.SelectedIndexChanged
        Try
            ' Only the second redo kind (index 1) marks the order free, and only when RedoFree is
            ' 1.
            If Not IsFilling And cboReDoKind.SelectedIndex = 1 And RedoFree = 1 Then chkFree.Checked = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '试戴类型：选择"试戴中"即为本次送出试戴
    Private Sub cboTryKind_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTryKind.SelectedValueChanged
        Try
            If IsFilling Then Exit Sub
            ' Index 0 leaves chkTry as it is. isTrying is 1 only for index 1.
            If cboTryKind.SelectedIndex > 0 Then chkTry.Checked = True
            isTrying = IIf(cboTryKind.SelectedIndex = 1, 1, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "勾选项"
    Private Sub chkTry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTry.CheckedChanged
        lblFinishDate.Text = IIf(chkTry.Checked, "试戴日期", "计划交货")
    End Sub

    '返工：显示返工信息（原单号、责任部门和原因）
    Private Sub chkReDo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReDo.CheckedChanged
        Try
            grpBackInfo.Visible = chkReDo.Checked
            cboReDoKind.Visible = chkReDo.Checked
            If chkReDo.Checked Then
                ' Ticking redo selects the first redo kind if none is chosen. Unticking clears the
                ' selection.
                If cboReDoKind.SelectedIndex < 0 Then cboReDoKind.SelectedIndex = 0
                ' Departments and reasons load once. The check is on 部门 alone, so 原因 loads along
                ' with it.
                If 部门.Items.Count = 0 Then
                    For Each dr As DataRow In DataS("select DName from NewDept where Isnull(IsExist,0)=0 and DName is not null order by ID").Rows
                        部门.Items.Add(dr(0))
                    Next
                    For Each dr As DataRow In DataS("select Reason from ReasonReDo where Isnull(IsDelete,0)=0 and Reason is not null order by ID").Rows
                        原因.Items.Add(dr(0))
                    Next
                End If
            Else
                cboReDoKind.SelectedIndex = -1
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '免费：总价为 0；取消时按明细重算
    Private Sub chkFree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFree.CheckedChanged
        Try
            ' Skipped while filling, so prices loaded with an order are not overwritten.
            If IsFilling Then Exit Sub
            If chkFree.Checked Then
                ' txtPriced is set directly because txtSub_TextChanged leaves it alone when
                ' strPriced is "1".
                txtSub.Text = "0"
                txtPriced.Text = "0"
            Else
                SumDetail()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkUpDown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUp.CheckedChanged, chkDown.CheckedChanged
        Try
            If Not IsFilling Then addDetail()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "日期"
    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        ' setAmPm turns the date into the index for the time-of-day box.
        cboGetTT.SelectedIndex = setAmPm(dtpStart.Value)
    End Sub

    '计划交货日期改变时，制作完成日期随之改变（本机设置不随改时除外）
    Private Sub dtpEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
        ' With strFValue8 "1", the finish date no longer follows the delivery date.
        If strFValue8 <> "1" Then dtpFinish.Value = dtpEnd.Value
    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged
        cboFinishTT.SelectedIndex = setAmPm(dtpFinish.Value)
    End Sub
#End Region

#Region "产品"
    Private Sub ExCbo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ExCbo.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            ProductConfirm()
            If ExCbo.Text <> "" Then EnterNext(ExCbo)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ExCbo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExCbo.Leave, ExCbo.LostFocus, ExCbo.SelectedIndexChanged
        Try
            ProductConfirm()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '确认录入的产品：编码或类别换成产品名称，带出材料、单价，已录过的产品带出其牙位、颜色和材料
    Private Sub ProductConfirm()
        ' IsFilling set below guards against re-entry from control events raised by selectProCode
        ' and the fill-ins. The same text as the last confirmed one does nothing.
        If IsIDSelect Or IsFilling Then Exit Sub
        If ExCbo.Text.Trim = "" Or ExCbo.Text = ExCbo.AccessibleDescription Then Exit Sub
        IsFilling = True
        Try
            ExCbo.AccessibleDescription = ExCbo.Text
            selectProCode()
            ' The materials are reloaded only when selectProCode replaced the typed text, for
            ' example a code turned into a product name.
            If ExCbo.AccessibleDescription <> ExCbo.Text Then
                ExCbo.AccessibleDescription = ExCbo.Text
                selectMaterial(ExCbo.AccessibleDescription)
            End If
            ' With intAllowUnDefPro at 1, only names found in Product and not marked invalid are
            ' accepted.
            If intAllowUnDefPro = 1 AndAlso ParamTable("select ID from Product where IsInvalid<>1 and Name=@p0", ExCbo.Text).Rows.Count = 0 Then
                MsgBox("您刚才输入的产品信息没有定义，请和管理员联系。")
                ExCbo.Text = ""
                ExCbo.AccessibleDescription = ""
                ExCbo.Focus()
                ' The Finally block still resets IsFilling on this early exit.
                Exit Sub
            End If
            setProInfo()
            ' The first detail with the same product name supplies the colour, material and note.
            For Each mc As Content In listDetail
                If mc.strPName = ExCbo.AccessibleDescription Then
                    cboColor.Text = mc.strColor
                    cboMaterial1.Text = mc.strMaterial
                    txtDetailInfo.Text = mc.strDetailInfo
                    Exit For
                End If
            Next
        Finally
            IsFilling = False
        End Try
    End Sub

    '颜色、材料、单价、说明录入后更新明细
    Private Sub Detail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboColor.KeyUp, cboMaterial1.KeyUp, txtPrice.KeyUp, txtDetailInfo.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            ' The detail is updated only when both a product and a hospital are filled in.
            If ExCbo.Text <> "" And cboHName.Text <> "" Then addDetail()
            EnterNext(CType(sender, Control))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboColor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboColor.LostFocus
        Try
            If Not IsFilling And ExCbo.Text <> "" And cboHName.Text <> "" Then addDetail()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboMaterial1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMaterial1.SelectedIndexChanged
        Try
            If Not IsFilling And cboMaterial1.SelectedIndex >= 0 And ExCbo.Text <> "" And cboHName.Text <> "" Then addDetail()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "牙位"
    '象限 1 右上、2 左上、3 左下、4 右下
    Private Function PosTextBox(ByVal intQuadrant As Integer) As TextBox
        ' Case Else also catches quadrant 4 and any value outside 1–4.
        Select Case intQuadrant
            Case 1 : Return txtYSH
            Case 2 : Return txtZSH
            Case 3 : Return txtZX
            Case Else : Return txtYX
        End Select
    End Function

    Private Sub txtPos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYSH.KeyPress, txtZSH.KeyPress, txtZX.KeyPress, txtYX.KeyPress
        '牙位只能是 1-8
        If Char.IsControl(e.KeyChar) Then Exit Sub
        If e.KeyChar < "1"c Or e.KeyChar > "8"c Then e.Handled = True
    End Sub

    '牙位文本改变时同步牙位图的勾选
    Private Sub txtPos_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYSH.TextChanged, txtZSH.TextChanged, txtZX.TextChanged, txtYX.TextChanged
        Dim txt As TextBox = CType(sender, TextBox)
        Dim intQuadrant As Integer = 1
        ' The quadrant is found by comparing the sender with each box by reference.
        For i As Integer = 1 To 4
            If PosTextBox(i) Is txt Then intQuadrant = i
        Next
        ' Restoring the saved value keeps IsFilling True when chkPos_CheckedChanged set it. That
        ' stops the ticks below from calling back into chkPos_CheckedChanged.
        Dim blnFilling As Boolean = IsFilling
        IsFilling = True
        Try
            For i As Integer = 1 To 8
                ' Checkbox names are "chk" + quadrant + digit. Digit order does not matter: "531"
                ' ticks 1, 3 and 5.
                CType(pnlAllPos.Controls("chk" & intQuadrant & i), CheckBox).Checked = txt.Text.IndexOf(CStr(i)) >= 0
            Next
        Finally
            IsFilling = blnFilling
        End Try
    End Sub

    Private Sub txtPos_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYSH.KeyUp, txtZSH.KeyUp, txtZX.KeyUp, txtYX.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            addDetail()
            EnterNext(CType(sender, Control))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtPos_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYSH.LostFocus, txtZSH.LostFocus, txtZX.LostFocus, txtYX.LostFocus
        Try
            If Not IsFilling Then addDetail()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '牙位图勾选：写回对应象限的牙位（右侧象限由大到小，左侧由小到大）并更新明细
    Private Sub chkPos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk11.CheckedChanged, chk12.CheckedChanged, chk13.CheckedChanged, chk14.CheckedChanged, chk15.CheckedChanged, chk16.CheckedChanged, chk17.CheckedChanged, chk18.CheckedChanged, _
        chk21.CheckedChanged, chk22.CheckedChanged, chk23.CheckedChanged, chk24.CheckedChanged, chk25.CheckedChanged, chk26.CheckedChanged, chk27.CheckedChanged, chk28.CheckedChanged, _
        chk31.CheckedChanged, chk32.CheckedChanged, chk33.CheckedChanged, chk34.CheckedChanged, chk35.CheckedChanged, chk36.CheckedChanged, chk37.CheckedChanged, chk38.CheckedChanged, _
        chk41.CheckedChanged, chk42.CheckedChanged, chk43.CheckedChanged, chk44.CheckedChanged, chk45.CheckedChanged, chk46.CheckedChanged, chk47.CheckedChanged, chk48.CheckedChanged
        Try
            If IsFilling Then Exit Sub
            ' For "chk23", Substring(3,1) gives quadrant 2.
            Dim intQuadrant As Integer = CInt(CType(sender, CheckBox).Name.Substring(3, 1))
            Dim strPos As String = ""
            For i As Integer = 1 To 8
                If CType(pnlAllPos.Controls("chk" & intQuadrant & i), CheckBox).Checked Then strPos &= CStr(i)
            Next
            ' Quadrants 1 and 4 get reversed. Example: ticks on 1, 3 and 5 in quadrant 1 build
            ' "135", and the box receives "531".
            If intQuadrant = 1 Or intQuadrant = 4 Then strPos = BtoS(strPos)
            ' IsFilling is held True while the box is written, so its TextChanged only re-ticks
            ' the boxes and addDetail runs once below.
            IsFilling = True
            Try
                PosTextBox(intQuadrant).Text = strPos
            Finally
                IsFilling = False
            End Try
            addDetail()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "明细行"
    Private Sub lblDetail_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' The label's Tag holds its row index. intRButton keeps that index for the right-click
            ' menu as well.
            intRButton = CInt(CType(sender, Label).Tag)
            If e.Button = Windows.Forms.MouseButtons.Left And intRButton < listDetail.Count Then
                '左键：调出该产品修改
                ExCbo.Text = CType(listDetail(intRButton), Content).strPName
                ' Clearing AccessibleDescription makes ProductConfirm reload even when the product
                ' name is unchanged.
                ExCbo.AccessibleDescription = ""
                ProductConfirm()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ctmMSG_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmMSG.Popup
        ' Delete is enabled for any valid row, move-up only from the second row on.
        mnuDel.Enabled = intRButton >= 0 And intRButton < listDetail.Count
        mnuPreMove.Enabled = intRButton > 0 And intRButton < listDetail.Count
    End Sub

    '删除右键所在行的产品
    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        Try
            If intRButton < 0 Or intRButton >= listDetail.Count Then Exit Sub
            ' When the deleted row is the product in the editor, the editor and tooth positions
            ' are cleared with IsFilling set, so the clearing does not call addDetail and add the
            ' product back.
            If CType(listDetail(intRButton), Content).strPName = ExCbo.AccessibleDescription Then
                IsFilling = True
                ExCbo.Text = ""
                ExCbo.AccessibleDescription = ""
                clsPos()
                IsFilling = False
            End If
            listDetail.RemoveAt(intRButton)
            SumDetail()
            ' The rows are redrawn from listDetail, and SumDetail has already recalculated the
            ' total.
            addRow(0, 0, 0)
        Catch ex As Exception
            ' IsFilling is reset here in case the error came while it was True.
            IsFilling = False
            MsgBox(ex.Message)
        End Try
    End Sub

    '右键所在行上移一行
    Private Sub mnuPreMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreMove.Click
        Try
            If intRButton < 1 Or intRButton >= listDetail.Count Then Exit Sub
            ' Removing and reinserting at index-1 swaps the row with the one above. Example:
            ' [A,B,C] at index 2 becomes [A,C,B].
            Dim mc As Object = listDetail(intRButton)
            listDetail.RemoveAt(intRButton)
            listDetail.Insert(intRButton - 1, mc)
            addRow(0, 0, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lblRemind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemind.TextChanged
        tlpMsg.SetToolTip(lblRemind, lblRemind.Text)
    End Sub

    Private Sub txtRemark_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemark.TextChanged
        tlpMsg.SetToolTip(txtRemark, txtRemark.Text)
    End Sub
#End Region

#Region "价格"
    '总价改变时，未设定单独结算价格的，结算价格随总价
    Private Sub txtSub_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSub.TextChanged
        ' With strPriced "1" the settlement price is kept separately; otherwise it mirrors the
        ' total.
        If Not IsFilling And strPriced <> "1" Then txtPriced.Text = txtSub.Text
    End Sub

    Private Sub txtSub_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSub.Leave
        Try
            ' An empty total is allowed. A non-numeric one is recalculated from the details.
            If Trim(txtSub.Text) <> "" And Not IsNumeric(Trim(txtSub.Text)) Then
                MsgBox("请输入正确的总价！")
                SumDetail()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "返工责任"
    '填写部门、责任人、工序、原因后记下各自的编号；选部门后列出该部门的人员和工序
    Private Sub dgwReasonDetail_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwReasonDetail.CellEndEdit
        Try
            Dim row As DataGridViewRow = dgwReasonDetail.Rows(e.RowIndex)
            Dim strValue As String = row.Cells(e.ColumnIndex).Value & ""
            '没填的名称记为空、编号记为 0（保存时逐项读取）
            For Each strCol As String In New String() {"部门", "责任人", "工序", "原因"}
                If row.Cells(strCol).Value Is Nothing Then row.Cells(strCol).Value = ""
            Next
            For Each strCol As String In New String() {"DID", "EID", "PID"}
                If row.Cells(strCol).Value Is Nothing Then row.Cells(strCol).Value = 0
            Next
            Dim dt As DataTable
            Select Case dgwReasonDetail.Columns(e.ColumnIndex).Name
                Case "部门"
                    dt = ParamTable("select ID from NewDept where DName=@p0", strValue)
                    ' A name not found gives ID 0.
                    row.Cells("DID").Value = IIf(dt.Rows.Count > 0, dt.Rows(0)(0), 0)
                    ' The items are set per cell, so each row lists the staff and procedures of
                    ' its own department. Staff whose Worked value is '离职' are left out.
                    Dim cellE As DataGridViewComboBoxCell = CType(row.Cells("责任人"), DataGridViewComboBoxCell)
                    cellE.Items.Clear()
                    For Each dr As DataRow In ParamTable("select OtherName from Employ where Dept=@p0 and Worked<>'离职' and OtherName is not null", strValue).Rows
                        cellE.Items.Add(dr(0))
                    Next
                    Dim cellP As DataGridViewComboBoxCell = CType(row.Cells("工序"), DataGridViewComboBoxCell)
                    cellP.Items.Clear()
                    For Each dr As DataRow In ParamTable("select NDName from NewDeptProcedure where NewDID in (select ID from NewDept where DName=@p0) and NDName is not null", strValue).Rows
                        cellP.Items.Add(dr(0))
                    Next
                Case "责任人"
                    dt = ParamTable("select ID from Employ where OtherName=@p0", strValue)
                    row.Cells("EID").Value = IIf(dt.Rows.Count > 0, dt.Rows(0)(0), 0)
                Case "工序"
                    dt = ParamTable("select PID from NewDeptProcedure where NDName=@p0", strValue)
                    row.Cells("PID").Value = IIf(dt.Rows.Count > 0, dt.Rows(0)(0), 0)
                Case "原因"
                    dt = ParamTable("select ID from ReasonReDo where Reason=@p0", strValue)
                    ' Unlike the other IDs, a reason that is not found leaves ReasonID as Nothing
                    ' rather than 0.
                    If dt.Rows.Count > 0 Then row.Cells("ReasonID").Value = dt.Rows(0)(0) Else row.Cells("ReasonID").Value = Nothing
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "照片"
    '图片存放在网络服务器时，映射服务器共享目录（关闭窗体时断开）
    Private Sub tmrSavePlace_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSavePlace.Tick
        ' The timer runs only once.
        tmrSavePlace.Enabled = False
        Try
            Dim dt As DataTable = DataS("select Value1,Value2,Value4 from SystemSet where Kind='PicturePlace'")
            If dt.Rows.Count = 0 Then Exit Sub
            ' Value1 "1" turns the network store on. Value4 holds two parts separated by '-',
            ' passed as the third and fourth arguments, and Value2 is the share mapped to X:. A
            ' return of 0 sets SavePlace to 1.
            If dt.Rows(0)(0) & "" <> "1" Then Exit Sub
            Dim sy() As String = (dt.Rows(0)(2) & "").Split("-"c)
            If sy.Length < 2 Then Exit Sub
            If NetW.NetworkConnection.Connect(dt.Rows(0)(1) & "", "X:", sy(0), sy(1)) = 0 Then SavePlace = 1
        Catch ex As Exception
            WriteErrLogFile("frmInputInfo", "tmrSavePlace_Tick", ex.Message)
        End Try
    End Sub

    '打开摄像头；本机没有摄像头时不自动拍照保存，只显示订单已有的照片
    Private Sub tmrStarPic_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStarPic.Tick
        tmrStarPic.Enabled = False
        Try
            ' shexiangtou is True when at least one video input device is found. Any error sets it
            ' to False.
            Dim devices As New DirectX.Capture.Filters
            shexiangtou = devices.VideoInputDevices.Count > 0
            hang = 0
            ShowOrderPic()
        Catch ex As Exception
            shexiangtou = False
            WriteErrLogFile("frmInputInfo", "tmrStarPic_Tick", ex.Message)
        End Try
    End Sub

    '订单已有的照片，每页三张（hang 为本页第一张的序号）
    Private Sub ShowOrderPic()
        listShowID.Clear()
        If intMID > 0 Then
            ' Newest first. A null IsPicture counts as a picture.
            For Each dr As DataRow In ParamTable("select ID from MPicture where MID=@p0 and Isnull(IsPicture,1)=1 order by ID desc", intMID).Rows
                listShowID.Add(dr(0))
            Next
        End If
        ' If hang runs past the end, it moves back to the last page. Example: 7 photos with hang 9
        ' gives ((7-1)\3)*3 = 6. With no photos the result is 0.
        If hang >= listShowID.Count Then hang = Math.Max(0, ((listShowID.Count - 1) \ 3) * 3)
        Dim pics() As PictureBox = {picOne, picTwo, picThree}
        Dim lbls() As Label = {libtime1, libtime2, libtime3}
        For i As Integer = 0 To 2
            pics(i).Image = Nothing
            pics(i).Tag = Nothing
            lbls(i).Text = ""
            If hang + i < listShowID.Count Then
                Dim dt As DataTable = ParamTable("select MPic,MDate from MPicture where ID=@p0", listShowID(hang + i))
                If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
                    ' The image is decoded from the stored bytes, and Tag keeps the picture's ID.
                    pics(i).Image = Image.FromStream(New IO.MemoryStream(CType(dt.Rows(0)(0), Byte())))
                    pics(i).Tag = listShowID(hang + i)
                    lbls(i).Text = dt.Rows(0)(1) & ""
                End If
            End If
        Next
        btnBefore.Enabled = hang > 0
        ' Next stays enabled while photos remain past this page. Example: 7 photos with hang 3
        ' gives 6 < 7.
        btnNext.Enabled = hang + 3 < listShowID.Count
    End Sub

    Private Sub btnBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBefore.Click
        Try
            hang = Math.Max(0, hang - 3)
            ShowOrderPic()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            ' hang is not capped here; ShowOrderPic brings it back inside the list.
            hang = hang + 3
            ShowOrderPic()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "条码与问单打印"
    '制作单号条码
    Private Sub Pdoc_tiaoma_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Pdoc_tiaoma.PrintPage
        Try
            ' A non-empty strFNoBarPrint takes priority over the number in the text box.
            Dim strFNo As String = IIf(strFNoBarPrint <> "", strFNoBarPrint, Trim(txtID.Text))
            If strFNo = "" Then Exit Sub
            Dim bar As New BarcodeLib.Barcode
            bar.IncludeLabel = False
            ' A Code128 image of 200×50 without its own label. The number and hospital are drawn
            ' below it at y 64.
            Dim img As Image = bar.Encode(BarcodeLib.TYPE.CODE128, strFNo, 200, 50)
            e.Graphics.DrawImage(img, 10, 10)
            e.Graphics.DrawString(strFNo & "  " & cboHName.Text, New Font("宋体", 9), Brushes.Black, 10, 64)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '问单/延期单：订单、医院、医生、患者、交货日期和医生要求
    Private Sub PdocAskAndDelay_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PdocAskAndDelay.PrintPage
        Try
            Dim fnt As New Font("宋体", 10)
            Dim y As Single = 20
            For Each strLine As String In New String() { _
                "制作单号：" & txtID.Text & "    盒号：" & txtBoxNo.Text, _
                "医院：" & cboHName.Text & "    医生：" & cboDoctor.Text & "    患者：" & txtPName.Text, _
                lblFinishDate.Text & "：" & dtpEnd.Value.ToString("yyyy-MM-dd HH:mm"), _
                "产品：" & CountNum_tj(), _
                "医生要求：" & txtDocRemark.Text, _
                "备注：" & txtRemark.Text}
                e.Graphics.DrawString(strLine, fnt, Brushes.Black, New RectangleF(20, y, 700, 200))
                ' Each line wraps within 700 units, and y moves down by the measured height plus
                ' 6, so wrapped lines do not overlap the next one.
                y += e.Graphics.MeasureString(strLine, fnt, 700).Height + 6
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
