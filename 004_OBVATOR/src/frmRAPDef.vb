'奖惩定义：奖惩事由及其金额（RAPDef），奖惩记录选事由时带出金额
Public Class frmRAPDef

    ''' <summary>
    ''' Places the form against sizePForm: centred across, and a quarter of the spare height down
    ''' from the top. For example, a parent 800 high and a form 400 high give Top = 100. The list is
    ''' loaded after the form is placed.
    ''' </summary>
    Private Sub frmRAPDef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ReadRAP()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmRAPDef", "frmRAPDef_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmRAPDef_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears blnRAPDef on every close, whichever button or path closed the form.
        blnRAPDef = False
    End Sub

    Private Sub ReadRAP()
        ' The aliases 奖惩事由 and 金额 become the grid headers. dgvList_CellClick reads cells 0 and 1
        ' by position, so this column order must stay.
        dgvList.DataSource = ParamTable("select Items 奖惩事由,price 金额 from RAPDef order by Items")
    End Sub

    '事由已有则改金额，没有则新增
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Trim(txtItems.Text) = "" Then
                MsgBox("请输入奖惩事由。")
                Return
            End If
            ' One batch first updates by item name and inserts only when no row was updated, so
            ' the trimmed item text works as the key and never duplicates. Val turns price text
            ' into a number, so "12abc" saves 12 and "abc" saves 0.
            ParamExecute("update RAPDef set price=@p1 where Items=@p0; if @@ROWCOUNT=0 insert into RAPDef (Items,price) values (@p0,@p1)", Trim(txtItems.Text), Val(txtPrice.Text))
            ReadRAP()
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmRAPDef", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Deletes by the trimmed text in the box, not by the grid selection. A result of 0 is
            ' treated as no matching row: the prompt shows and both boxes keep their text.
            If ParamExecute("delete from RAPDef where Items=@p0", Trim(txtItems.Text)) = 0 Then
                MsgBox("请选择要删除的奖惩事由。")
                Return
            End If
            txtItems.Text = ""
            txtPrice.Text = ""
            ReadRAP()
            showMSG("删除成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmRAPDef", "cmdDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    '点一行：事由和金额填入右边修改
    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellClick
        If e.RowIndex < 0 Then Return
        ' Appending "" turns a DBNull cell into empty text instead of raising an error.
        txtItems.Text = dgvList.Rows(e.RowIndex).Cells(0).Value & ""
        txtPrice.Text = dgvList.Rows(e.RowIndex).Cells(1).Value & ""
    End Sub
End Class
