'网络订单：还没有转为订单的网络订单（TryMechanic；转成的订单在 Mechanic.FontColor 记网络订单号），
'双击一张在订单审核（frmTranOrders，TMID）中打开
Public Class frmInsideR

    Private Sub frmInsideR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form sits a quarter of the way down the spare height of sizePForm and is centred
            ' across it. With sizePForm 800 high and the form 400, Top is 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' The list is filled on open by the search handler, which has no Try of its own, so a
            ' query error there is reported by this Catch.
            cmdSearch_Click(sender, e)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmInsideR", "frmInsideR_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmInsideR_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnInsideR = False
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        ' A network order is listed only while no Mechanic row holds its ID as text in FontColor.
        ' Nulls are kept out of the subquery because a NULL inside NOT IN makes the test unknown
        ' and would hide every row.
        dgvList.DataSource = ParamTable("select ID,FactureNo 订单号,HName 医院,DName 医生,PName 患者,AcceptDate 开单时间,DeliverDate 交货时间,Remark 备注 from TryMechanic " & _
            "where cast(ID as varchar(50)) not in (select FontColor from Mechanic where FontColor is not null) order by ID")
        dgvList.Columns("ID").Visible = False
    End Sub

    '订单审核窗口已开着时先关掉，再打开所选的网络订单
    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            If blnTranOrders Then g_frmTranOrders.Close()
            g_frmTranOrders = New frmTranOrders
            ' TMID is assigned before Show, so it is already set when the order form loads.
            g_frmTranOrders.TMID = dgvList.Rows(e.RowIndex).Cells("ID").Value
            g_frmTranOrders.MdiParent = g_frmMain
            g_frmTranOrders.Show()
            blnTranOrders = True
            ShowChildform(g_frmTranOrders)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmInsideR", "dgvList_CellDoubleClick", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
