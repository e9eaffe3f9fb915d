Imports System.Data.SqlClient

Partial Public Class frmNewInnerRedo
    Inherits System.Windows.Forms.Form

    Private Sub frmNewInnerRedo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Showdgworder runs first so the order grid has its three headers before any order is
            ' scanned.
            Showdgworder()
            GetSystemSetAboutTransferDept()
            ' With OpenTemp's Value1 equal to 1, NowTable becomes "Temp", and every later query
            ' built with it reads the Temp-prefixed tables, e.g. TempMProcedure or
            ' TempInternalRedo.
            If GetFirstRecord("Select Value1 from SystemSet where Kind='OpenTemp'", 1, 0) = 1 Then NowTable = "Temp"
            ' IsUseBar comes from Value2 of the RecordOnlySeqOrUserBar row; 1 makes txtEID_KeyDown
            ' and txtEID_KeyUp insist on scanned job numbers.
            IsUseBar = GetFirstRecord("select Value2 from SystemSet where kind='RecordOnlySeqOrUserBar'", 1, 0) = 1
            ' 100 ms is the longest gap allowed between keystrokes of a scan; a slower key press
            ' counts as typing.
            Timer1.Interval = 100
            '内返原因：大类下列出可用于内返的原因
            tvReason.Nodes.Clear()
            ' Deleted classes are skipped; each class becomes a root node, and a separate query
            ' per class adds its reasons as children with the reason ID in Tag.
            For Each drClass As DataRow In ParamTable("select ID,ReasonClass from ReasonClass where Isnull(IsDelete,0)<>1 order by ID").Rows
                Dim nodeClass As TreeNode = tvReason.Nodes.Add(drClass("ReasonClass") & "")
                For Each drReason As DataRow In ParamTable("select ID,Reason from ReasonReDo where ClassID=@p0 and Isnull(inter,0)=1 and Isnull(IsDelete,0)<>1 order by ID", drClass("ID")).Rows
                    nodeClass.Nodes.Add(drReason("Reason") & "").Tag = drReason("ID")
                Next
            Next
            tvReason.ExpandAll()
            ' Selecting the first rework kind fires lstRedoContent_SelectedIndexChanged, which
            ' sets the hint label.
            lstRedoContent.SelectedIndex = 0
            ' Errors reading set.xml are only logged, so the form still opens without the printer
            ' settings.
            Try
                ReadXML()
            Catch ex As Exception
                WriteErrLogFile("frmNewInnerRedo", "ReadXML", ex.Message)
            End Try
            txtEID.Focus()
        Catch ex As Exception
            ' Any other failure while loading is shown and logged, and the form stays open with
            ' whatever was loaded by then.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "frmNewInnerRedo_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmNewInnerRedo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
    End Sub

    '工号须用条码扫描时（IsUseBar），两次按键的间隔超过 Timer1 的间隔就算手工输入
    Private Sub txtEID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEID.KeyDown
        ' Without barcode mode no keystroke timing is tracked; Enter is left out so the key that
        ' ends a scan is not buffered.
        If Not IsUseBar Or e.KeyCode = Keys.Enter Then Exit Sub
        ' A key that arrives after the timer has lapsed while characters are already buffered
        ' means the gap passed 100 ms, so the input is marked as typed; a scanner sending keys 10
        ' ms apart keeps restarting the timer and never sets ISWrite.
        If inputstr <> "" And Not Timer1.Enabled Then ISWrite = True
        inputstr &= ChrW(e.KeyValue)
        ' Stop then Start restarts the interval from this key.
        Timer1.Stop()
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Tick disables the timer after one gap, and the next KeyDown reads that as a lapse.
        Timer1.Enabled = False
    End Sub

    '工号：回车取姓名和部门
    Private Sub txtEID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEID.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Try
            ' Typed input is refused and all scan state is reset, so the next attempt starts
            ' fresh.
            If IsUseBar And ISWrite Then
                MsgBox("请扫描工号条码！")
                txtEID.Clear()
                inputstr = ""
                ISWrite = False
                Exit Sub
            End If
            ' The buffer is cleared on each Enter, so a later scan is judged on its own keys only.
            inputstr = ""
            If Trim(txtEID.Text) = "" Then Exit Sub
            ' Matches Employ.Name with the entered text among staff marked 在职; the first row gives
            ' the display name, the ID and the department.
            Dim dt As DataTable = ParamTable("select ID,Isnull(OtherName,'') OtherName,Isnull(Dept,'') Dept from Employ where Name=@p0 and Worked='在职'", Trim(txtEID.Text))
            If dt.Rows.Count = 0 Then
                txtEName.Clear()
                txtDept.Clear()
                MsgBox("工号【" & txtEID.Text & "】不存在！")
                txtEID.SelectAll()
                Exit Sub
            End If
            txtEName.Text = dt.Rows(0)("OtherName")
            ' The employee ID is kept in AccessibleDescription, and InsertTransfer later reads it
            ' as the current employee's numeric ID.
            txtEName.AccessibleDescription = dt.Rows(0)("ID").ToString
            txtDept.Text = dt.Rows(0)("Dept")
            txtFactureNO.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "txtEID_KeyUp", Err.Description)
        End Try
    End Sub

    '单号：回车加入订单的产品，列出订单做过的工序
    Private Sub txtFactureNO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNO.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Try
            Dim strFNo As String = Trim(txtFactureNO.Text)
            If strFNo = "" Then Exit Sub
            ' An employee must be resolved first, since saving uses txtEName and txtDept.
            If txtEName.Text = "" Then
                MsgBox("请先输入工号！")
                txtEID.Focus()
                Exit Sub
            End If
            ' The box is cleared before the lookup, so the next scan starts empty even when this
            ' one fails.
            txtFactureNO.Clear()
            ' Cancelled orders are left out, and the first matching row is used.
            Dim dt As DataTable = ParamTable("select ID,Isnull(HName,'') HName,Isnull(DName,'') DName from Mechanic where FactureNo=@p0 and Isnull(IsCancel,0)<>1", strFNo)
            If dt.Rows.Count = 0 Then
                MsgBox("订单号【" & strFNo & "】不存在！")
                Exit Sub
            End If
            Dim intMID As Integer = dt.Rows(0)("ID")
            ' An order already in the batch is ignored, so scanning it twice adds nothing.
            If lstMID.IndexOf(intMID) >= 0 Then Exit Sub
            lstMID.Add(intMID)
            LstFactureno.Add(strFNo)
            ' Earlier internal rework count for this order, shown on each product row the order
            ' gets.
            Dim intRedoCount As Integer = CInt(ParFirst("select count(ID) from " & NowTable & "InternalRedo where OrderID=@p0", intMID))
            ' Detail rows come sorted by tooth kind, and teeth of one kind on one order are merged
            ' into a single grid row.
            For Each dr As DataRow In ParamTable("select ID,ToothKind,Isnull(Color,'') Color,TPosition from MDetail where MID=@p0 order by ToothKind,TPosition", intMID).Rows
                Dim intRow As Integer = -1
                ' Count - 2 leaves out the grid's trailing new row.
                For i As Integer = 0 To dgwDetail.Rows.Count - 2
                    If dgwDetail.Rows(i).Cells("MID").Value = intMID And dgwDetail.Rows(i).Cells("义齿类型").Value = dr("ToothKind") & "" Then intRow = i
                Next
                ' A new row starts with count 0, empty position and ID lists, and header "0",
                ' which marks it as taking part in the rework.
                If intRow < 0 Then
                    intRow = dgwDetail.Rows.Add()
                    With dgwDetail.Rows(intRow)
                        .Cells("订单编号").Value = strFNo
                        .Cells("医院名称").Value = dt.Rows(0)("HName")
                        .Cells("医生").Value = dt.Rows(0)("DName")
                        .Cells("义齿类型").Value = dr("ToothKind") & ""
                        .Cells("牙位").Value = Create_OutBmp(intMID, dr("ToothKind") & "")
                        .Cells("颜色").Value = dr("Color")
                        .Cells("数量").Value = 0
                        .Cells("内返次数").Value = intRedoCount
                        .Cells("TPosition").Value = ""
                        .Cells("MID").Value = intMID
                        .Cells("strMDID").Value = ""
                        .HeaderCell.Value = "0"
                    End With
                End If
                With dgwDetail.Rows(intRow)
                    ' Each detail row adds one to the count and appends its position and ID, e.g.
                    ' three teeth at 11, 12 and 21 with IDs 5, 6 and 7 give 数量 3, TPosition
                    ' "11,12,21" and strMDID "5,6,7".
                    .Cells("数量").Value += 1
                    .Cells("TPosition").Value &= IIf(.Cells("TPosition").Value = "", "", ",") & dr("TPosition")
                    .Cells("strMDID").Value &= IIf(.Cells("strMDID").Value = "", "", ",") & dr("ID")
                End With
            Next
            ShowOrderProcess(intMID)
            '订单做过的工序：接收工序和责任工序从中选择
            For Each dr As DataRow In ParamTable("select DProcedure from " & NowTable & "MProcedure where MID=@p0 and DProcedure in (select Name from Dept where Isnull(IsExist,0)<>1) group by DProcedure order by min(ID)", intMID).Rows
                If lstProcedure.Items.IndexOf(dr(0) & "") < 0 Then lstProcedure.Items.Add(dr(0) & "")
                If lstRProcedure.Items.IndexOf(dr(0) & "") < 0 Then lstRProcedure.Items.Add(dr(0) & "")
            Next
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "txtFactureNO_KeyUp", Err.Description)
        End Try
    End Sub

    '订单的制作流程
    Private Sub ShowOrderProcess(ByVal intMID As Integer)
        ' Uses the NowTable prefix like the other procedure queries, so it follows the Temp
        ' setting.
        dgwOrder.DataSource = ParamTable("select DProcedure 工序,EName 制作人,FTime 完成时间 from " & NowTable & "MProcedure where MID=@p0 order by ID", intMID)
    End Sub

    Private Sub dgwDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgwDetail.Click
        ' Clicking a product row shows the process of that row's order; the trailing new row is
        ' ignored.
        If dgwDetail.CurrentRow Is Nothing OrElse dgwDetail.CurrentRow.IsNewRow Then Exit Sub
        ShowOrderProcess(dgwDetail.CurrentRow.Cells("MID").Value)
    End Sub

    '双击在参与内返和不参与之间切换
    Private Sub dgwDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgwDetail.DoubleClick
        If dgwDetail.CurrentRow Is Nothing OrElse dgwDetail.CurrentRow.IsNewRow Then Exit Sub
        ' HeaderCell holds "0" or "1", and the comparison with 1 converts the text, so "1" here
        ' means the row is now excluded.
        If dgwDetail.CurrentRow.HeaderCell.Value = 1 Then
            mnuDAdd_Click(sender, e)
        Else
            mnuDDelete_Click(sender, e)
        End If
    End Sub

    '产品不参与内返（灰色显示，保存时跳过）
    Private Sub mnuDDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDDelete.Click
        Try
            ' The trailing row is never marked.
            If dgwDetail.CurrentRow Is Nothing OrElse dgwDetail.CurrentRow.Index = (dgwDetail.Rows.Count - 1) Then Exit Sub
            dgwDetail.CurrentRow.DefaultCellStyle.ForeColor = Color.Gray
            ' Header "1" is what cmdOK_Click and the double-click toggle test to skip or restore
            ' the row.
            dgwDetail.CurrentRow.HeaderCell.Value = "1"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "mnuDDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuDeleteRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteRedo.Click
        If dgwRedo.CurrentRow Is Nothing OrElse dgwRedo.CurrentRow.IsNewRow Then Exit Sub
        ' Removing a reason row only changes this unsaved batch.
        dgwRedo.Rows.Remove(dgwRedo.CurrentRow)
    End Sub

    '接收工序：列出做这道工序的员工
    Private Sub lstProcedure_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProcedure.SelectedIndexChanged
        If lstProcedure.SelectedIndex < 0 Then Exit Sub
        ' Active employees linked to the department of that name through EmployProduce, sorted by
        ' Name; the first column, OtherName, is both what is displayed and what saving and
        ' printing read.
        lstReceivePerson.DataSource = ParamTable("select e.OtherName,e.ID from Employ e join EmployProduce ep on ep.EID=e.ID join Dept d on d.ID=ep.PID where d.Name=@p0 and e.Worked='在职' order by e.Name", lstProcedure.Text)
        lstReceivePerson.DisplayMember = "OtherName"
    End Sub

    '责任工序：列出订单上这道工序的制作人，最近的在前
    Private Sub lstRProcedure_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRProcedure.SelectedIndexChanged
        lstResponP.Items.Clear()
        ' With no orders scanned, the list stays empty.
        If lstRProcedure.SelectedIndex < 0 Or lstMID.Count = 0 Then Exit Sub
        ' Joins the integer order IDs for the IN clause, e.g. 5, 8 and 9 give "5,8,9".
        Dim strMID As String = ""
        For Each intID As Integer In lstMID
            strMID &= IIf(strMID = "", "", ",") & intID
        Next
        ' Makers are grouped by name across every scanned order, and max(ID) desc ranks them by
        ' their latest record; the first one is preselected below.
        For Each dr As DataRow In ParamTable("select EName from " & NowTable & "MProcedure where MID in (" & strMID & ") and DProcedure=@p0 and Isnull(EName,'')<>'' group by EName order by max(ID) desc", lstRProcedure.Text).Rows
            lstResponP.Items.Add(dr(0) & "")
        Next
        If lstResponP.Items.Count > 0 Then lstResponP.SelectedIndex = 0
    End Sub

    '双击写入上面表格：选中的内返原因行改为这个责任人
    Private Sub lstResponP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstResponP.DoubleClick
        If lstResponP.SelectedIndex < 0 Then Exit Sub
        ' Only selected rows change, and the trailing new row is skipped.
        For Each dgvRow As DataGridViewRow In dgwRedo.SelectedRows
            If Not dgvRow.IsNewRow Then dgvRow.Cells("责任人").Value = lstResponP.Text
        Next
    End Sub

    '保存内返：每份订单一条内返记录，附产品、原因和需要再做的工序
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            If txtEName.Text = "" Then
                MsgBox("请先输入工号！")
                txtEID.Focus()
                Exit Sub
            End If
            If lstMID.Count = 0 Then
                MsgBox("请输入单号！")
                txtFactureNO.Focus()
                Exit Sub
            End If
            If lstRedoContent.SelectedIndex < 0 Then
                MsgBox("请选择内返类型！")
                Exit Sub
            End If
            Dim strKind As String = lstRedoContent.Text
            ' Kind 不良 only records reasons, so it needs no receiving procedure; 返修 and 重做 do.
            If strKind <> "不良" And lstProcedure.SelectedIndex < 0 Then
                MsgBox("请选择接收工序！")
                Exit Sub
            End If
            ' Count includes the trailing new row, so at least one real reason row is needed.
            If dgwRedo.Rows.Count <= 1 Then
                MsgBox("请输入内返原因！")
                Exit Sub
            End If
            Dim strReceivePerson As String = ""
            ' A receiving person is optional; the first column of the selected DataRowView,
            ' OtherName, is used.
            If lstReceivePerson.SelectedItem IsNot Nothing Then strReceivePerson = CType(lstReceivePerson.SelectedItem, DataRowView)(0) & ""
            '需要再做的工序：返修只做接收工序；重做为接收工序及其以下的工序
            Dim lstRedoProcess As New ArrayList
            If strKind = "返修" Then
                lstRedoProcess.Add(lstProcedure.Text)
            ElseIf strKind = "重做" Then
                ' Depends on lstProcedure being in process order: items A, B, C and D with B
                ' selected give B, C and D.
                For i As Integer = lstProcedure.SelectedIndex To lstProcedure.Items.Count - 1
                    lstRedoProcess.Add(lstProcedure.Items(i))
                Next
            End If
            ' The procedure in the first reason row stands for the whole batch and goes into every
            ' detail row and the log.
            Dim strRespon As String = dgwRedo.Rows(0).Cells("工序").Value & ""
            For intIndex As Integer = 0 To lstMID.Count - 1
                Dim intMID As Integer = lstMID(intIndex)
                ' One SQL batch per order: @@identity puts the new InternalRedo ID into @ID, so
                ' every later insert in the same text attaches to it.
                Dim strSQL As String = "insert into " & NowTable & "InternalRedo (OrderID,RedoContent,RedoTime) values (@MID,@Kind,getdate()) " & _
                    "declare @ID int select @ID=@@identity "
                Dim cmd As New SqlCommand
                Dim n As Integer = 0
                ' Only rows of this order that are not excluded add inserts.
                For i As Integer = 0 To dgwDetail.Rows.Count - 2
                    With dgwDetail.Rows(i)
                        If .Cells("MID").Value <> intMID Or .HeaderCell.Value = 1 Then Continue For
                        For Each strPos As String In (.Cells("TPosition").Value & "").Split(","c)
                            ' Parameter names carry the row index and the position, e.g. row 2 at
                            ' position 21 gives @Pos2_21, so names stay unique in the batch; each
                            ' position must be numeric for CInt.
                            strSQL &= "insert into " & NowTable & "InternalRedoProduct (InternalRedoID,OrderDetailID,TeethName,TeethPosition) values (@ID,@MID,@T" & i & ",@Pos" & i & "_" & CInt(strPos) & ") "
                            cmd.Parameters.AddWithValue("@Pos" & i & "_" & CInt(strPos), CInt(strPos))
                        Next
                        cmd.Parameters.AddWithValue("@T" & i, .Cells("义齿类型").Value & "")
                        For Each strProcess As String In lstRedoProcess
                            ' n counts procedure parameters across all product rows of the order,
                            ' so each insert gets its own @Pn even when names repeat.
                            n += 1
                            ' For each procedure to redo, the row looks up the department ID by
                            ' name and the latest finished maker on this order; TeethCount is the
                            ' row's count, UpOrDown 3, IsRedo 0. For 不良 lstRedoProcess is empty,
                            ' so no detail rows are written.
                            strSQL &= "insert into " & NowTable & "InternalRedoDetail (InternalRedoID,ProcessID,ProcessName,DepartmentName,EmployeeName,ProcessCount,TeethCount,TeethName,Up,Down,UpOrDown,IsRedo) " & _
                                "values (@ID,(select top 1 ID from Dept where Name=@P" & n & "),@P" & n & ",@Respon,(select top 1 EName from " & NowTable & "MProcedure where MID=@MID and DProcedure=@P" & n & " and IsFinished=1 order by ID desc),1," & CInt(.Cells("数量").Value) & ",@T" & i & ",0,0,3,0) "
                            cmd.Parameters.AddWithValue("@P" & n, strProcess)
                        Next
                    End With
                Next
                ' Each reason row becomes one reason record per order, so a batch of several
                ' orders repeats the same reasons.
                For i As Integer = 0 To dgwRedo.Rows.Count - 2
                    With dgwRedo.Rows(i)
                        strSQL &= "insert into " & NowTable & "InternalredoReason (InternalRedoID,ReasonID,Reason,DepartmentName,ReasonPerson) values (@ID,@RI" & i & ",@R" & i & ",@RD" & i & ",@RP" & i & ") "
                        cmd.Parameters.AddWithValue("@RI" & i, Val(.Cells("ReasonID").Value & ""))
                        cmd.Parameters.AddWithValue("@R" & i, .Cells("原因").Value & "")
                        cmd.Parameters.AddWithValue("@RD" & i, .Cells("工序").Value & "")
                        cmd.Parameters.AddWithValue("@RP" & i, .Cells("责任人").Value & "")
                        '返修、重做减少责任人在责任工序上的工作量
                        If strKind <> "不良" Then
                            ' For each tooth kind on the order one MDDetail row is added for the
                            ' reason's person and procedure, in the current department: with
                            ' MinusKind m and 4 teeth of a kind, PCount is m and TeethCount 4m.
                            strSQL &= "insert into MDDetail (MID,EName,Dept,EProcedure,ProName,PCount,TeethCount,DoTime) select @MID,@RP" & i & ",@Dept,@RD" & i & ",ToothKind,@Minus,@Minus*count(ID),getdate() from MDetail where MID=@MID group by ToothKind "
                        End If
                    End With
                Next
                ' The whole text for one order runs as one command on its own connection; the
                ' shared parameters are added last because the text uses them throughout.
                Using conn As New SqlConnection(connStr)
                    conn.Open()
                    cmd.Connection = conn
                    cmd.CommandText = strSQL
                    cmd.Parameters.AddWithValue("@MID", intMID)
                    cmd.Parameters.AddWithValue("@Kind", strKind)
                    cmd.Parameters.AddWithValue("@Respon", strRespon)
                    cmd.Parameters.AddWithValue("@Dept", txtDept.Text)
                    cmd.Parameters.AddWithValue("@Minus", MinusKind)
                    ' Orders are written one at a time, so a failure on a later order leaves the
                    ' earlier ones saved.
                    cmd.ExecuteNonQuery()
                End Using
                '订单回到接收工序，由接收人接收
                If strKind <> "不良" Then
                    ' Records the return step at the procedure in lstProcedure.Text with the
                    ' receiving person, in the current department.
                    saveOne(intMID, txtDept.Text, strReceivePerson, strReceivePerson, Now, Now, "内返", strKind, 1, -1, 0, -1, 0, 0, lstProcedure.Text, 0, "", 1, "")
                    ' With autoTransfer set from RedoAutoTransferDept and a receiver chosen, a
                    ' department hand-over is opened as well.
                    If autoTransfer = 1 And strReceivePerson <> "" Then InsertTransfer(intMID, txtDept.Text, strReceivePerson)
                End If
                ' One business log entry per order, with its number, the kind and the responsible
                ' procedure.
                SaveBLog("内返", intMID, LstFactureno(intIndex), strKind, strRespon)
            Next
            showMSG("内返保存成功！", msgStyle.sysOK)
            ' After saving, the batch and the procedure pickers are reset for the next scan, while
            ' the employee stays entered.
            ClsAll()
            lstProcedure.Items.Clear()
            lstRProcedure.Items.Clear()
            lstResponP.Items.Clear()
            lstReceivePerson.DataSource = Nothing
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "cmdOK_Click", Err.Description)
        End Try
    End Sub
End Class
