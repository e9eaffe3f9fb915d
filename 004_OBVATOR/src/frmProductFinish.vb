'成品检验：扫描订单号，按成品检验核对（getOrderID），通过的订单记为已成品检验（Mechanic.ProductFinish=1）
Public Class frmProductFinish

    Private Sub frmProductFinish_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProductFinish", "frmProductFinish_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmProductFinish_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProductFinish = False
    End Sub

    Private Sub txtFactureNO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNO.KeyUp
        Try
            ' Acts only on the key-up of Enter with non-empty text, as sent at the end of a scan.
            If e.KeyCode <> Keys.Enter Or Trim(txtFactureNO.Text) = "" Then Exit Sub
            ' Only a positive order ID counts as passed; otherwise the box is simply cleared for
            ' the next scan.
            Dim intMID As Integer = getOrderID(Trim(txtFactureNO.Text), 0, 0, True, 1)
            If intMID > 0 Then
                ' Rescanning an order sets the flag again and adds another row to the grid.
                ParamExecute("update Mechanic set ProductFinish=1 where ID=@p0", intMID)
                ' Rows(0) relies on getOrderID having returned the ID of an existing Mechanic row.
                Dim dr As DataRow = ParamTable("select FactureNo,HName,PName from Mechanic where ID=@p0", intMID).Rows(0)
                ' The grid is unbound; the time shown is the scan time and is not stored.
                dgvList.Rows.Add(dr("FactureNo"), dr("HName"), dr("PName"), Now.ToString("yyyy-MM-dd HH:mm"))
                lblCount.Text = "共" & dgvList.Rows.Count & "份"
            End If
            ' Clearing and refocusing after every Enter readies the box for the next scan.
            txtFactureNO.Text = ""
            txtFactureNO.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProductFinish", "txtFactureNO_KeyUp", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
