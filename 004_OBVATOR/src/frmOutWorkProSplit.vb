''' <summary>
''' Maintains semi-finished items stored in OutWorkHalfPro and linked to products through
''' OutWorkHalfAndPro. On load the product tree and the full item list (dgvHalfProList) are filled.
''' Selecting a leaf product fills the editable grid dgvDefHalfPro, and ending a cell edit there
''' saves through SaveHalfPro before the full list is rebuilt. Context-menu deletes from either grid
''' go through DeleteHalfPro, which refreshes both grids afterwards. Every handler catches
''' exceptions, shows the Err details and logs them through WriteErrLogFile.
''' </summary>
Public Class frmOutWorkProSplit


    Private Sub frmOutWorkProSplit_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Resets blnOutWorkProSplit, a flag declared outside this class, when the form closes.
            blnOutWorkProSplit = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "frmOutWorkProSplit_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmOutWorkProSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Centres the form horizontally in sizePForm and sets its top at a quarter of the
            ' spare height; for example, a height of 800 and a form of 400 give Top = 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' The tree is filled first because the editable grid is only filled later, from
            ' trvPro_AfterSelect; the full list does not depend on the selection.
            getProTree()
            SetDgvHalfProList()

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "frmOutWorkProSplit_Load", Err.Description)
        End Try
    End Sub


    Private Sub dgvDefHalfPro_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDefHalfPro.CellEndEdit
        Try
            If IsNothing(dgvDefHalfPro.CurrentRow) Then
                Return
            End If
            ' Column 1 holds the item name, and a row without a name is never saved; the edited
            ' cell is cleared instead.
            If IsDBNull(dgvDefHalfPro.CurrentRow.Cells(1).Value) Or IsNothing(dgvDefHalfPro.CurrentRow.Cells(1).Value) Then
                dgvDefHalfPro.CurrentRow.Cells(e.ColumnIndex).Value = Nothing
                MsgBox("半成品名称不能为空")
                Exit Sub
            End If
            ' SaveHalfPro reads the product ID from SelectedNode.Tag, so only a node without
            ' children is accepted; otherwise the edit is cancelled.
            If trvPro.SelectedNode.Nodes.Count > 0 Then
                MsgBox("请选中产品列表")
                dgvDefHalfPro.CancelEdit()
                Exit Sub
            End If
            ' Only the full list is rebuilt afterwards; the editable grid keeps its rows, and
            ' SaveHalfPro writes a new row's ID back into it.
            Call SaveHalfPro()
            SetDgvHalfProList()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "dgvDefHalfPro_CellEndEdit", Err.Description)
        End Try
    End Sub

    Private Sub trvPro_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvPro.AfterSelect
        Try
            ' Fires for every node; SetdgvDefHalfPro returns early for nodes with children and
            ' leaves the grid's previous rows in place.
            SetdgvDefHalfPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "trvPro.AfterSelect", Err.Description)
        End Try
    End Sub

    Private Sub dgvDefHalfPro_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDefHalfPro.CellMouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If e.RowIndex >= 0 Then
                    ' A right-click on a row outside the current selection selects that row alone,
                    ' so the context-menu delete acts on the clicked row.
                    If Not dgvDefHalfPro.Rows(e.RowIndex).Selected Then
                        dgvDefHalfPro.ClearSelection()
                        dgvDefHalfPro.Rows(e.RowIndex).Selected = True
                    End If
                    If (dgvDefHalfPro.SelectedRows.Count = 1) Then
                        ' Math.Max turns the row-header column index of -1 into 0. CurrentCell is
                        ' moved only for a single-row selection, so a multi-row selection stays as
                        ' it was.
                        dgvDefHalfPro.CurrentCell = dgvDefHalfPro.Rows(e.RowIndex).Cells(Math.Max(e.ColumnIndex, 0))
                    End If
                End If
                dgvDefHalfPro.Show()
            End If
          
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "dgvDefHalfPro.CellMouseDown", Err.Description)
        End Try
    End Sub

    Private Sub 删除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除ToolStripMenuItem.Click
        Try
            ' Kind 0 makes DeleteHalfPro take the ID from the editable grid.
            DeleteHalfPro(0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "删除ToolStripMenuItem.Click", Err.Description)
        End Try
    End Sub

    Private Sub 删除ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除ToolStripMenuItem1.Click
        Try
            ' Kind 1 makes DeleteHalfPro take the ID from column 6 of the full list.
            DeleteHalfPro(1)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "删除ToolStripMenuItem1.Click", Err.Description)
        End Try
    End Sub

    Private Sub dgvDefHalfPro_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDefHalfPro.SelectionChanged
        Try
            ' Writes the row's 1-based position into column 0 of the current row; for example, row
            ' index 2 shows 3.
            dgvDefHalfPro.CurrentRow.Cells.Item(0).Value = dgvDefHalfPro.CurrentCell.RowIndex + 1
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkProSplit", "dgvDefHalfPro.SelectionChanged", Err.Description)
        End Try
    End Sub


