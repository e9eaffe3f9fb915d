''' <summary>
''' Lets a user decide which product kinds each active operator may work with. The assignments are
''' stored as SystemSet rows with Kind 'OperatorProductKind': Value1 holds the operator name, Value2
''' the product kind and PID the employee ID. On load, a tree of departments with their operators
''' and a list of kinds are filled. Selecting a tree node shows that operator's or department's
''' assignments in dgvResult. Double-clicking a kind adds an assignment and double-clicking a grid
''' row deletes one, so the grid and the table change together. Closing the form clears a shared
''' flag in modGlobalparameter.
''' </summary>
Public Class frmOperaSearchSet
    Private Sub getKinds()
        '**********************************************************************
        '作用： 获取产品大类信息
        '编写时间： 2008-09-10
        '备注描述：2009-01-07 来源于产品大类信息载入  加入Pj 中所有是材料的 信息
        '**********************************************************************
        Dim strSql As String = ""
        Dim dtbKind As New DataTable
        Dim i As Integer
        '取出所有的类别

        lstKind.Items.Clear()
        '2009-01-07 来源于产品大类信息载入  加入Pj 中所有是材料的 kind 信息
        strSql = "Select distinct  isnull(Kind,'其它') Kind from Product union select Distinct Kind from Pj Where Isnull(IsMaterial,0)=1 order by Kind "
        ' UNION removes duplicates across both sources. Product kinds that are NULL are already
        ' turned into '其它' in SQL, while Pj kinds are not.
        dtbKind = DataS(strSql)
        If dtbKind.Rows.Count > 0 Then
            For i = 0 To dtbKind.Rows.Count - 1
                ' DBNull.ToString gives an empty string, so a NULL or blank kind from Pj also
                ' falls into this branch. It is shown as '其它' only once, even if that name already
                ' came from the query.
                If dtbKind.Rows(i)("Kind").ToString.Trim = "" Then
                    If lstKind.Items.IndexOf("其它") < 0 Then
                        lstKind.Items.Add("其它")
                    End If
                Else
                    lstKind.Items.Add(dtbKind.Rows(i)("Kind"))
                End If

            Next
        End If
    End Sub
    Private Sub getTVOperator()
        '**********************************************************************
        '作用： 获取可操作的操作员信息
        '编写时间： 2008-09-10
        '**********************************************************************
        Dim strSql1 As String = ""
        Dim strSql2 As String = ""
        Dim dt1 As New DataTable
        Dim dt2 As New DataTable
        Dim i, j As Integer
        ' iCount is the index of the last department node added. It cannot be replaced by i
        ' because departments with blank names are skipped. For example, if row 0 is blank, row
        ' 1's department becomes node 0.
        Dim iCount As Integer = 0
        Dim mnode As New TreeNode
        tvOperator.Nodes.Clear()
        strSql1 = "Select Distinct Isnull(Employ.Dept,'')  Dept from Users,Employ where Users.PID=Employ.ID and Worked='在职' and OtherName<>''"
        dt1 = DataS(strSql1)
        If dt1.Rows.Count > 0 Then
            For i = 0 To dt1.Rows.Count - 1
                If Not dt1.Rows(i)("Dept").ToString.Trim = "" Then
                    tvOperator.Nodes.Add(dt1.Rows(i)("Dept"))
                    ' Operators are queried per department with the same active-employee filters
                    ' as the department query, so each department node gets only its own
                    ' operators.
                    strSql1 = " Select Distinct Isnull(Employ.Othername,'') Othername,Employ.ID EID from Users,Employ " & _
                                " Where Users.PID=Employ.ID and Worked='在职' and OtherName<>'' and Dept='" & Replace(dt1.Rows(i)("Dept") & "", "'", "''") & "'"
                    dt2 = DataS(strSql1)
                    If dt2.Rows.Count > 0 Then
                        For j = 0 To dt2.Rows.Count - 1
                            mnode = New TreeNode
                            ' The child node's Tag holds the employee ID, which later becomes the
                            ' PID in SystemSet. Text holds the display name.
                            mnode.Tag = dt2.Rows(j)(1)
                            mnode.Text = dt2.Rows(j)(0)
                            tvOperator.Nodes(iCount).Nodes.Add(mnode)
                        Next
                    End If
                    iCount += 1
                End If
            Next
        End If
    End Sub
    Private Sub getSelectNodelst(ByVal SelectNodeText As String, ByVal Kind As Integer)
        '**********************************************************************
        '作用： 根据选择的TreeView的节点或者子节点，获取对操作员的限制
        '编写时间： 2008-09-10
        '**********************************************************************
        Dim strSql As String = ""
        Dim dt1 As New DataTable
        Dim i, iCount As Integer

        iCount = 0
        dgvResult.Rows.Clear()
        ' Kind 0 means SelectNodeText is an employee ID and is concatenated unquoted as a number.
        ' Any other value treats it as a department name and matches every active employee of that
        ' department.
        If Kind = 0 Then
            strSql = " And PID =" & SelectNodeText
        Else
            strSql = " And PID in (Select Employ.ID from Users,Employ " & _
                           " Where Users.PID=Employ.ID and Worked='在职' and OtherName<>'' and Dept='" & Replace(SelectNodeText, "'", "''") & "')"
        End If
        strSql = "select Value1 ,Value2,PID  from SystemSet where Kind ='OperatorProductKind' " & strSql
        dt1 = DataS(strSql)
        If dt1.Rows.Count > 0 Then
            For i = 0 To dt1.Rows.Count - 1
                ' Grid rows are filled in query order, so iCount always equals i here. The columns
                ' come from Value1, Value2 and PID in that order.
                dgvResult.Rows.Add()
                dgvResult.Rows(iCount).Cells("操作员").Value = dt1.Rows(i)(0)
                dgvResult.Rows(iCount).Cells("产品大类").Value = dt1.Rows(i)(1)
                dgvResult.Rows(iCount).Cells("EID").Value = dt1.Rows(i)(2)
                iCount += 1
            Next
        End If
    End Sub

    Private Sub frmOperaSearchSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '**********************************************************************
        '作用： 关闭窗体
        '编写时间： 2008-09-10
        '**********************************************************************
        Try
            ' Reset even if loading failed, as long as the form closes.
            modGlobalparameter.blnOperaSearchSet = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub frmOperaSearchSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '**********************************************************************
        '作用： 载入此窗体
        '编写时间： 2008-09-10
        '**********************************************************************
        Try
            ' The tree and the kind list are filled independently. If the tree query fails, the
            ' exception skips getKinds and the kind list stays empty.
            getTVOperator()
            getKinds()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgvResult_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellContentClick

    End Sub

    Private Sub dgvResult_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellDoubleClick

    End Sub

    Private Sub lstKind_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstKind.DoubleClick
        '**********************************************************************
        '作用： 给操作员或者部门添加可操作的产品类别
        '编写时间： 2008-09-10
        '**********************************************************************
        Try
            Dim i, iCount As Integer
            If IsNothing(tvOperator.SelectedNode) Then
                Return
            End If
            '2011-01-29 如果选择部门则返回
            If tvOperator.SelectedNode.Level = 0 Then
                Return
            End If
            i = 0
            iCount = 0
            ' The duplicate check only sees rows currently in the grid, which hold what was loaded
            ' for the selected node plus rows added since. If no kind is selected, SelectedItem is
            ' Nothing, and the resulting exception is caught and shown.
            For i = 0 To dgvResult.Rows.Count - 1
                If dgvResult.Rows(i).Cells("EID").Value = tvOperator.SelectedNode.Tag And dgvResult.Rows(i).Cells("产品大类").Value = lstKind.SelectedItem.ToString Then
                    Return
                End If
            Next
            ' The index is taken before Rows.Add, and the new row's three cells are written at
            ' that index.
            iCount = dgvResult.Rows.Count - 1
            dgvResult.Rows.Add()
            dgvResult.Rows(iCount).Cells("EID").Value = tvOperator.SelectedNode.Tag
            dgvResult.Rows(iCount).Cells("操作员").Value = tvOperator.SelectedNode.Text
            dgvResult.Rows(iCount).Cells("产品大类").Value = lstKind.SelectedItem.ToString

            ' The grid is updated before the insert runs. Quotes in the name and kind are doubled,
            ' and the employee ID from the node's Tag is written as an unquoted number.
            executeSQL("Insert Into SystemSet (Value1 ,Value2 ,PID,Kind)   " & _
                    "Values('" & Replace(tvOperator.SelectedNode.Text, "'", "''") & "','" & Replace(lstKind.SelectedItem.ToString, "'", "''") & "'," & tvOperator.SelectedNode.Tag & ",'OperatorProductKind') ")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstKind.SelectedIndexChanged


    End Sub

    Private Sub tvOperator_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvOperator.AfterSelect
        '**********************************************************************
        '作用： 选择树节点
        '编写时间： 2008-09-10
        '**********************************************************************
        Try
            If IsNothing(tvOperator.SelectedNode) Then
                Return
            End If
            ' Department nodes pass their text and load every member's assignments. Operator nodes
            ' pass their Tag, the employee ID.
            If tvOperator.SelectedNode.Level = 0 Then
                '2011-01-29 如果选择部门
                getSelectNodelst(tvOperator.SelectedNode.Text, 1)
            Else
                getSelectNodelst(tvOperator.SelectedNode.Tag, 0)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgvResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResult.DoubleClick
        '**********************************************************************
        '作用： 删除已经赋予给操作员的产品类别
        '编写时间： 2008-09-10
        '**********************************************************************
        Try
            ' Rows with no EID, either Nothing or DBNull, are ignored, so only rows that map to an
            ' employee can trigger a delete.
            If IsNothing(dgvResult.CurrentRow) Then
                Return
            End If
            If IsNothing(dgvResult.CurrentRow.Cells("EID").Value) Then
                Return
            End If
            If IsDBNull(dgvResult.CurrentRow.Cells("EID").Value) Then
                Return
            End If

            ' The delete matches kind and employee ID, not the operator name. It therefore removes
            ' every matching SystemSet row for that pair, including duplicates, even when the grid
            ' shows a department view.
            executeSQL("Delete from SystemSet Where Kind ='OperatorProductKind' And Value2 ='" & Replace(dgvResult.CurrentRow.Cells("产品大类").Value & "", "'", "''") & "' And Pid =" & dgvResult.CurrentRow.Cells("EID").Value)
            dgvResult.Rows.RemoveAt(dgvResult.CurrentRow.Index)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
