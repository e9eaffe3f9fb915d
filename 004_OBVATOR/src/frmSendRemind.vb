'发货提醒：交货日期在所选日期内、还没有发货的订单。需发货、已质检、已发货的份数按质检发货（frmFinished.GetCount）的算法：
'不计试戴中（TryState 1、2）和已取消的订单，Finished 为 1 或 5 为已质检，其中 NeedSend=2 为已发货
Public Class frmSendRemind

    Private Sub frmSendRemind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centred across sizePForm, with the top a quarter of the free height down, so the
            ' form sits above the middle.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            dtpStart.Value = Today
            dtpEnd.Value = Today
            ' Runs the search once on load, so today's deliveries show without a click.
            cmdSearch_Click(sender, e)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSendRemind", "frmSendRemind_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmSendRemind_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProRemind = False
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' The end date gets one day added and is compared with <, so the whole end day counts:
            ' start and end both today give DeliverDate >= today 00:00 and < tomorrow 00:00.
            Dim dt As DataTable = ParamTable("select ID,FactureNo 订单号,HName 医院,DName 医生,PName 患者,DeliverDate 交货日期," & _
                "case when Finished in (1,5) then case when NeedSend=2 then '已发货' else '已质检' end else '未质检' end 状态 from Mechanic " & _
                "where Isnull(IsCancel,0)=0 and Isnull(TryState,0)<>1 and Isnull(TryState,0)<>2 and DeliverDate>=@p0 and DeliverDate<@p1 order by DeliverDate,FactureNo", _
                dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1))
            Dim drSend() As DataRow = dt.Select("状态='已发货'")
            ' Counts are taken before shipped rows are removed, e.g. 10 rows, 6 checked, 2 shipped
            ' show "共10份…已质检6份，2份已发货" while the grid keeps 8 rows.
            lblContents.Text = "共" & dt.Rows.Count & "份需发货，其中已质检" & dt.Select("状态<>'未质检'").Length & "份，" & drSend.Length & "份已发货"
            ' Loops over the array from Select, not dt.Rows, so removing rows does not disturb the
            ' loop.
            For Each dr As DataRow In drSend
                dt.Rows.Remove(dr)
            Next
            dgvList.DataSource = dt
            ' The ID column exists only once the DataSource is bound, so it is hidden here.
            dgvList.Columns("ID").Visible = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSendRemind", "cmdSearch_Click", Err.Description)
        End Try
    End Sub

    '双击打开订单
    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        ' A header double-click gives row -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' Appending "" turns a null order number into an empty string.
        ShowOrder(dgvList.Rows(e.RowIndex).Cells("订单号").Value & "")
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
