'领料剩余：材料盘点时的剩余数量（MaterialLeft），材料成本核算按盘点日期取最近一次
Public Class frmleft

    Private Sub frmleft_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form is centred across sizePForm and placed a quarter of the spare height down;
            ' with a height of 800 and a form of 400, Top is 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' The combo lists each non-deleted, non-blank PJ name once, in alphabetical order.
            ResultToCBO(cboName, "select distinct Name from PJ where Isnull(IsDelete,0)=0 and Isnull(Name,'')<>'' order by Name")
            ReadLeft()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmleft", "frmleft_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmleft_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmleft = False
    End Sub

    Private Sub ReadLeft()
        ' Clearing first keeps repeated reloads from duplicating rows.
        dgvList.Rows.Clear()
        ' Newest InPutDate comes first, and ties are broken by the newest id.
        For Each dr As DataRow In ParamTable("select id,Name,AMount,InPutDate from MaterialLeft order by InPutDate desc,id desc").Rows
            ' Column 0 holds the id, which cmdDelete_Click reads back to find the row to delete.
            dgvList.Rows.Add(dr("id"), dr("Name"), dr("AMount"), Format(dr("InPutDate"), "yyyy-MM-dd"))
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Trim(cboName.Text) = "" Then
                MsgBox("请选择材料。")
                Exit Sub
            End If
            ' Checking IsNumeric before CDec makes empty or non-numeric text show a prompt instead
            ' of raising a conversion error.
            If Not IsNumeric(txtAmount.Text) Then
                MsgBox("请输入剩余数量。")
                txtAmount.Focus()
                Exit Sub
            End If
            ' Only the picker's date part is stored, so the time of day never affects the
            ' InPutDate ordering.
            ParamExecute("insert into MaterialLeft (Name,AMount,InPutDate) values (@p0,@p1,@p2)", Trim(cboName.Text), CDec(txtAmount.Text), dtpDate.Value.Date)
            ReadLeft()
            txtAmount.Text = ""
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmleft", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' With no selected row, nothing happens and no prompt is shown.
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ParamExecute("delete from MaterialLeft where id=@p0", dgvList.CurrentRow.Cells(0).Value)
            ReadLeft()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmleft", "cmdDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
