'入厂质检查询：入厂质检记录（TB_IncomingQC）按质检日期或单号列出，点一条列出它的质检内容（TB_IncomingQCDetail）
Public Class FrmSearchIncomeQC

    Private Sub FrmSearchIncomeQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Top sits at a quarter of the spare height of sizePForm and Left at half its spare
            ' width. For example, a height of 800 and a form of 400 give Top 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' A failing first query is shown and logged by the Catch below, and the form still
            ' opens.
            ReadQC()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FrmSearchIncomeQC", "FrmSearchIncomeQC_Load", Err.Description)
        End Try
    End Sub

    Private Sub FrmSearchIncomeQC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Resets the shared flag to False however the form is closed.
        blnfrmSearchIncomeQC = False
    End Sub

    '输入单号时只按单号查，否则按质检日期；结果 0 合格，1 让步接收，2 待问，3 退模（入厂质检 SaveQC）
    Private Sub ReadQC()
        ' A non-empty trimmed number makes @p2='' false, so only the FactureNo match applies and
        ' the dates are ignored. With an empty number, one day is added to the end date and
        ' compared with <. Picking 1 to 3 March therefore covers 1 March 00:00 up to, but not
        ' including, 4 March 00:00. The inner join drops QC rows with no Mechanic row, while the
        ' left joins keep rows whose employees are missing.
        dgvList.DataSource = ParamTable("select q.ID,m.FactureNo 单号,m.HName 医院,q.QCtime 质检时间," & _
            "case q.QCResult when 0 then '合格' when 1 then '让步接收' when 2 then '待问' when 3 then '退模' end 结果," & _
            "e.OtherName 质检员,case when Isnull(q.IsUpdate,0)=1 then '是' else '' end 录入有误,f.OtherName 录入人 " & _
            "from TB_IncomingQC q join Mechanic m on m.ID=q.MID left join Employ e on e.ID=q.OperatorID left join Employ f on f.ID=q.FirstInputID " & _
            "where (@p2='' and q.QCtime>=@p0 and q.QCtime<@p1) or m.FactureNo=@p2 order by q.QCtime", _
            dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1), Trim(txtFactureNo.Text))
        ' ID stays in the grid, hidden, so ReadDetail can read it from the current row.
        dgvList.Columns("ID").Visible = False
        ' Reloads the details for whatever row is current after rebinding.
        ReadDetail()
    End Sub

    Private Sub ReadDetail()
        ' With no current row, for example an empty result, the detail query still runs with ID 0.
        Dim intID As Integer = 0
        If dgvList.CurrentRow IsNot Nothing Then intID = dgvList.CurrentRow.Cells("ID").Value
        ' IsQualified other than 1, including null, shows 不合格. A missing content row shows as
        ' empty text.
        dgvDetail.DataSource = ParamTable("select Isnull(c.Content,'') 质检内容,case when d.IsQualified=1 then '合格' else '不合格' end 结果 " & _
            "from TB_IncomingQCDetail d left join StanderKindContent c on c.ID=d.QCContent where d.INQCID=@p0 order by d.ID", intID)
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ReadQC()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FrmSearchIncomeQC", "cmdSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub txtFactureNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNo.KeyUp
        ' Enter runs the same search as the button, with its error handling.
        If e.KeyCode = Keys.Enter Then cmdSearch.PerformClick()
    End Sub

    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellClick
        Try
            ReadDetail()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FrmSearchIncomeQC", "dgvList_CellClick", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