#Region "子函数"


    Private Sub getProTree()
        Dim sSql As String
        ' isnull maps a missing kind to '空数据' and a missing name to an empty string; the ordering
        ' hands the rows to g_f_FillTreeView sorted by kind, then by name.
        sSql = "select isnull(kind,'空数据') kind,isnull(name,'') name,ID from product order by kind,name"
        g_f_FillTreeView(DataS(sSql), trvPro)
    End Sub

    ''' <summary>
    ''' Inserts a new item when the current row has no ID; otherwise it updates only the column just
    ''' edited.
    ''' </summary>
    Private Sub SaveHalfPro()

        Dim iCount As Integer = 0
        Dim iProID As Integer
        Dim IHalfProID As Integer
        Dim sSql As String
        Dim dPrice As Decimal
        'iProID 产品ID（左侧节点ID）
        iProID = CInt(trvPro.SelectedNode.Tag)

        ' Rows loaded by SetdgvDefHalfPro always carry an ID, so an empty ID marks a row typed in
        ' since the last load.
        If IsNothing(dgvDefHalfPro.CurrentRow.Cells("ID").Value) Then

            ' The duplicate check covers all non-deleted items, not only those of the selected
            ' product, so names stay unique across products.
            iCount = GetFirstRecord("select ID from OutWorkHalfPro where IsDelete=0 and HalfPro='" & Replace(dgvDefHalfPro.CurrentRow.Cells(1).Value & "", "'", "''") & "' ", 1, 0)
            If iCount > 0 Then
                MsgBox("该半成品名已存在，请重新输入")
                Exit Sub
            End If
            ' Price and IsDelete start at 0. The new ID is then read back by name, which relies on
            ' the uniqueness checked just above.
            executeSQL("insert into OutWorkHalfPro(HalfPro,Price,IsDelete) values('" & Replace(dgvDefHalfPro.CurrentRow.Cells(1).Value & "", "'", "''") & "',0,0)")
            IHalfProID = GetFirstRecord("select ID from OutWorkHalfPro where IsDelete=0 and HalfPro='" & Replace(dgvDefHalfPro.CurrentRow.Cells(1).Value & "", "'", "''") & " '", 1, 0)
            '插入关系表
            executeSQL("insert into OutWorkHalfAndPro(HalfProID,ProID) values(" & IHalfProID & "," & iProID & ")")
            ' Storing the ID in the row sends later edits of this row down the update branch.
            dgvDefHalfPro.CurrentRow.Cells("ID").Value = IHalfProID
        Else
            IHalfProID = dgvDefHalfPro.CurrentRow.Cells(4).Value
            '更新sql
            '等于1 半成品名称 =2 单价 ，=3 备注
            If dgvDefHalfPro.CurrentCell.ColumnIndex = dgvDefHalfPro.Columns("半成品名称").Index Then
                ' Excluding the row's own ID lets an unchanged name be saved again without being
                ' reported as a duplicate.
                iCount = Val(ParFirst("select ID from OutWorkHalfPro where IsDelete=0 and ID<>@p0 and HalfPro=@p1", IHalfProID, dgvDefHalfPro.CurrentRow.Cells(1).Value & ""))
                If iCount > 0 Then
                    MsgBox("该半成品名已存在，请重新输入")
                    Exit Sub
                End If
                executeSQL("update OutWorkHalfPro set HalfPro='" & Replace(dgvDefHalfPro.CurrentRow.Cells(1).Value & "", "'", "''") & "' where ID=" & IHalfProID & "")
            ElseIf dgvDefHalfPro.CurrentCell.ColumnIndex = dgvDefHalfPro.Columns("单价").Index Then
                ' An emptied price cell leaves the stored price unchanged.
                If IsNothing(dgvDefHalfPro.CurrentRow.Cells("单价").Value) Then
                    Exit Sub
                End If
                ' A non-numeric price is not saved and focus returns to the price cell, though the
                ' typed text stays in the grid.
                If Decimal.TryParse(dgvDefHalfPro.CurrentRow.Cells(2).Value.ToString, dPrice) = False Then
                    MsgBox("单价请输入数值")
                    dgvDefHalfPro.CurrentCell = dgvDefHalfPro.CurrentRow.Cells("单价")
                    Exit Sub
                End If
                executeSQL("update OutWorkHalfPro set Price='" & dgvDefHalfPro.CurrentRow.Cells(2).Value & "' where ID=" & IHalfProID & "")
            Else
                ' Any column other than the name or the price is saved as the remark.
                executeSQL("update OutWorkHalfPro set Remark='" & Replace(dgvDefHalfPro.CurrentRow.Cells(3).Value & "", "'", "''") & "' where ID=" & IHalfProID & "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Soft-deletes an item (IsDelete=1) when send details with ProKind=0 reference it as ProID,
    ''' which keeps its link rows. Otherwise it removes the item and its links. Both grids are
    ''' refreshed afterwards.
    ''' </summary>
    Private Sub DeleteHalfPro(ByVal Kind As Integer)
        '半成品业务中 无法删除
        Dim iCount As Integer
        If Kind = 0 Then
            ' Skips rows not yet saved, since they have no database record to delete.
            If IsDBNull(dgvDefHalfPro.CurrentRow.Cells("ID").Value) = True Or IsNothing(dgvDefHalfPro.CurrentRow.Cells("ID").Value) Then
                Exit Sub
            End If
            iCount = GetFirstRecord("select OutWorkSend.Id from OutWorkSend,OutWorkSendDetail where ProKind=0 and OutWorkSend.ID=OutWorkSendDetail.OutWorkSendID and ProID=" & dgvDefHalfPro.CurrentRow.Cells("ID").Value & "", 1, 0)

            If iCount > 0 Then
                executeSQL("Update OutWorkHalfPro set IsDelete=1 where ID=" & dgvDefHalfPro.CurrentRow.Cells("ID").Value & "")
            Else
                executeSQL("delete from OutWorkHalfPro where ID=" & dgvDefHalfPro.CurrentRow.Cells("ID").Value & "")
                executeSQL("delete from OutWorkHalfAndPro where HalfProID=" & dgvDefHalfPro.CurrentRow.Cells("ID").Value & "")
            End If
            SetdgvDefHalfPro()
            SetDgvHalfProList()
        Else
            ' No empty-ID check is made here, because every list row gets its ID from the query in
            ' SetDgvHalfProList.
            iCount = GetFirstRecord("select OutWorkSend.Id from OutWorkSend,OutWorkSendDetail where ProKind=0 and OutWorkSend.ID=OutWorkSendDetail.OutWorkSendID and ProID=" & dgvHalfProList.CurrentRow.Cells(6).Value & "", 1, 0)

            If iCount > 0 Then
                executeSQL("Update OutWorkHalfPro set IsDelete=1 where ID=" & dgvHalfProList.CurrentRow.Cells(6).Value & "")
            Else
                executeSQL("delete from OutWorkHalfPro where ID=" & dgvHalfProList.CurrentRow.Cells(6).Value & "")
                executeSQL("delete from OutWorkHalfAndPro where HalfProID=" & dgvHalfProList.CurrentRow.Cells(6).Value & "")
            End If
            SetdgvDefHalfPro()
            SetDgvHalfProList()

        End If


    End Sub

    Private Sub SetDgvHalfProList()
        Dim dtDem As New DataTable
        Dim sSql As String = ""
        Dim i As Integer
        ' The list is rebuilt from scratch on every call. The inner join lists only non-deleted
        ' items linked to an existing product, and an item linked to two products appears twice.
        dgvHalfProList.Rows.Clear()

        sSql = "select Product.Kind,Product.Name,OutWorkHalfPro.HalfPro,OutWorkHalfPro.Price,OutWorkHalfPro.Remark,OutWorkHalfPro.ID from OutWorkHalfAndPro,OutWorkHalfPro,Product where OutWorkHalfAndPro.HalfProID=OutWorkHalfPro.ID and Product.ID=OutWorkHalfAndPro.ProID and OutWorkHalfPro.IsDelete=0"
        dtDem = DataS(sSql)

        For i = 0 To dtDem.Rows.Count - 1
            dgvHalfProList.Rows.Add()
            dgvHalfProList.Rows(i).Cells(0).Value = i + 1
            dgvHalfProList.Rows(i).Cells(1).Value = dtDem.Rows(i).Item("Kind")
            dgvHalfProList.Rows(i).Cells(2).Value = dtDem.Rows(i).Item("Name")
            dgvHalfProList.Rows(i).Cells(3).Value = dtDem.Rows(i).Item("HalfPro")
            dgvHalfProList.Rows(i).Cells(4).Value = dtDem.Rows(i).Item("Price")
            dgvHalfProList.Rows(i).Cells(5).Value = dtDem.Rows(i).Item("Remark")
            dgvHalfProList.Rows(i).Cells(6).Value = dtDem.Rows(i).Item("ID")
        Next
        ' After filling, the list is read-only and serves for display and as a delete source.
        dgvHalfProList.AllowUserToAddRows = False
        dgvHalfProList.ReadOnly = True

    End Sub

    Private Sub SetdgvDefHalfPro()
        Dim dtDem As New DataTable
        Dim sSql As String = ""
        Dim i As Integer
        ' Returns without clearing, so a node with children leaves the grid's previous rows
        ' showing.
        If trvPro.SelectedNode.Nodes.Count > 0 Then
            Return
        End If
        ' The product ID comes from the node's Tag. The loop below reads the columns by position,
        ' so their order in this select must match the cells they fill.
        sSql = "select OutWorkHalfPro.HalfPro,OutWorkHalfPro.Price,OutWorkHalfPro.Remark,OutWorkHalfPro.ID from OutWorkHalfAndPro,OutWorkHalfPro where ProID=" & trvPro.SelectedNode.Tag & " and OutWorkHalfAndPro.HalfProID=OutWorkHalfPro.ID and IsDelete=0"
        dtDem = DataS(sSql)

        dgvDefHalfPro.Rows.Clear()
        For i = 0 To dtDem.Rows.Count - 1
            dgvDefHalfPro.Rows.Add()
            dgvDefHalfPro.Rows(i).Cells("序号").Value = i + 1
            dgvDefHalfPro.Rows(i).Cells("半成品名称").Value = dtDem.Rows(i).Item(0)
            dgvDefHalfPro.Rows(i).Cells("单价").Value = dtDem.Rows(i).Item(1)
            dgvDefHalfPro.Rows(i).Cells("备注").Value = dtDem.Rows(i).Item(2)
            dgvDefHalfPro.Rows(i).Cells("ID").Value = dtDem.Rows(i).Item(3)
        Next
    End Sub

#End Region
End Class
