Imports System.Data.SqlClient
Public Class frmSearchSalary
    Dim datStart As String = ""
    Dim datEnd As String = ""
    Dim Flag As Integer = 0

    ''' <summary>
    ''' Loads each employee's department, name and ID, ordered by the department table's ID, into
    ''' tvEmploy. SetSearchT later reads this tree as a root, its children and their children, and
    ''' uses each checked grandchild's Tag as an employee ID.
    ''' </summary>
    Private Sub SetEmployTree()
        Dim strSql As String = ""
        strSql = "Select ISNULL(Dept,'')Dept,OtherName,e.ID from Employ e join NewDept ND on e.dept=nd.Dname   order by nd.id"
        SetTree(strSql, tvEmploy)
    End Sub
    Private Sub frmSearchSalary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form is centered horizontally on sizePForm and placed a quarter of the spare
            ' height down. For example, a parent 800 high and a form 400 high give Top = 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            cboDateKind.SelectedIndex = 0

            ' Only the start picker is moved back one month; dtpEnd keeps its designer value.
            dtpStart.Value = Now.AddMonths(-1)

            SetEmployTree()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmSearchSalary", "frmSearchSalary_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmSearchSalary_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            blnFinance = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmSearchSalary", "frmSearchSalary_Closed", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the text appended after "Where 1=1" in GetResult: a date-range condition, followed by
    ''' an optional employee filter. If the root node is checked, no employee loop runs and every
    ''' employee is included. If no date kind is selected, it shows a message and returns an empty
    ''' string.
    ''' </summary>
    Private Function SetSearchT() As String
        Dim i1 As Integer = 0
        Dim i2 As Integer = 0
        Dim str As String = ""
        Dim strDateKind As String = ""
        datStart = ""
        datEnd = ""

        ' The bounds cover whole days: start at midnight and end at 23:59:59. Their text form
        ' follows the current culture's short date format, because they are placed in the SQL as
        ' literals.
        datStart = dtpStart.Value.ToShortDateString & " 00:00:00"
        datEnd = dtpEnd.Value.ToShortDateString & " 23:59:59"
        If tvEmploy.Nodes.Count > 0 Then
            If Not tvEmploy.Nodes(0).Checked Then
                For i1 = 0 To tvEmploy.Nodes(0).Nodes.Count - 1
                    For i2 = 0 To tvEmploy.Nodes(0).Nodes(i1).Nodes.Count - 1
                        If tvEmploy.Nodes(0).Nodes(i1).Nodes(i2).Checked Then
                            If str = "" Then
                                str = tvEmploy.Nodes(0).Nodes(i1).Nodes(i2).Tag
                            Else
                                str = str & "," & tvEmploy.Nodes(0).Nodes(i1).Nodes(i2).Tag
                            End If
                        End If
                    Next
                Next
            End If
        End If

        ' For example, checked employees tagged 3 and 7 give " and EID in(3,7) ". With nothing
        ' checked, str stays empty and no employee filter is added.
        If str <> "" Then
            str = " and EID in(" & str & ") "
        End If
        ' Index 0 filters on the computation time and index 1 on the issue time; any other index
        ' leaves strDateKind empty.
        If cboDateKind.SelectedIndex = 0 Then
            strDateKind = " ComputerTime "
        ElseIf cboDateKind.SelectedIndex = 1 Then
            strDateKind = " IssueTime "
        End If
        If strDateKind <> "" Then
            str = " And " & strDateKind & " Between '" & datStart & "' and '" & datEnd & "' " & str
        Else
            MsgBox("请选择时间标准！")
            Return ""
        End If
        Return str
    End Function

    Private Sub GetResult()
        Dim strSql As String = ""
        Dim dtResult As New DataTable
        Dim num As String = ""
        Dim i1 As Integer = 0
        Dim i2 As Integer = 0

        dgvDetail.Rows.Clear()
        num = SetSearchT()

        ' "Where 1=1" lets the returned fragment start with "And" without special-casing an empty
        ' filter.
        strSql = "select dept,e.othername,Factor,Alldot,BaseDot,BaseSalary,ExMoney,RPMoney,AdjustMent,AllSumMoney, " & _
                            " ComputerPerson, ComputerTime, IssuePerson, IssueTime,Type " & _
                            " from EmploySalary es left join employ e on es.eid=e.id " & _
                            " Where 1=1 " & _
                             num

        dtResult = DataS(strSql)

        If dtResult.Rows.Count > 0 Then
            For i1 = 0 To dtResult.Rows.Count - 1
                dgvDetail.Rows.Add()
                ' Stopping at Columns.Count - 2 leaves out the last selected column, Type, which
                ' only decides the highlight. The grid's cells are filled by position from the
                ' first fourteen query columns.
                For i2 = 0 To dtResult.Columns.Count - 2
                    ' Rows whose Type is 1 get their department and name cells shaded green.
                    If dtResult.Rows(i1)("Type") = 1 Then
                        dgvDetail.Rows(i1).Cells(0).Style.BackColor = Color.LightGreen
                        dgvDetail.Rows(i1).Cells(1).Style.BackColor = Color.LightGreen
                    End If
                    dgvDetail.Rows(i1).Cells(i2).Value = dtResult.Rows(i1)(i2)
                    dgvDetail.Rows(i1).Cells(i2).ReadOnly = True
                Next

            Next

        End If

    End Sub

    Private Sub tvEmploy_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvEmploy.AfterCheck
        Try
            ' Setting Checked on other nodes inside SetTreeCheck raises AfterCheck again. The Flag
            ' check makes those nested events return at once, so only the user's click drives the
            ' update.
            If Flag = 1 Then Return

            Dim mode As Integer = 0
            Flag = 1
            ' Mode 0 is passed for a node that became checked, mode 1 for one that became
            ' unchecked.
            If e.Node.Checked = False Then
                mode = 1
            End If
            SetTreeCheck(e.Node, mode)
            Flag = 0
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSearchSalary", "tvDetail_AfterCheck", Err.Description)
        End Try
    End Sub

    Private Sub tvEmploy_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvEmploy.AfterSelect

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            GetResult()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSearchSalary", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSearchSalary", "btnClose_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Try
            ' Exports the grid exactly as GetResult last filled it, so a search must run first for
            ' rows to appear.
            ExcelOutToExcel(dgvDetail)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSearchSalary", "btnOutput_Click", Err.Description)
        End Try
    End Sub

End Class
