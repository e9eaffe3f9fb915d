''' <summary>
''' Lists pending salary records (Type = 1) and marks them as issued (Type = 2), either one grid row
''' at a time or for every row shown. The employee tree built on load feeds SetSearchT, which turns
''' the checked employees into an EID filter for GetResult's query. GetResult fills dgvDetail, and
''' IssueEmploySalary then reads each row's ESID cell to update the database. The grid's column
''' order must match the query's column order, because cells are filled by position. Flag is shared
''' only with the tree's check handler.
''' </summary>
Public Class frmIssueSalary
    ''' <summary>
    ''' Re-entry guard for tvEmploy_AfterCheck: it is 1 while SetTreeCheck runs and 0 otherwise.
    ''' </summary>
    Private Flag As Integer = 0
#Region "初始化数据"
    ''' <summary>
    ''' 设置弹出窗体的坐标
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmIssueSalary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '计算Form在当前屏幕的坐标
            Me.Top = (modGlobalparameter.sizePForm.Height - Me.Height) / 4
            Me.Left = (modGlobalparameter.sizePForm.Width - Me.Width) / 2
            SetEmployTree()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmIssueSalary", "frmIssueSalary_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmIssueSalary_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            ' Clears the module-level flag when the form closes.
            blnIssueSalary = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmIssueSalary", "frmIssueSalary_Closed", Err.Description)
        End Try
    End Sub
#End Region
#Region "自定义函数"
    Private Sub SetEmployTree()
        Dim sql As String = ""
        ' ISNULL turns a missing department into an empty string, and ordering by nd.id keeps
        ' departments in NewDept order for SetTree.
        sql = "Select ISNULL(Dept,'')Dept,OtherName,e.ID from Employ e join NewDept ND on e.dept=nd.Dname   order by nd.id"
        SetTree(sql, tvEmploy)
    End Sub
    Private Function SetSearchT() As String
        Dim i, j As Integer
        Dim re As String = ""
        ' Reads the tree as root, then departments, then employees. Only the employees' Tag values
        ' (their IDs) are collected, and only under the first root node.
        If tvEmploy.Nodes.Count > 0 Then
            If tvEmploy.Nodes(0).Checked Then
                ' A checked root means no filter, so every pending record is listed.
                Return re
            Else
                For i = 0 To tvEmploy.Nodes(0).Nodes.Count - 1
                    For j = 0 To tvEmploy.Nodes(0).Nodes.Item(i).Nodes.Count - 1
                        If tvEmploy.Nodes(0).Nodes.Item(i).Nodes(j).Checked Then
                            If re = "" Then
                                re = tvEmploy.Nodes(0).Nodes.Item(i).Nodes(j).Tag
                            Else
                                re = re & "," & tvEmploy.Nodes(0).Nodes.Item(i).Nodes(j).Tag
                            End If
                        End If
                    Next
                Next
            End If
        End If
        If re <> "" Then
            ' For example, checked tags 3 and 7 give " and EID in(3,7) ". If nothing is checked,
            ' re stays empty and the query is not restricted either.
            re = " and EID in(" & re & ") "
        End If
        Return re
    End Function
    Private Sub GetResult()
        Dim sql As String = ""
        Dim dt As New DataTable
        Dim i, j As Integer
        i = 0
        j = 0
        ' Clears the grid first, so each search replaces the previous result instead of adding to
        ' it.
        dgvDetail.Rows.Clear()
        sql = "SELECT Es.ID, Dept,Othername,Convert(varchar(10),es.StartTime,120)+ ' 到 '+Convert(varchar(10),es.EndTime,120),Convert(varchar(10),e.StartTime,120), " & _
            " BaseSalary, ExMoney, RPMoney, AdjustMent, AllSumMoney, ComputerPerson, ComputerTime " & _
            " FROM  EmploySalary es left join employ e on es.eid=e.id " & _
            " Where Type = 1 " & SetSearchT()
        dt = DataS(sql)
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                dgvDetail.Rows.Add()
                For j = 0 To dt.Columns.Count - 1
                    ' Cells are copied by column index, so the grid's columns must follow the
                    ' SELECT list order. Each cell is made read-only.
                    dgvDetail.Rows(i).Cells(j).Value = dt.Rows(i).Item(j)
                    dgvDetail.Rows(i).Cells(j).ReadOnly = True
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' 发放员工工资
    ''' </summary>
    ''' <param name="Index">如果index>-1发放一个员工的工资</param>
    ''' <remarks></remarks>
    Private Sub IssueEmploySalary(Optional ByVal Index As Integer = -1)
        Dim sql As String = ""
        Dim rowI As Integer = 0
        Dim rowLast As Integer = 0
        ' A non-negative Index issues only that row. Otherwise the loop runs from row 0 to Count -
        ' 2, leaving out the grid's last row, which the click handler also refuses to act on.
        If Index >= 0 Then
            rowLast = Index
        Else
            Index = 0
            rowLast = dgvDetail.Rows.Count - 2
        End If
        For rowI = Index To rowLast
            ' The "and Type=1" condition makes the update affect only records that are still
            ' pending. Quotes in the user name are doubled.
            sql = " Update EmploySalary Set Type=2,IssuePerson='" & Replace(gUserName, "'", "''") & "',IssueTime=getdate() " & _
                " Where ID=" & dgvDetail.Rows(rowI).Cells("ESID").Value & " and Type=1 "
            If executeSQL(sql) Then
            Else
                ' If one update fails, the method stops here: rows already updated stay updated,
                ' the grid is unchanged, and no success message appears.
                Exit Sub
            End If
        Next
        showMSG("发放成功！", msgStyle.sysOK)
        ' In bulk mode with a single data row, Index and rowLast are both 0, so the row is removed
        ' instead of the grid being cleared.
        If Index = rowLast Then
            dgvDetail.Rows.RemoveAt(Index)
        Else
            dgvDetail.Rows.Clear()
        End If
    End Sub
