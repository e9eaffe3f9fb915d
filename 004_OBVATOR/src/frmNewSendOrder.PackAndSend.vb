Imports System.Data.SqlClient

Partial Public Class frmNewSendOrder
    Inherits System.Windows.Forms.Form

    '待发货：已质检（交货）未发货、未退模的订单
    Private Const WaitSend As String = " Finished in (1,5) and Isnull(NeedSend,0)<>2 and Isnull(IsCancel,0)=0 "

    Private Sub frmNewSendOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' ProPriceKind Value2 sets IsShowPrice, which shows the price column only when it is
            ' 1. TryMSet Value2 sets strChangeTryState, which cmdSend_Click reads. TryMSet Value1
            ' "1" shows the try-shelf box.
            IsShowPrice = Val(GetFirstRecord("select Value2 from SystemSet where Kind='ProPriceKind'", 1, 0))
            strChangeTryState = Val(GetFirstRecord("select Value2 from SystemSet where Kind='TryMSet'", 1, 0))
            chkTryWithShelf.Visible = GetFirstRecord("select Value1 from SystemSet where Kind='TryMSet'", 0, 0) = "1"
            金额.Visible = IsShowPrice = 1
            ' If radHos was not already checked, its CheckedChanged also runs FillSendItem, before
            ' the explicit call below.
            radHos.Checked = True
            FillSendItem()
            NewSendNum()
            txtFNo.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            ' Every error is shown and then written to the error log with the form and method
            ' names.
            WriteErrLogFile("frmNewSendOrder", "frmNewSendOrder_Load", Err.Description)
        End Try
    End Sub

    '还有选中未发货的订单时确认后才关闭
    Private Sub frmNewSendOrder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' lstMID holds the IDs of orders in the grid that are not yet sent. Closing with any of
        ' them asks first, and No cancels the close.
        If lstMID.Count > 0 Then
            If MsgBox("还有" & lstMID.Count & "份订单没有发货，确定要关闭吗？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    Private Sub frmNewSendOrder_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmSendOrder = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    '新送货单号：日期加当天序号
    Private Sub NewSendNum()
        ' The send number is the date as yyyyMMdd followed by a three-digit daily sequence. For
        ' example, if today's highest number ends in 007, Mid from character 9 reads 7 and the new
        ' number ends in 008.
        Dim strPrefix As String = Today.ToString("yyyyMMdd")
        Dim strMax As String = ParFirst("select max(sendnum) from SendInfo where sendnum like @p0", strPrefix & "%")
        txtSendNum.Text = strPrefix & (Val(Strings.Mid(strMax, 9)) + 1).ToString("000")
    End Sub

    '按医院、地区或业务员列出有待发货订单的项目及数量
    Private Sub FillSendItem()
        ' The grouping field is one of three fixed names, chosen by the radios, so only these
        ' names are pasted into the SQL.
        Dim strField As String = IIf(radArea.Checked, "Area", IIf(radSeller.Checked, "SendMan", "HName"))
        lstSendItem.Items.Clear()
        Dim intAll As Integer = 0
        ' Waiting orders are grouped by the field. The per-group counts are summed into intAll,
        ' and a null group shows as an empty item.
        For Each dr As DataRow In DataS("select " & strField & ",count(ID) from Mechanic where " & WaitSend & " group by " & strField & " order by " & strField).Rows
            lstSendItem.Items.Add(dr(0) & "")
            intAll += dr(1)
        Next
        ' Today's send count compares only the yyyy-mm-dd part of ETime. The text must end with
        ' "当前显示…", because AddOrders rewrites that tail with a regex.
        lblAllCount.Text = GetFirstRecord("select count(ID) from SendInfo where Convert(varchar(10),ETime,120)=Convert(varchar(10),getdate(),120)", 1, 0) & "份发货单" & _
            intAll & "份订单待发货，当前显示" & lstMID.Count & "份订单"
    End Sub

    Private Sub radHos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radHos.CheckedChanged, radArea.CheckedChanged, radSeller.CheckedChanged
        ' The three radios share this handler. Unchecking also raises the event, so only the newly
        ' checked radio refills the list.
        If CType(sender, RadioButton).Checked Then FillSendItem()
    End Sub

    '所选项目的待发货订单
    Private Sub lstSendItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSendItem.SelectedIndexChanged
        If lstSendItem.SelectedIndex < 0 Then Exit Sub
        Dim strField As String = IIf(radArea.Checked, "Area", IIf(radSeller.Checked, "SendMan", "HName"))
        ' Picking an item replaces the grid and lstMID without asking.
        ClearOrders()
        Dim lst As New ArrayList
        ' Isnull(field,'') lets the empty item, which came from a null group, match rows whose
        ' field is null.
        For Each dr As DataRow In ParamTable("select ID from Mechanic where " & WaitSend & " and Isnull(" & strField & ",'')=@p0 order by FactureNo", lstSendItem.Text).Rows
            lst.Add(CInt(dr(0)))
        Next
        AddOrders(lst)
        lblHosFCount.Text = lst.Count
    End Sub

    Private Sub ClearOrders()
        lstMID.Clear()
        dgvDetail.Rows.Clear()
    End Sub

    '订单号：回车加入待发货的订单
    Private Sub txtFNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFNo.KeyUp
        ' A scanned number must be non-blank and followed by Enter. Cancelled orders are filtered
        ' out by the query, so they are reported as missing. NeedSend 2 means already sent, and
        ' Finished must be 1 or 5, as in WaitSend. Only the first matching row is used.
        If e.KeyCode <> Keys.Enter Or Trim(txtFNo.Text) = "" Then Exit Sub
        Dim dt As DataTable = ParamTable("select ID,Isnull(Finished,0) Finished,Isnull(NeedSend,0) NeedSend from Mechanic where FactureNo=@p0 and Isnull(IsCancel,0)=0", Trim(txtFNo.Text))
        If dt.Rows.Count = 0 Then
            MsgBox("订单号【" & txtFNo.Text & "】不存在！")
        ElseIf dt.Rows(0)("NeedSend") = 2 Then
            MsgBox("订单号【" & txtFNo.Text & "】已经发货！")
        ElseIf dt.Rows(0)("Finished") <> 1 And dt.Rows(0)("Finished") <> 5 Then
            MsgBox("订单号【" & txtFNo.Text & "】还没有质检，不能发货！")
        Else
            AddOrders(New ArrayList(New Integer() {dt.Rows(0)("ID")}))
        End If
        ' Selecting the text lets the next scan overwrite it.
        txtFNo.SelectAll()
    End Sub

    '把订单加入发货表格（已在表格中的跳过）
    Public Sub AddOrders(ByVal lst As ArrayList)
        For Each intMID As Integer In lst
            ' IDs already in lstMID are skipped, which keeps lstMID and the grid rows one-to-one.
            ' An ID with no Mechanic row is skipped too.
            If lstMID.IndexOf(intMID) >= 0 Then Continue For
            Dim dt As DataTable = ParamTable("select FactureNo,CustomNum,AcceptDate,Area,SendMan,HName,DName,PName,Sub,SendTime,Remark from Mechanic where ID=@p0", intMID)
            If dt.Rows.Count = 0 Then Continue For
            Dim dr As DataRow = dt.Rows(0)
            Dim strPro As String = ""
            For Each drPro As DataRow In ParamTable("select ToothKind,count(ID) from MDetail where MID=@p0 group by ToothKind", intMID).Rows
                ' The product text joins tooth kinds with counts. For example, rows (A,2) and
                ' (B,1) give "A2个，B1个".
                strPro &= IIf(strPro = "", "", "，") & drPro(0) & drPro(1) & "个"
            Next
            ' New rows start ticked, and column MID carries the order ID that the other methods
            ' read back.
            dgvDetail.Rows.Add(True, intMID, dr("FactureNo") & "", dr("CustomNum") & "", dr("AcceptDate") & "", dr("Area") & "", dr("SendMan") & "", dr("HName") & "", _
                               dr("DName") & "", dr("PName") & "", dr("Sub") & "", dr("SendTime") & "", strPro, Create_OutBmp(intMID), dr("Remark") & "", "")
            lstMID.Add(intMID)
            If chkOLable.Checked Then SaveBLog("标签", intMID, dr("FactureNo") & "", "装箱发货", "")
        Next
        lblAllCount.Text = System.Text.RegularExpressions.Regex.Replace(lblAllCount.Text, "当前显示.*$", "当前显示" & lstMID.Count & "份订单")
    End Sub

    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        If dgvDetail.CurrentRow Is Nothing OrElse dgvDetail.CurrentRow.IsNewRow Then Exit Sub
        ' The ID is removed from lstMID and the row from the grid together, so both stay in step.
        lstMID.Remove(CInt(dgvDetail.CurrentRow.Cells("MID").Value))
        dgvDetail.Rows.Remove(dgvDetail.CurrentRow)
    End Sub

    '表格中勾选的订单
    Private Function CheckedMIDs() As List(Of String)
        ' Returns the IDs of ticked rows as strings. The row for new entries is left out.
        Return dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow AndAlso CBool(r.Cells("chk").Value)).Select(Function(r) CStr(r.Cells("MID").Value)).ToList()
    End Function

    '快递单：勾选的订单按本机设置的快递单格式打印
    Private Sub btnPrintDeliver_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintDeliver.Click
        If CheckedMIDs().Count > 0 Then PrintSendNum(CheckedMIDs(), PrintPreviewDialog1)
    End Sub

    '发货：勾选的订单装箱成一张送货单（盒号写入各订单），按所选打印发货单、快递单
    Private Sub cmdSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Try
            Dim lstPrint As List(Of String) = CheckedMIDs()
            Dim lstSend As New ArrayList(lstPrint.ConvertAll(Function(s) CInt(s)))
            If lstSend.Count = 0 Then
                MsgBox("请选择要发货的订单！")
                Exit Sub
            End If
            ' SqlConnection does not accept the OLE DB Provider keyword, so it is stripped from
            ' the shared connection string.
            Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
                conn.Open()
                Dim tran As SqlTransaction = conn.BeginTransaction()
                ' One SendInfo header is written per send, taking CustomName from the first ticked
                ' order's hospital. @@identity returns its new ID into intSIID.
                Dim cmd As New SqlCommand("insert into SendInfo (sendnum,SendKind,CustomName,DeliveryNum,ETime,IsSend) values (@Num,0,(select HName from Mechanic where ID=@MID),@Deliver,getdate(),1) select @@identity", conn, tran)
                cmd.Parameters.AddWithValue("@Num", txtSendNum.Text)
                cmd.Parameters.AddWithValue("@MID", lstSend(0))
                cmd.Parameters.AddWithValue("@Deliver", txtDeliveryNum.Text)
                intSIID = CInt(cmd.ExecuteScalar())
                For Each intMID As Integer In lstSend
                    ' For each order, the statement links it to the header and sets NeedSend to 2,
                    ' which takes it out of WaitSend. BoxNo is overwritten only when a box number
                    ' was typed.
                    cmd = New SqlCommand("insert into SendDetail (SIID,MID) values (@SIID,@MID) update Mechanic set NeedSend=2,SendTime=getdate(),BoxNo=(case when @Box='' then BoxNo else @Box end) where ID=@MID", conn, tran)
                    cmd.Parameters.AddWithValue("@SIID", intSIID)
                    cmd.Parameters.AddWithValue("@Box", Trim(txtBoxNo.Text))
                    cmd.Parameters.AddWithValue("@MID", intMID)
                    cmd.ExecuteNonQuery()
                Next
                ' Commit comes only after every order is written. If any statement throws, closing
                ' the connection at End Using discards the uncommitted work.
                tran.Commit()
            End Using
            ' These follow-ups run after the commit and outside the transaction. They are: the
            ' log, TryState 1 to 2 when the setting is 1, the shelf save, and clearing the
            ' try-back state.
            For Each intMID As Integer In lstSend
                SaveBLog("装箱发货", intMID, "", "送货单" & txtSendNum.Text, "")
                If strChangeTryState = 1 Then ParamExecute("update Mechanic set TryState=2 where ID=@p0 and TryState=1", intMID)
                If chkTryWithShelf.Checked Then SaveTryShelf(intMID)
                ParamExecute("delete from MTryBackState where MID=@p0", intMID)
                lstMID.Remove(intMID)
            Next
            ' Rows are walked from the end so that RemoveAt does not shift rows not yet visited.
            ' Unticked rows stay in the grid.
            For i As Integer = dgvDetail.Rows.Count - 1 To 0 Step -1
                If Not dgvDetail.Rows(i).IsNewRow AndAlso lstSend.Contains(CInt(dgvDetail.Rows(i).Cells("MID").Value)) Then dgvDetail.Rows.RemoveAt(i)
            Next
            showMSG("送货单【" & txtSendNum.Text & "】已发货，共" & lstSend.Count & "份订单！", msgStyle.sysOK)
            ' Printing uses the string ID list kept from before the send. "Invoice" selects the
            ' send note rather than the courier slip.
            If chkSend.Checked Then PrintSendNum(lstPrint, PrintPreviewDialog1, "Invoice")
            If chkDeliverNo.Checked Then PrintSendNum(lstPrint, PrintPreviewDialog1)
            chkTryWithShelf.Checked = False
            txtDeliveryNum.Clear()
            txtBoxNo.Clear()
            ' The new number follows the one just saved, and the counts are refreshed.
            NewSendNum()
            FillSendItem()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewSendOrder", "cmdSend_Click", Err.Description)
        End Try
    End Sub
End Class
