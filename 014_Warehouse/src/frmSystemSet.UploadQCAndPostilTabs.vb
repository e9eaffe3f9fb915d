Partial Public Class frmSystemSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load runs in a fixed order: digit settings, inbound kinds, upload lists, FTP, QC content,
    ''' batch-stock kinds, then outbound settings. The first exception skips every remaining step,
    ''' shows the message and writes it to the error log.
    ''' </summary>
    Private Sub frmSystemSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '小数位数
            Dim dt As DataTable = ParamTable("select top 1 Value1,Value2,Value4 from SystemSet where Kind='XiaoshuSet'")
            If dt.Rows.Count = 0 Then
                ' When no XiaoshuSet row exists, one is created from the current NumDigit,
                ' UnitDigit and AmountDigit and then read back. This guarantees the dt.Rows(0)
                ' reads below have a row.
                ParamExecute("insert into SystemSet (Kind,Value1,Value2,Value4) values ('XiaoshuSet',@p0,@p1,@p2)", NumDigit, UnitDigit, AmountDigit)
                dt = ParamTable("select top 1 Value1,Value2,Value4 from SystemSet where Kind='XiaoshuSet'")
            End If
            txtNumDigit.Text = dt.Rows(0)(0) & ""
            txtUnitDigit.Text = dt.Rows(0)(1) & ""
            txtAmountDigit.Text = dt.Rows(0)(2) & ""
            ' The global digit counts are refreshed from the stored row in the same way ReadSystem
            ' does. A non-numeric value keeps the current global.
            If IsNumeric(dt.Rows(0)(0) & "") Then NumDigit = CInt(dt.Rows(0)(0))
            If IsNumeric(dt.Rows(0)(1) & "") Then UnitDigit = CInt(dt.Rows(0)(1))
            If IsNumeric(dt.Rows(0)(2) & "") Then AmountDigit = CInt(dt.Rows(0)(2))
            '入库类型
            dgvInKind.Rows.Clear()
            For Each dr As DataRow In ParamTable("select Value1,ID from SystemSet where Kind='BuyKind' order by ID").Rows
                ' The middle cell is left empty, and the third cell keeps the SystemSet row ID
                ' beside the kind text.
                dgvInKind.Rows.Add(dr(0), Nothing, dr(1))
            Next
            '上传设置
            GetFirstKind(cboPJKind, 1)
            LoadUploadPJ()
            ResultToList(lstUpload, "select Value1 from SystemSet where Kind='WareHouseNeedUpload' order by Value1")
            dt = ParamTable("select top 1 Value1,PID,Value2,Value4 from SystemSet where Kind='WareHouseFTP'")
            ' With no WareHouseFTP row, the FTP boxes are left as they are.
            If dt.Rows.Count > 0 Then
                txtFTP.Text = dt.Rows(0)(0) & ""
                txtFTPport.Text = dt.Rows(0)(1) & ""
                txtFTPUser.Text = dt.Rows(0)(2) & ""
                txtFTPPass.Text = dt.Rows(0)(3) & ""
            End If
            '质检内容
            GetFirstKind(KindComboBox, 1)
            LoadQCPJ()
            '批号库存
            GetFirstKind(cboPostKind, 1)
            '出库设置
            dt = ParamTable("select top 1 Isnull(Value1,'0'),Isnull(Value2,'0'),Isnull(Value4,'0') from SystemSet where Kind='WareOutKind'")
            cboOutKind.SelectedIndex = 0
            If dt.Rows.Count > 0 Then
                ' Value2 is tested before Value1, so a row with both set to "1" shows index 2. For
                ' example, Value1 "1" with Value2 "0" gives index 1.
                If dt.Rows(0)(1) = "1" Then
                    cboOutKind.SelectedIndex = 2
                ElseIf dt.Rows(0)(0) = "1" Then
                    cboOutKind.SelectedIndex = 1
                End If
                chkNotPrice.Checked = dt.Rows(0)(2) = "1"
            End If
            dt = ParamTable("select top 1 Isnull(Value1,'0'),Isnull(Value2,'0') from SystemSet where Kind='WHApplayPrint'")
            If dt.Rows.Count > 0 Then
                chkWHPrintDetail.Checked = dt.Rows(0)(0) = "1"
                chkWHPrintSum.Checked = dt.Rows(0)(1) = "1"
            End If
            ' GetFirstRecord in numeric mode returns "0" for a missing or non-numeric Value2, so
            ' the box is checked only when the stored text is "1".
            chkPjNum.Checked = GetFirstRecord("select Value2 from SystemSet where Kind='IntPjNum'", 1, 0) = "1"
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystemSet", "frmSystemSet_Load", ex.Message)
        End Try
    End Sub

    Private Sub frmSystemSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnSystemSet = False
    End Sub

    ''' <summary>
    ''' The list is cleared and then gets the first column of each row, skipping nulls. Any extra
    ''' arguments go through to ParamTable with the SQL.
    ''' </summary>
    Private Sub ResultToList(ByVal lst As ListBox, ByVal strSQL As String, ByVal ParamArray arrValue() As Object)
        lst.Items.Clear()
        For Each dr As DataRow In ParamTable(strSQL, arrValue).Rows
            If Not IsDBNull(dr(0)) Then lst.Items.Add(dr(0))
        Next
    End Sub

    Private Const strKindFilter As String = " and (@p0='' or @p0='全部' or Kindid in (select ID from PJKinds where Name=@p0))"

#Region "上传设置"
    Private Sub LoadUploadPJ()
        ResultToList(lstPJ, "select distinct Name from PJ where Isnull(IsDelete,0)=0" & strKindFilter & " order by Name", cboPJKind.Text)
    End Sub

    Private Sub cboPJKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPJKind.SelectedIndexChanged
        LoadUploadPJ()
    End Sub

    Private Sub btnAddOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddOne.Click
        AddWToPro(0, lstPJ, lstUpload, "WareHouseNeedUpload")
    End Sub

    ''' <summary>
    ''' Double-clicking an entry in lstUpload removes it in the same way as the delete button.
    ''' </summary>
    Private Sub btnDeleteOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteOne.Click, lstUpload.DoubleClick
        AddWToPro(1, lstPJ, lstUpload, "WareHouseNeedUpload")
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        ' AddWToPro works only on the selected item, so each lstPJ entry is selected in turn.
        ' Items already present are skipped both in SystemSet and in lstUpload.
        For i As Integer = 0 To lstPJ.Items.Count - 1
            lstPJ.SelectedIndex = i
            AddWToPro(0, lstPJ, lstUpload, "WareHouseNeedUpload")
        Next
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        ' Each call removes the selected item from lstUpload, so index 0 is reselected until the
        ' list is empty.
        Do While lstUpload.Items.Count > 0
            lstUpload.SelectedIndex = 0
            AddWToPro(1, lstPJ, lstUpload, "WareHouseNeedUpload")
        Loop
    End Sub

    'FTP 服务器（Kind='WareHouseFTP'：Value1 地址，PID 端口，Value2 用户，Value4 密码）
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' A blank port is allowed and is stored as NULL. Any other port text must be numeric.
            If txtFTPport.Text.Trim <> "" And Not IsNumeric(txtFTPport.Text.Trim) Then
                MsgBox("请输入正确的端口！")
                txtFTPport.Focus()
                Exit Sub
            End If
            ' The delete and the insert run in one batch, leaving a single WareHouseFTP row. The
            ' password is stored untrimmed, unlike the other fields.
            ParamExecute("delete from SystemSet where Kind='WareHouseFTP' insert into SystemSet (Kind,Value1,PID,Value2,Value4) values ('WareHouseFTP',@p0,@p1,@p2,@p3)", _
                         txtFTP.Text.Trim, IIf(txtFTPport.Text.Trim = "", DBNull.Value, Val(txtFTPport.Text.Trim)), txtFTPUser.Text.Trim, txtFTPPass.Text)
            showMSG("保存成功！")
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystemSet", "btnSave_Click", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both close buttons share this handler.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click, cmdClose.Click
        Me.Close()
    End Sub