#End Region
#Region "Treeview事件"
    Private Sub tvEmploy_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvEmploy.AfterCheck
        Try
            ' SetTreeCheck may change other nodes' checks, which raises AfterCheck again. Flag
            ' makes those nested calls return at once.
            If Flag = 1 Then Exit Sub
            Dim Check As Integer = 0
            Flag = 1
            ' Check is 0 for a node that became checked and 1 for one that became unchecked.
            If e.Node.Checked = False Then Check = 1
            SetTreeCheck(e.Node, Check)
            Flag = 0
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmIssueSalary", "tvDetail_AfterCheck", Err.Description)
        End Try
    End Sub


    Private Sub tvEmploy_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvEmploy.AfterSelect

    End Sub
#End Region
#Region "Button 事件"
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Errors from the query or grid filling are reported and logged here.
            GetResult()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmIssueSalary", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick
        Try
            ' Does nothing on a row with no employee value, such as the empty last row.
            If IsNothing(dgvDetail.CurrentRow.Cells("员工").Value) Or IsDBNull(dgvDetail.CurrentRow.Cells("员工").Value) Then Exit Sub
            ' Acts only on clicks in the confirm column, and never on the grid's last row.
            If dgvDetail.CurrentCellAddress.X <> dgvDetail.Columns("确认").Index Or dgvDetail.CurrentCellAddress.Y = dgvDetail.Rows.Count - 1 Then Exit Sub
            If MsgBox("发放【" & dgvDetail.CurrentRow.Cells("员工").Value & "】员工工资？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Dim s As Short = 0
            s = dgvDetail.CurrentRow.Index
            ' The row index is passed in, so only this one record is issued.
            IssueEmploySalary(s)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmIssueSalary", "dgvDetail_CellContentClick", Err.Description)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmIssueSalary", "btnClose_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Try
            ' Exports the grid as currently displayed, including rows already issued but not yet
            ' removed.
            ExcelOutToExcel(dgvDetail)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmIssueSalary", "btnOutput_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If MsgBox("发放以上所有员工工资？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ' No index is given, so every displayed row except the last is issued.
            IssueEmploySalary()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmIssueSalary", "btnOutput_Click", Err.Description)
        End Try
    End Sub
#End Region
End Class
