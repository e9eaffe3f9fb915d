' Lets a user map products to standard names and mark products as supported, storing both in the
' StandardName table with IsSupport 0 for name mappings and 1 for supported products. On load,
' Product rows fill two identical two-level trees grouped by Kind. The grid then receives the
' saved IsSupport 0 rows, and the second tree gets ticks for the saved IsSupport 1 products.
' Double-clicking a product in the first tree adds it to the grid, and clicking column 3 removes a
' row. Saving rewrites the table from the grid and then from the ticks, in that order, because the
' first step deletes every row.
Imports System.Data
Public Class frmProductSet

    Private Sub frmProductSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' GetSetting must run after GetProductList, since it ticks nodes of tvProduct that
            ' exist only once the trees are built.
            GetProductList()
            GetSetting()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub
    Private Sub GetProductList()
        Dim strSql As String = "select Kind,Name,ID FROM Product ORDER BY Kind,Name"
        Dim _dt As New DataTable
        _dt = GetData(strSql)
        If _dt.Rows.Count > 0 Then
            Dim i As Integer = 0
            ' sngForword holds the Kind of the current root and sngIndex its position in both
            ' trees. Rows arrive ordered by Kind, so a new root opens only when Kind changes. For
            ' rows (A,x),(A,y),(B,z), root A at index 0 gets x and y, and root B at index 1 gets
            ' z.
            Dim sngForword As String = "", sngIndex As Integer = -1
            For i = 0 To _dt.Rows.Count - 1
                ' The first row always opens a root node, so rows with an empty Kind share one.
                If sngIndex = -1 Or sngForword <> _dt.Rows(i).Item(0).ToString Then
                    Dim tN As New TreeNode
                    Dim tNS As New TreeNode
                    tN.Text = _dt.Rows(i).Item(0).ToString
                    tNS.Text = _dt.Rows(i).Item(0).ToString
                    sngForword = _dt.Rows(i).Item(0).ToString
                    sngIndex = sngIndex + 1
                    tvPList.Nodes.Add(tN)
                    tvProduct.Nodes.Add(tNS)

                    Dim tN1 As New TreeNode
                    tN1.Text = _dt.Rows(i).Item(1).ToString
                    ' The Tag holds the product ID, which the grid, the tick matching and the
                    ' supported inserts all use.
                    tN1.Tag = _dt.Rows(i).Item(2)
                    Dim tN11 As New TreeNode
                    tN11.Text = _dt.Rows(i).Item(1).ToString
                    tN11.Tag = _dt.Rows(i).Item(2)
                    tvPList.Nodes(sngIndex).Nodes.Add(tN1)
                    tvProduct.Nodes(sngIndex).Nodes.Add(tN11)
                Else
                    Dim tN As New TreeNode
                    tN.Text = _dt.Rows(i).Item(1).ToString
                    tN.Tag = _dt.Rows(i).Item(2)
                    Dim tNS As New TreeNode
                    tNS.Text = _dt.Rows(i).Item(1).ToString
                    tNS.Tag = _dt.Rows(i).Item(2)
                    tvPList.Nodes(sngIndex).Nodes.Add(tN)
                    tvProduct.Nodes(sngIndex).Nodes.Add(tNS)
                End If
            Next
        End If
    End Sub
    Private Sub GetSetting()
        Dim strSql As String = "select p.kind,p.name,standardname,p.id from standardname s left join product p on s.productid = p.id " & _
        " where s.IsSupport = 0 order by p.kind,p.name"
        Dim _dt As New DataTable
        _dt = GetData(strSql)
        ' Each added row lands at index i only if the grid starts empty, as it does on load.
        ' Columns 0, 1, 2 and 4 hold Kind, product name, standard name and product ID.
        Dim i As Integer = 0
        For i = 0 To _dt.Rows.Count - 1
            dgwList.Rows.Add(1)
            dgwList.Rows(i).Cells(0).Value = _dt.Rows(i).Item(0)
            dgwList.Rows(i).Cells(1).Value = _dt.Rows(i).Item(1)
            dgwList.Rows(i).Cells(2).Value = _dt.Rows(i).Item(2)
            dgwList.Rows(i).Cells(4).Value = _dt.Rows(i).Item(3)
        Next
        strSql = "SELECT P.ID FROM StandardName S LEFT JOIN Product P ON P.ID = S.ProductID WHERE S.IsSupport = 1"
        _dt = GetData(strSql)
        If _dt.Rows.Count > 0 Then
            Dim arrl As New ArrayList
            For i = 0 To _dt.Rows.Count - 1
                arrl.Add(_dt.Rows(i).Item(0).ToString)
            Next
            ' Ticks are matched by product ID, so only the supported product itself is ticked.
            For i = 0 To tvProduct.Nodes.Count - 1
                Dim j As Integer = 0
                For j = 0 To tvProduct.Nodes(i).Nodes.Count - 1
                    If arrl.IndexOf(tvProduct.Nodes(i).Nodes(j).Tag.ToString) > -1 Then
                        tvProduct.Nodes(i).Nodes(j).Checked = True
                        tvProduct.Nodes(i).Expand()
                    End If
                Next
            Next
        End If
    End Sub
    Private Sub SaveSetting()
        ' This delete also clears the IsSupport 1 rows, so SaveSupportProduct must run afterwards
        ' to restore them.
        Dim strSql As String = "DELETE FROM StandardName"
        If ExecSql(strSql) Then
            strSql = ""
            Dim i As Integer = 0, strName As String = ""
            ' The bound Count - 2 skips the grid's trailing new-row placeholder. A standard name
            ' cell that is Nothing or DBNull falls back to the product name in column 1, and
            ' single quotes are doubled for the SQL literal.
            For i = 0 To dgwList.Rows.Count - 2
                If Not IsDBNull(dgwList.Rows(i).Cells(2).Value) Then
                    If dgwList.Rows(i).Cells(2).Value IsNot Nothing Then
                        strName = dgwList.Rows(i).Cells(2).Value.ToString.Trim()
                    Else
                        strName = dgwList.Rows(i).Cells(1).Value
                    End If
                Else
                    strName = dgwList.Rows(i).Cells(1).Value
                End If
                strSql += " INSERT INTO StandardName (ProductID,StandardName,IsSupport) VALUES (" & dgwList.Rows(i).Cells(4).Value & ",'" & strName.Replace("'", "''") & "',0) "
            Next
            ' All inserts go to ExecSql as one batch, and the success message shows only when that
            ' call returns True.
            If strSql.Length > 0 Then
                If ExecSql(strSql) Then
                    MsgBox("设置保存成功！", MsgBoxStyle.Information, "系统提示")
                End If
            End If
        End If
    End Sub
    Private Sub SaveSupportProduct()
        Dim strSql As String = ""
        ' Rows are rebuilt from the ticked leaves of tvProduct only, so ticking a Kind root by
        ' itself saves nothing.
        strSql = "DELETE StandardName WHERE IsSupport =1"
        ExecSql(strSql)
        strSql = ""
        Dim i As Integer = 0, j As Integer = 0
        For i = 0 To tvProduct.Nodes.Count - 1
            For j = 0 To tvProduct.Nodes(i).Nodes.Count - 1
                If tvProduct.Nodes(i).Nodes(j).Checked Then
                    strSql += " INSERT INTO StandardName (ProductID,StandardName,IsSupport) VALUES (" & _
                    tvProduct.Nodes(i).Nodes(j).Tag & ",'" & CStr(searchName(tvProduct.Nodes(i).Nodes(j).Tag)).Replace("'", "''") & "',1)"
                End If
            Next
        Next
        If strSql.Length > 0 Then
            ExecSql(strSql)
        End If
    End Sub
    ''' <summary>
    ''' Returns the name from the first grid row whose ID column equals PID, with the same fallback
    ''' as SaveSetting. Rows with no ID, such as the placeholder, are skipped, and an empty string
    ''' means no match.
    ''' </summary>
    Private Function searchName(ByVal PID As Integer)
        Dim strName As String = ""
        Dim i As Integer = 0
        For i = 0 To dgwList.RowCount - 1
            If IsNothing(dgwList.Rows(i).Cells(4).Value) Then
                Continue For
            End If
            If dgwList.Rows(i).Cells(4).Value = PID Then
                If Not IsDBNull(dgwList.Rows(i).Cells(2).Value) Then
                    If dgwList.Rows(i).Cells(2).Value IsNot Nothing Then
                        strName = dgwList.Rows(i).Cells(2).Value.ToString.Trim
                    Else
                        strName = dgwList.Rows(i).Cells(1).Value
                    End If
                Else
                    strName = dgwList.Rows(i).Cells(1).Value
                End If
                Exit For
            End If
        Next
        Return strName
    End Function
    Private Sub tvPList_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvPList.NodeMouseDoubleClick
        Try
            ' Kind nodes do nothing. A product already in the grid, matched by name in column 1,
            ' is only selected.
            Select Case e.Node.Level
                Case 0

                Case 1
                    Dim i As Integer = 0
                    For i = 0 To dgwList.Rows.Count - 2
                        If dgwList.Rows(i).Cells(1).Value = e.Node.Text Then
                            dgwList.ClearSelection()
                            dgwList.Rows(i).Selected = True
                            Exit Sub
                        End If
                    Next
                    ' After the loop, i equals Rows.Count - 1, the placeholder's index, so the new
                    ' row goes there. With two data rows, i ends at 2 and the row is added at
                    ' index 2.
                    dgwList.Rows.Add(1)
                    dgwList.Rows(i).Cells(0).Value = e.Node.Parent.Text
                    dgwList.Rows(i).Cells(1).Value = e.Node.Text
                    dgwList.Rows(i).Cells(4).Value = e.Node.Tag
                    dgwList.ClearSelection()
                    dgwList.Rows(i).Selected = True
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub dgwList_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwList.CellContentClick
        Try
            ' Only a click in column 3 on a data row removes it, and the Count - 2 bound keeps the
            ' placeholder row in place.
            If e.ColumnIndex <> 3 Or e.RowIndex < 0 Or e.RowIndex > dgwList.Rows.Count - 2 Then Exit Sub
            dgwList.Rows.RemoveAt(e.RowIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' SaveSupportProduct still runs when SaveSetting's delete returns False, but an
            ' exception in SaveSetting skips it.
            SaveSetting()
            SaveSupportProduct()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub
End Class