#End Region

#Region "质检内容"
    ''' <summary>
    ''' AllListBox lists every undeleted item of the chosen kind, and QCListBox lists the items that
    ''' already have QC content. The content list is cleared because no item is selected after a
    ''' reload.
    ''' </summary>
    Private Sub LoadQCPJ()
        ResultToList(AllListBox, "select distinct Name from PJ where Isnull(IsDelete,0)=0" & strKindFilter & " order by Name", KindComboBox.Text)
        ResultToList(QCListBox, "select distinct Value1 from SystemSet where Kind='QCContent' order by Value1")
        QCContentListBox.Items.Clear()
    End Sub

    Private Sub KindComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KindComboBox.SelectedIndexChanged
        LoadQCPJ()
    End Sub

    '选中物品：列出其质检内容
    Private Sub QCListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QCListBox.SelectedIndexChanged, AllListBox.SelectedIndexChanged
        ' Both item lists share this handler. Selecting in one clears the other, which raises this
        ' handler again with no selection, so that call exits at the check below. QCPJName then
        ' sees only the list the user picked in.
        Dim lst As ListBox = sender
        If lst.SelectedItem Is Nothing Then Exit Sub
        If lst Is AllListBox Then QCListBox.ClearSelected() Else AllListBox.ClearSelected()
        ResultToList(QCContentListBox, "select Value2 from SystemSet where Kind='QCContent' and Value1=@p0 order by ID", lst.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' QCListBox takes precedence over AllListBox. An empty string means no item is selected, which
    ''' AddQCButton_Click rejects.
    ''' </summary>
    Private Function QCPJName() As String
        If QCListBox.SelectedItem IsNot Nothing Then Return QCListBox.SelectedItem.ToString
        If AllListBox.SelectedItem IsNot Nothing Then Return AllListBox.SelectedItem.ToString
        Return ""
    End Function

    Private Sub QCContentListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QCContentListBox.SelectedIndexChanged
        If QCContentListBox.SelectedItem IsNot Nothing Then QCContentTextBox.Text = QCContentListBox.SelectedItem.ToString
    End Sub

    Private Sub QCContentTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QCContentTextBox.KeyUp
        ' Pressing Enter in the content box acts as the add button.
        If e.KeyCode = Keys.Enter Then AddQCButton_Click(sender, e)
    End Sub

    Private Sub AddQCButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddQCButton.Click
        Try
            Dim strPJ As String = QCPJName()
            If strPJ = "" Then
                MsgBox("请选择物品！")
                Exit Sub
            End If
            ' Blank text, or text already in the selected item's content list, is ignored without
            ' a message.
            If QCContentTextBox.Text.Trim = "" Or QCContentListBox.Items.Contains(QCContentTextBox.Text.Trim) Then Exit Sub
            ParamExecute("insert into SystemSet (Kind,Value1,Value2) values ('QCContent',@p0,@p1)", strPJ, QCContentTextBox.Text.Trim)
            QCContentListBox.Items.Add(QCContentTextBox.Text.Trim)
            ' An item that gets its first QC content is added to QCListBox, keeping that list in
            ' step without a reload.
            If Not QCListBox.Items.Contains(strPJ) Then QCListBox.Items.Add(strPJ)
            QCContentTextBox.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystemSet", "AddQCButton_Click", ex.Message)
        End Try
    End Sub

    Private Sub DelQCButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DelQCButton.Click
        Try
            If QCContentListBox.SelectedItem Is Nothing Then Exit Sub
            ' The delete matches on item and content text, so every row with that exact pair is
            ' removed.
            ParamExecute("delete from SystemSet where Kind='QCContent' and Value1=@p0 and Value2=@p1", QCPJName(), QCContentListBox.SelectedItem.ToString)
            QCContentListBox.Items.Remove(QCContentListBox.SelectedItem)
            QCContentTextBox.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystemSet", "DelQCButton_Click", ex.Message)
        End Try
    End Sub
#End Region

#Region "批号库存、出库设置"
    Private Sub cboPostKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPostKind.SelectedIndexChanged
        ' 全部 goes first so that the name filter in Button1_Click can be switched off. The names
        ' are limited by the chosen kind through strKindFilter.
        cboPostName.Items.Clear()
        cboPostName.Items.Add("全部")
        For Each dr As DataRow In ParamTable("select distinct Name from PJ where Isnull(IsDelete,0)=0" & strKindFilter & " order by Name", cboPostKind.Text).Rows
            cboPostName.Items.Add(dr(0))
        Next
    End Sub

    '有库存的批号
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click, cboPostName.SelectedIndexChanged
        ' This also runs on each cboPostName change, so choosing a name refreshes the list at
        ' once. @p0 is the kind filter and @p1 the name filter, where empty or 全部 means every
        ' name. Only batches with CurrentNum above 0 are listed, by name and then expiry date,
        ' with the date cut to yyyy-MM-dd by style 120.
        Try
            dgvList.Rows.Clear()
            For Each dr As DataRow In ParamTable("select Name,Type,Isnull(PostilNumber,''),CurrentNum,Convert(varchar(10),EndUseDateTime,120) from BDetail where CurrentNum>0" & _
                                                 " and PJID in (select ID from PJ where 1=1" & strKindFilter & ") and (@p1='' or @p1='全部' or Name=@p1) order by Name,EndUseDateTime", _
                                                 cboPostKind.Text, cboPostName.Text).Rows
                ' The check cell of each new row takes the current state of chkCheckAll.
                dgvList.Rows.Add(chkCheckAll.Checked, dr(0), dr(1), dr(2), dr(3), dr(4))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystemSet", "Button1_Click", ex.Message)
        End Try
    End Sub

    Private Sub chkCheckAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckAll.CheckedChanged
        ' Toggling the check-all box overwrites the check cell of every row already listed.
        For Each dgvRow As DataGridViewRow In dgvList.Rows
            dgvRow.Cells(0).Value = chkCheckAll.Checked
        Next
    End Sub

    '出库设置：WareOutKind（Value1 按失效日期，Value2 按生产日期，Value4 不打印价格），WHApplayPrint（Value1 领料单，Value2 汇总单），IntPjNum（Value2 手选批号）
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The three kinds are deleted and re-inserted in one batch, so each kind has one row.
            ' cboOutKind index 1 sets only Value1 to "1", index 2 sets only Value2, and index 0
            ' sets both to "0", matching how Load reads them back.
            ParamExecute("delete from SystemSet where Kind in ('WareOutKind','WHApplayPrint','IntPjNum')" & _
                         " insert into SystemSet (Kind,Value1,Value2,Value4) values ('WareOutKind',@p0,@p1,@p2)" & _
                         " insert into SystemSet (Kind,Value1,Value2) values ('WHApplayPrint',@p3,@p4)" & _
                         " insert into SystemSet (Kind,Value2) values ('IntPjNum',@p5)", _
                         IIf(cboOutKind.SelectedIndex = 1, "1", "0"), IIf(cboOutKind.SelectedIndex = 2, "1", "0"), IIf(chkNotPrice.Checked, "1", "0"), _
                         IIf(chkWHPrintDetail.Checked, "1", "0"), IIf(chkWHPrintSum.Checked, "1", "0"), IIf(chkPjNum.Checked, "1", "0"))
            showMSG("保存成功！")
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmSystemSet", "cmdSave_Click", ex.Message)
        End Try
    End Sub
#End Region
End Class
