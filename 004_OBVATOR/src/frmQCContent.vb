'质检内容定义：各质检类别在各工序、各年度的质检内容（StanderKindContent），可复制到别的工序（frmDeptAdd）
Public Class frmQCContent

    ''' <summary>
    ''' Set by dgvList_CellClick and reset by ClearItem; decides insert versus update in cmdSave and
    ''' gates delete and copy.
    ''' </summary>
    Dim intID As Integer = 0     '所选的质检内容，0 为新增

    Private Sub frmQCContent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ResultToCBO(cboKind, "select Name from StanderKind where Isnull(Name,'')<>'' order by ID")
            ResultToCBO(cboDept, "select Name from Dept where Isnull(IsExist,0)<>1 order by Dorder")
            ResultToCBO(cboYear, "select distinct QCYear from StanderKindContent where Isnull(QCYear,'')<>'' order by QCYear")
            ' The current year is added even when it has no content yet, so content for a new year
            ' can be entered.
            If Not cboYear.Items.Contains(CStr(Now.Year)) Then cboYear.Items.Add(CStr(Now.Year))
            ' Setting the text raises cboYear.TextChanged, which loads the current year's content
            ' through ReadContent.
            cboYear.Text = Now.Year
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmQCContent", "frmQCContent_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmQCContent_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnQCContent = False
    End Sub

    '所选类别、工序、年度的质检内容
    Private Sub ReadContent() Handles cboKind.SelectedIndexChanged, cboDept.SelectedIndexChanged, cboYear.TextChanged
        ' Runs on every change of kind, department or year; clearing the edit boxes here discards
        ' any unsaved edits.
        dgvList.Rows.Clear()
        ClearItem()
        ' The grid is unbound and its column order must match this select, because
        ' dgvList_CellClick reads cells 0 to 5 as ID, FirstKind, SecKind, Content, Result, Remark.
        For Each dr As DataRow In ParamTable("select ID,FirstKind,SecKind,Content,Result,Remark from StanderKindContent where KindID in (select ID from StanderKind where Name=@p0) and Dept=@p1 and QCYear=@p2 order by ID", cboKind.Text, cboDept.Text, cboYear.Text).Rows
            dgvList.Rows.Add(dr.ItemArray)
        Next
    End Sub

    ''' <summary>
    ''' Also the handler for cmdNew: with intID back at 0, the next save inserts a new record.
    ''' </summary>
    Private Sub ClearItem() Handles cmdNew.Click
        intID = 0
        txtFirstKind.Text = ""
        txtSecKind.Text = ""
        txtContent.Text = ""
        txtResult.Text = ""
        txtRemark.Text = ""
    End Sub

    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellClick
        ' A click on the header row has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        With dgvList.Rows(e.RowIndex)
            intID = .Cells(0).Value
            txtFirstKind.Text = .Cells(1).Value & ""
            txtSecKind.Text = .Cells(2).Value & ""
            txtContent.Text = .Cells(3).Value & ""
            txtResult.Text = .Cells(4).Value & ""
            txtRemark.Text = .Cells(5).Value & ""
        End With
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If cboKind.Text = "" Or cboDept.Text = "" Or Trim(cboYear.Text) = "" Then
                MsgBox("请选择质检类别、工序和年度。")
                Exit Sub
            End If
            If Trim(txtContent.Text) = "" Then
                MsgBox("请输入检验标准。")
                txtContent.Focus()
                Exit Sub
            End If
            ' The parameters are positional: @p0 to @p4 are the text fields, @p5 the kind name,
            ' @p6 the department, @p7 the year and @p8 intID; the update uses only @p0 to @p4 and
            ' @p8, so kind, department and year of an existing record never change.
            Dim values() As Object = {Trim(txtFirstKind.Text), Trim(txtSecKind.Text), Trim(txtContent.Text), Trim(txtResult.Text), Trim(txtRemark.Text), cboKind.Text, cboDept.Text, Trim(cboYear.Text), intID}
            If intID = 0 Then
                ' Kind ID is found by name; if no StanderKind has that name nothing is inserted,
                ' and several with that name each get a row.
                ParamExecute("insert into StanderKindContent (KindID,Dept,QCYear,FirstKind,SecKind,Content,Result,Remark) " & _
                             "select ID,@p6,@p7,@p0,@p1,@p2,@p3,@p4 from StanderKind where Name=@p5", values)
            Else
                ParamExecute("update StanderKindContent set FirstKind=@p0,SecKind=@p1,Content=@p2,Result=@p3,Remark=@p4 where ID=@p8", values)
            End If
            ' ReadContent also clears the edit boxes and resets intID, so a record must be clicked
            ' again before it can be edited further.
            ReadContent()
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmQCContent", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' With no record selected (intID 0) delete does nothing.
            If intID = 0 Then Exit Sub
            If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ParamExecute("delete from StanderKindContent where ID=@p0", intID)
            ReadContent()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmQCContent", "cmdDelete_Click", Err.Description)
        End Try
    End Sub

    '所选内容复制到别的工序
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Try
            If intID = 0 Then
                MsgBox("请选择要复制的质检内容。")
                Exit Sub
            End If
            ' The dialog receives the current department, the content ID and the kind name; QCTrue
            ' is read after it closes to decide whether to report success.
            Dim frm As New frmDeptAdd
            frm.ExistsDept = cboDept.Text
            frm.QCContent = intID
            frm.QCKind = cboKind.Text
            frm.ShowDialog()
            If frm.QCTrue Then showMSG("复制成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmQCContent", "cmdCopy_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
