''' <summary>
''' Maintains the AreaDef table through a form. On load, ReadArea fills the grid with undeleted rows
''' and fills two name lists: listArea for rows shown in the grid and listDelArea for soft-deleted
''' names. Saving chooses between insert and update by looking up the trimmed name in both lists, so
''' the area name acts as the key. Grid row positions stay tied to listArea indices because deletion
''' hides a row and blanks its list slot rather than removing either. Double-clicking a row copies
''' it into the text boxes for editing or deletion.
''' </summary>
Public Class frmAreaDef
    ''' <summary>
    ''' Index i holds the name shown in grid row i; a deleted row's slot becomes Nothing so that
    ''' later indices stay aligned.
    ''' </summary>
    Dim listArea As New ArrayList
    ''' <summary>
    ''' Holds names stored with IsDelete=1; saving one of these names revives it through EditArea.
    ''' </summary>
    Dim listDelArea As New ArrayList
    Private Sub frmAreaDef_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmAreaDef = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAreaDef", "frmAreaDef_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmAreaDef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the form horizontally but places it a quarter of the spare height from the
            ' top.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ReadArea()
            ' Default shown for a new entry; SetRowDate copies it into the grid, while the
            ' database stores getdate().
            txtDefTime.Text = Now()

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAreaDef", "frmAreaDef_Load", Err.Description)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Trim(txtAreaName.Text) = "" Then
                MsgBox("请输入地区名称。")
                Return
            End If
            txtAreaName.Text = Trim(txtAreaName.Text)
            ' The work time is concatenated unquoted into the SQL, so non-numeric input such as
            ' "abc" is replaced by 0 first.
            If IsNumeric(txtWorkTime.Text) = False Then txtWorkTime.Text = 0
            ' A name found in either list already has a row in AreaDef, so it is updated instead
            ' of inserted again.
            If listArea.IndexOf(Trim(txtAreaName.Text)) >= 0 Or listDelArea.IndexOf(Trim(txtAreaName.Text)) >= 0 Then
                EditArea()
                showMSG("修改成功！", msgStyle.sysOK)
            Else
                SaveArea()
                showMSG("保存成功！", msgStyle.sysOK)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAreaDef", "cmdSave_Click", Err.Description)
        End Try
    End Sub
    
    Private Sub txtDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelete.Click
        Try
            Dim intRow As Integer = 0
            Dim sqlstr As String = ""
            ' An unknown name gives -1; Rows(-1) then throws and the catch reports it before any
            ' SQL runs.
            intRow = listArea.IndexOf(txtAreaName.Text)
            dgvList.Rows(intRow).Visible = False
            sqlstr = "update AreaDef set IsDelete=1 where AreaName='" & Replace(txtAreaName.Text, "'", "''") & "'"
            UpdateDate(sqlstr)
            ' The slot is blanked instead of removed so later indices keep matching their grid
            ' rows. For example, after deleting index 1 of 3, index 2 still maps to grid row 2.
            listArea(intRow) = Nothing
            listDelArea.Add(txtAreaName.Text)
            showMSG("删除成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAreaDef", "txtDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub txtClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAreaDef", "txtClose_Click", Err.Description)
        End Try
    End Sub

    Private Sub ReadArea()
        Dim intRow As Integer = 0
        Dim intCol As Integer = 0
        Dim sqlstr As String = ""
        Dim rsTemp As New DataTable
        ' isnull defaults keep every column non-null. The column order matches grid cells 1 to 5,
        ' which the inner loop relies on.
        sqlstr = "select isnull(AreaCode,'') as AreaCode,isnull(AreaName,'') as AreaName,isnull(TimeLongth,0) as TimeLongth,isnull(DefTime,getdate()) as DefTime,isnull(Remark,'') as Remark from AreaDef"
        sqlstr = sqlstr & " where IsDelete=0"
        rsTemp = DataS(sqlstr)
        For intRow = 0 To rsTemp.Rows.Count - 1
            listArea.Add(rsTemp.Rows(intRow)(1))
            dgvList.Rows.Add()
            ' Column 0 holds a 1-based sequence number.
            dgvList.Rows(intRow).Cells(0).Value = intRow + 1
            For intCol = 0 To 4
                dgvList.Rows(intRow).Cells(intCol + 1).Value = rsTemp.Rows(intRow)(intCol)
            Next
        Next
        sqlstr = "select isnull(AreaName,'') as AreaName from AreaDef"
        sqlstr = sqlstr & " where IsDelete=1"
        rsTemp = DataS(sqlstr)
        For intRow = 0 To rsTemp.Rows.Count - 1
            listDelArea.Add(rsTemp.Rows(intRow)(0))
        Next
    End Sub

    Private Sub SaveArea()
        Dim sqlstr As String = ""
        Dim DefRow As Integer = 0
        ' The new row's index equals the current count because listArea and the grid rows grow
        ' together. For example, with 3 areas the new row gets index 3 and is numbered 4.
        DefRow = listArea.Count
        sqlstr = "insert into AreaDef (AreaCode,AreaName,TimeLongth,DefTime,IsDelete,Remark) " & _
                 " values ('" & Replace(txtAreaCode.Text, "'", "''") & "','" & Replace(txtAreaName.Text, "'", "''") & "'," & txtWorkTime.Text & ",getdate(),0,'" & Replace(txtRemark.Text, "'", "''") & "')"
        UpdateDate(sqlstr)
        listArea.Add(txtAreaName.Text)
        dgvList.Rows.Add()
        SetRowDate(DefRow)
    End Sub
    Private Sub EditArea()
        Dim DefRow As Integer = 0
        Dim sqlstr As String = ""
        ' A visible name updates its existing row. Otherwise the name came from listDelArea, so it
        ' is appended as a new grid row and taken off the deleted list.
        If listArea.IndexOf(Trim(txtAreaName.Text)) >= 0 Then
            DefRow = listArea.IndexOf(Trim(txtAreaName.Text))
        Else
            DefRow = listArea.Count
            listArea.Add(txtAreaName.Text)
            dgvList.Rows.Add()
            listDelArea.Remove(txtAreaName.Text)
        End If
        SetRowDate(DefRow)
        ' Rows are matched by name, so AreaName itself never changes here; IsDelete=0 revives a
        ' soft-deleted row.
        sqlstr = "update AreaDef set AreaCode='" & Replace(txtAreaCode.Text, "'", "''") & "',TimeLongth=" & txtWorkTime.Text & ",Remark='" & Replace(txtRemark.Text, "'", "''") & "',IsDelete=0" & _
                 " where AreaName='" & Replace(txtAreaName.Text, "'", "''") & "'"
        UpdateDate(sqlstr)
    End Sub
    ''' <summary>
    ''' Writes the text box values, not re-read database values, so the grid shows exactly what was
    ''' entered.
    ''' </summary>
    Private Sub SetRowDate(ByVal intRow As Integer)
        dgvList.Rows(intRow).Cells(0).Value = intRow + 1
        dgvList.Rows(intRow).Cells(1).Value = txtAreaCode.Text
        dgvList.Rows(intRow).Cells(2).Value = txtAreaName.Text
        dgvList.Rows(intRow).Cells(3).Value = txtWorkTime.Text
        dgvList.Rows(intRow).Cells(4).Value = txtDefTime.Text
        dgvList.Rows(intRow).Cells(5).Value = txtRemark.Text
    End Sub


    Private Sub dgvList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellContentClick

    End Sub

    Private Sub dgvList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DoubleClick
        Try
            ' Cells 1 to 5 follow ReadArea's column order; with no current row the access throws
            ' and is reported by the catch.
            txtAreaCode.Text = dgvList.CurrentRow.Cells(1).Value
            txtAreaName.Text = dgvList.CurrentRow.Cells(2).Value
            txtWorkTime.Text = dgvList.CurrentRow.Cells(3).Value
            txtDefTime.Text = dgvList.CurrentRow.Cells(4).Value
            txtRemark.Text = dgvList.CurrentRow.Cells(5).Value
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAreaDef", "dgvList_DoubleClick", Err.Description)
        End Try
    End Sub

End Class
