Partial Public Class frmIncomingQC

    Private Sub frmIncomingQC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '入厂质检工序（系统设置 IncomingQC）及其质检内容；没有定义时把默认内容定义为该工序的质检内容
            dept = GetFirstRecord("select Isnull(Value1,'') from SystemSet where Kind='IncomingQC'", 0, 0)
            dgvQC.Rows.Clear()
            For Each dr As DataRow In ParamTable("select ID,Content from StanderKindContent where Dept=@p0 and Isnull(Content,'')<>'' order by ID", dept).Rows
                ' Columns are ID, content, Qua and NotQua. Both marks start blank until a cell is
                ' clicked.
                dgvQC.Rows.Add(dr("ID"), dr("Content"), "", "")
            Next
            ' One row or fewer counts as empty, which allows for the grid's new-row placeholder.
            ' Each default text is inserted, and the identity the insert returns becomes the row's
            ' ID, so SaveQC passes real StanderKindContent IDs.
            If dgvQC.Rows.Count <= 1 Then
                For Each strText As String In DefaultQCText
                    dgvQC.Rows.Add(ParamScalar("insert into StanderKindContent (Dept,Content) values (@p0,@p1) select @@identity", dept, strText), strText, "", "")
                Next
            End If
            ResultToCBO(cmbHospital, "select Name from Hospital order by Name")
            ResultToCBO(cmbArea, "select distinct Area from Hospital where Isnull(Area,'')<>'' order by Area")
            colMAnnex.Items.Clear()
            ' The attachment combo column lists every distinct MAnnex setting. Attachments read
            ' from an order that are missing from this list get added later in txtFactureNo_KeyUp.
            For Each dr As DataRow In ParamTable("select distinct Value1 from SystemSet where Kind='MAnnex' and Isnull(Value1,'')<>''").Rows
                colMAnnex.Items.Add(dr(0) & "")
            Next
            义齿.Items.Clear()
            For Each dr As DataRow In ParamTable("select distinct Name from Product where Isnull(Name,'')<>'' order by Name").Rows
                义齿.Items.Add(dr(0) & "")
            Next
            ' With Mid back at 0, SaveQC refuses to run until an order has been read.
            ClearOrder()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmIncomingQC", "frmIncomingQC_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmIncomingQC_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtFactureNo.Focus()
    End Sub

    Private Sub frmIncomingQC_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        txtFactureNo.Focus()
    End Sub

    Private Sub frmIncomingQC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmIncomingQc = False
    End Sub

    Private Sub btnClosed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClosed.Click
        Me.Close()
    End Sub

    '清空订单信息和质检结果
    Private Sub ClearOrder()
        ' Mid 0 means no order is loaded, sate 1 means the order is already checked, and
        ' MIDInfoChage 1 means something was edited. All three start over for each order.
        Mid = 0
        sate = 0
        MIDInfoChage = 0
        ' SaveQC compares OldOrderInfo with GetOrderInfo position by position. It must be empty
        ' before the AddRange in txtFactureNo_KeyUp, or the old snapshot would stay at indexes
        ' 0–6.
        OldOrderInfo.Clear()
        OldMannexInfo.Clear()
        cmbHospital.Text = ""
        cmbArea.Text = ""
        cmbDoctorName.Text = ""
        txtPatientName.Clear()
        txtBoxNo.Clear()
        txtRemark.Clear()
        txtSalesMan.Clear()
        dgvFnoDetail.Rows.Clear()
        DgvMAnnex.Rows.Clear()
        ' The checklist rows stay in place; only their marks are cleared.
        For Each dgvRow As DataGridViewRow In dgvQC.Rows
            If Not dgvRow.IsNewRow Then
                dgvRow.Cells("Qua").Value = ""
                dgvRow.Cells("NotQua").Value = ""
            End If
        Next
    End Sub

    '单号：回车读出订单
    Private Sub txtFactureNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNo.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Try
            Dim strFNo As String = Trim(txtFactureNo.Text)
            If strFNo = "" Then Exit Sub
            ' Clearing happens before the lookup, so a failed lookup leaves no previous order
            ' loaded and Mid stays 0.
            ClearOrder()
            ' Cancelled orders are excluded. If several rows share the number, the first row
            ' returned is used.
            Dim dt As DataTable = ParamTable("select * from Mechanic where FactureNo=@p0 and Isnull(IsCancel,0)<>1", strFNo)
            If dt.Rows.Count = 0 Then
                MsgBox("订单号【" & strFNo & "】不存在！")
                txtFactureNo.SelectAll()
                Exit Sub
            End If
            Dim dr As DataRow = dt.Rows(0)
            Mid = dr("ID")
            cmbHospital.Text = dr("HName") & ""
            cmbArea.Text = dr("Area") & ""
            ' The doctor list is filled from the hospital name first, then the saved doctor text
            ' is set.
            ParResultToCBO(cmbDoctorName, "select Name from Doctor where HID in (select ID from Hospital where Name=@p0)", 0, dr("HName") & "")
            cmbDoctorName.Text = dr("DName") & ""
            txtPatientName.Text = dr("PName") & ""
            txtBoxNo.Text = dr("BoxNo") & ""
            txtRemark.Text = dr("Remark") & ""
            txtSalesMan.Text = dr("SendMan") & ""
            ' ClearOrder does not reset the date pickers. A null date therefore leaves the
            ' previous value, and that value also goes into the snapshot, so it does not count as
            ' a change.
            If Not IsDBNull(dr("AcceptDate")) Then DTPAccTime.Value = dr("AcceptDate")
            If Not IsDBNull(dr("DeliverDate")) Then DTPDeTime.Value = dr("DeliverDate")
            ShowFnoDetail(dgvFnoDetail, Mid)
            ' Each attachment row holds the current name and number, the old name and number, and
            ' a delete flag of 0. SaveQC uses the old pair to detect edits and as the key for
            ' updates and deletes. Names missing from the combo column are added so the cell can
            ' show them.
            For Each drAnnex As DataRow In ParamTable("select Annex,Isnull(Num,0) Num from MAnnex where MID=@p0", Mid).Rows
                If colMAnnex.Items.IndexOf(drAnnex("Annex") & "") < 0 Then colMAnnex.Items.Add(drAnnex("Annex") & "")
                DgvMAnnex.Rows.Add(drAnnex("Annex") & "", drAnnex("Num"), drAnnex("Annex") & "", drAnnex("Num"), 0)
            Next
            ' The snapshot is taken after every field is filled, so only edits made after loading
            ' differ from it.
            OldOrderInfo.AddRange(GetOrderInfo())
            ' The order stays on screen but sate=1 makes SaveQC refuse it.
            If CInt(ParFirst("select count(ID) from TB_IncomingQC where MID=@p0", Mid)) > 0 Then
                sate = 1
                MsgBox("订单【" & strFNo & "】已经做过入厂质检。")
            End If
            txtFactureNo.SelectAll()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmIncomingQC", "txtFactureNo_KeyUp", Err.Description)
        End Try
    End Sub

    '订单的义齿（同产品合为一行）：原产品、原颜色、产品、颜色、牙位图、数量、删除标记、新牙位；延期待问的义齿表格同样
    Friend Shared Sub ShowFnoDetail(ByVal dgv As DataGridView, ByVal intMID As Integer)
        ' Grouping by ToothKind gives one row per product. The quantity is the count of MDetail
        ' rows and the colour shown is max(Color). Each old/new pair of kind and colour lets
        ' SaveQC spot changes, and the delete flag starts at 0.
        dgv.Rows.Clear()
        For Each drDetail As DataRow In ParamTable("select ToothKind,Isnull(max(Color),'') Color,count(ID) Num from MDetail where MID=@p0 group by ToothKind", intMID).Rows
            dgv.Rows.Add(drDetail("ToothKind"), drDetail("Color"), drDetail("ToothKind"), drDetail("Color"), Create_OutBmp(intMID, drDetail("ToothKind") & ""), drDetail("Num"), 0, "")
        Next
    End Sub

    '订单信息（医院、地区、医生、患者、盒号、备注、预交货）
    Private Function GetOrderInfo() As ArrayList
        ' The seven items must keep the same order as OldOrderInfo. The date is formatted to the
        ' minute, so a difference in seconds alone is not a change. txtSalesMan is not in the
        ' list, so it is neither compared nor written back.
        Return New ArrayList(New Object() {cmbHospital.Text, cmbArea.Text, cmbDoctorName.Text, txtPatientName.Text, txtBoxNo.Text, txtRemark.Text, DTPDeTime.Value.ToString("yyyy-MM-dd HH:mm")})
    End Function

    '质检内容：点“合格”或“不合格”列打勾
    Private Sub dgvQC_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvQC.CellClick
        ' Clicks on the header (row -1) and on the new-row placeholder are ignored.
        If e.RowIndex < 0 OrElse dgvQC.Rows(e.RowIndex).IsNewRow Then Exit Sub
        ' The two marks exclude each other. Clicking the same column again leaves the mark set.
        If dgvQC.Columns(e.ColumnIndex).Name = "Qua" Then
            dgvQC.Rows(e.RowIndex).Cells("Qua").Value = "√"
            dgvQC.Rows(e.RowIndex).Cells("NotQua").Value = ""
        ElseIf dgvQC.Columns(e.ColumnIndex).Name = "NotQua" Then
            dgvQC.Rows(e.RowIndex).Cells("Qua").Value = ""
            dgvQC.Rows(e.RowIndex).Cells("NotQua").Value = "√"
        End If
    End Sub

    Private Sub tsmniFDDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmniFDDelete.Click
        If dgvFnoDetail.CurrentRow Is Nothing OrElse dgvFnoDetail.CurrentRow.IsNewRow Then Exit Sub
        ' This is a soft delete: the row is flagged and hidden. The MDetail rows are removed only
        ' when SaveQC runs, and ClearOrder simply drops the flag.
        dgvFnoDetail.CurrentRow.Cells("IsDelete").Value = 1
        dgvFnoDetail.CurrentRow.Visible = False
    End Sub

    Private Sub DeleteMannex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteMannex.Click
        If DgvMAnnex.CurrentRow Is Nothing OrElse DgvMAnnex.CurrentRow.IsNewRow Then Exit Sub
        ' Same soft delete as for products. MAnnex rows are removed in SaveQC by the old
        ' attachment name.
        DgvMAnnex.CurrentRow.Cells("MannIsDelete").Value = 1
        DgvMAnnex.CurrentRow.Visible = False
    End Sub

    Private Sub btnRecieve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecieve.Click
        ' Result codes are 0 pass, 1 concession, 2 ask and 3 return, matching the Choose list in
        ' SaveQC.
        SaveQC(0)
    End Sub

    Private Sub btnCR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCR.Click
        SaveQC(1)
    End Sub

    Private Sub btnWait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWait.Click
        SaveQC(2)
    End Sub

    Private Sub btnReback_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReback.Click
        SaveQC(3)
    End Sub

    '保存质检：0 合格，1 让步接收，2 待问，3 退模。录入有误（订单信息、产品、附件被改过）的记作修改
    Private Sub SaveQC(ByVal intResult As Integer)
        Try
            ' Mid is above 0 only after a successful order lookup.
            If Mid <= 0 Then
                MsgBox("请输入单号！")
                txtFactureNo.Focus()
                Exit Sub
            End If
            If sate = 1 Then
                MsgBox("该订单已经做过入厂质检，不能重复质检！")
                Exit Sub
            End If
            Dim lstContent As New ArrayList
            Dim lstQualified As New ArrayList
            Dim intBad As Integer = 0
            For Each dgvRow As DataGridViewRow In dgvQC.Rows
                If dgvRow.IsNewRow Then Continue For
                ' lstContent and lstQualified are parallel lists. Any row without a NotQua mark
                ' counts as qualified. Example: three rows with the second marked NotQua give
                ' qualified [1,0,1] and intBad 1.
                lstContent.Add(CInt(dgvRow.Cells("ID").Value))
                lstQualified.Add(IIf(dgvRow.Cells("NotQua").Value & "" = "√", 0, 1))
                If dgvRow.Cells("NotQua").Value & "" = "√" Then intBad += 1
            Next
            ' Failed items block only the pass result. Concession, ask and return are still
            ' allowed.
            If intResult = 0 And intBad > 0 Then
                MsgBox("有不合格的质检内容，不能按合格接收！")
                Exit Sub
            End If
            Dim strFNo As String = Trim(txtFactureNo.Text)
            Dim strSQL As String = ""
            '订单信息
            Dim lstNew As ArrayList = GetOrderInfo()
            For i As Integer = 0 To lstNew.Count - 1
                ' Any position that differs sets the flag. Nothing here sets it back to 0; only
                ' ClearOrder does.
                If lstNew(i) <> OldOrderInfo(i) Then MIDInfoChage = 1
            Next
            If MIDInfoChage = 1 Then
                ' The full DTPDeTime value is written, even though the comparison above works to
                ' the minute.
                ParamExecute("update Mechanic set HName=@p0,Area=@p1,DName=@p2,PName=@p3,BoxNo=@p4,Remark=@p5,DeliverDate=@p6 where ID=@p7", _
                    cmbHospital.Text, cmbArea.Text, cmbDoctorName.Text, txtPatientName.Text, txtBoxNo.Text, txtRemark.Text, DTPDeTime.Value, Mid)
            End If
            '产品
            For Each dgvRow As DataGridViewRow In dgvFnoDetail.Rows
                If dgvRow.IsNewRow Then Continue For
                If Val(dgvRow.Cells("IsDelete").Value & "") = 1 Then
                    ' The old tooth kind is the key, so every MDetail row grouped under that
                    ' product is deleted.
                    ParamExecute("delete from MDetail where MID=@p0 and ToothKind=@p1", Mid, dgvRow.Cells("OldToothkind").Value & "")
                    MIDInfoChage = 1
                ElseIf dgvRow.Cells("义齿").Value & "" <> dgvRow.Cells("OldToothkind").Value & "" Or dgvRow.Cells("颜色").Value & "" <> dgvRow.Cells("OldColor").Value & "" Then
                    ' Every row of the group gets the new kind and colour, so rows that had
                    ' different colours all end up with the one shown.
                    ParamExecute("update MDetail set ToothKind=@p0,Color=@p1 where MID=@p2 and ToothKind=@p3", dgvRow.Cells("义齿").Value & "", dgvRow.Cells("颜色").Value & "", Mid, dgvRow.Cells("OldToothkind").Value & "")
                    MIDInfoChage = 1
                End If
            Next
            '随单附件
            For Each dgvRow As DataGridViewRow In DgvMAnnex.Rows
                If dgvRow.IsNewRow Then Continue For
                ' An empty old name marks a row the user added in the grid. Blank new rows are
                ' skipped.
                If dgvRow.Cells("OldMannex").Value & "" = "" Then
                    If dgvRow.Cells("colMAnnex").Value & "" = "" Then Continue For
                    ParamExecute("insert into MAnnex (MID,Annex,Num) values (@p0,@p1,@p2)", Mid, dgvRow.Cells("colMAnnex").Value & "", Val(dgvRow.Cells("MannexNum").Value & ""))
                    MIDInfoChage = 1
                ElseIf Val(dgvRow.Cells("MannIsDelete").Value & "") = 1 Then
                    ' Deleting by old name removes every MAnnex row of this order with that name.
                    ParamExecute("delete from MAnnex where MID=@p0 and Annex=@p1", Mid, dgvRow.Cells("OldMannex").Value & "")
                    MIDInfoChage = 1
                ElseIf dgvRow.Cells("colMAnnex").Value & "" <> dgvRow.Cells("OldMannex").Value & "" Or Val(dgvRow.Cells("MannexNum").Value & "") <> Val(dgvRow.Cells("OldMannexNum").Value & "") Then
                    ParamExecute("update MAnnex set Annex=@p0,Num=@p1 where MID=@p2 and Annex=@p3", dgvRow.Cells("colMAnnex").Value & "", Val(dgvRow.Cells("MannexNum").Value & ""), Mid, dgvRow.Cells("OldMannex").Value & "")
                    MIDInfoChage = 1
                End If
            Next
            '录入人
            Dim intFirstInput As Integer = Val(ParFirst("select top 1 e.ID from BookingInLog b join Employ e on e.OtherName=b.EName where b.MID=@p0 order by b.ID", Mid))
            QC_ID = cls.SaveIncomingQC(Mid, intResult, gUserDID, MIDInfoChage, intFirstInput, lstContent, lstQualified)
            ' Choose is 1-based, hence intResult + 1. For example, 2 picks the third text, "待问".
            Dim strResult As String = Choose(intResult + 1, "入厂质检合格", "让步接收", "待问", "退模")
            If intResult = 2 Then
                '待问：进入延期待问
                ParamExecute("insert into AskQues (MID,ComeProcedureID,AcceptEID,AcceptTime,AQState) values (@p0,(select top 1 ID from Dept where Name=@p1),@p2,getdate(),0)", Mid, dept, gUserDID)
            End If
            ' Only pass and concession record a procedure step, and only when a QC process is
            ' configured.
            If intResult <= 1 And dept <> "" Then SaveOneMprocedure(Mid, dept, gUserName, strResult, dept)
            SaveBLog("入厂质检", Mid, strFNo, strResult, "")
            sate = 1
            showMSG("订单【" & strFNo & "】" & strResult & "！", msgStyle.sysOK)
            ' ClearOrder resets Mid and sate, so the next order must be scanned again.
            txtFactureNo.Clear()
            ClearOrder()
            txtFactureNo.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmIncomingQC", "SaveQC", Err.Description)
        End Try
    End Sub
End Class
