Imports Model
Imports QueryInterface.clsDB

Partial Public Class frmOperationControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the already-built dgwDetail grid with counts and sums. It reads the time keys from the
    ''' column headers and the group keys from the first cell of each row, runs one grouped SQL
    ''' query, and writes each result into the cell where its group row meets its time column. The
    ''' grid's rows and headers must exist before this runs.
    ''' </summary>
    Private Sub CusCount()
        Dim strS As String = ""
        Dim strTime As String = ""
        Dim strTime1 As String = ""
        Dim strJ As String = ""
        Dim dt As New DataTable
        Dim m As Integer = 0
        Dim kind As String = ""
        Dim arr As New ArrayList
        Dim arr1 As New ArrayList
        Dim idx As Integer = -1
        Dim col As Integer = -1
        ' Column 0 holds the row key, so the scan starts at 1. Headers beginning with 数量 or 金额 are
        ' skipped, so arr holds the time keys of the other headers in column order. A key's
        ' position in arr plus one later picks the target column.
        For i As Integer = 1 To dgwDetail.Columns.Count - 1   '增加列表头 
            If dgwDetail.Columns.Item(i).HeaderText.IndexOf("数量") = 0 Or dgwDetail.Columns.Item(i).HeaderText.IndexOf("金额") = 0 Then
            Else
                ' Each key length matches the text the query returns for that period: 5 characters
                ' for day (mm-dd), 7 for month (yyyy-mm) and 4 for year. Week and season take only
                ' the second character, the bucket digit.
                If rdbDay.Checked Then
                    arr.Add(dgwDetail.Columns.Item(i).HeaderText.Substring(0, 5))
                End If
                If rdbMonth.Checked Then
                    arr.Add(dgwDetail.Columns.Item(i).HeaderText.Substring(0, 7))
                End If
                If rdbYear.Checked Then
                    arr.Add(dgwDetail.Columns.Item(i).HeaderText.Substring(0, 4))
                End If
                If rdbWeek.Checked Or rdbSeason.Checked Then
                    arr.Add(dgwDetail.Columns.Item(i).HeaderText.Substring(1, 1))
                End If
            End If
        Next
        ' The last grid row is left out. A value's position in arr1 equals its grid row index.
        For i As Integer = 0 To dgwDetail.Rows.Count - 2
            arr1.Add(dgwDetail.Rows(i).Cells(0).Value)
        Next
        ' kind is the grouping column as written in the select and group by, with a trailing
        ' comma. strS is the expression that produces it in the inner query. Isnull turns a
        ' missing province, city or county into an empty string, so the concatenated Area is not
        ' null.
        If cboxStatByCustomer.Text = "业务员" Then
            kind = " SendMan,"
            strS = "SendMan"
        ElseIf cboxStatByCustomer.Text = "医院" Then
            kind = " Hname,"
            strS = "Hname"
        Else
            kind = " Area,"
            If cboxStatByCustomer.Text = "市" Then
                strS = " Isnull(h.Province,'')+Isnull(City,'') as Area"
            ElseIf cboxStatByCustomer.Text = "县/区" Then
                strS = " Isnull(h.Province,'')+Isnull(City,'')+Isnull(County,'') as Area"
            ElseIf cboxStatByCustomer.Text = "省" Then
                strS = " Isnull(h.Province,'') Area "
            Else
                strS = " Isnull(h.Area,'') Area "
            End If
        End If
        ' The inner query filters mechanic rows by strDateKind and MechanicStr and joins hospital
        ' for the area fields. Where strJoin contains "* from MDetail", it becomes "Distinct MID
        ' from MDetail". Each mechanic id then matches at most once, so count(m.id) is not
        ' multiplied by detail rows.
        strJ = " from (select m.id,m.sub," & strDateK & ",isnull(isfree,0) isfree," & strS & " from mechanic m left join hospital h on m.hname=h.name  where " & strDateKind & MechanicStr & " ) m " _
                & "  join " & strJoin.Replace("* from MDetail", " Distinct MID from MDetail") & " md on m.id=md.mid "

        If rdbDay.Checked Then
            ' Style 110 gives mm-dd-yyyy. In SQL Server, substring from 0 with length 6 yields the
            ' first 5 characters, such as '03-15', which matches the header Substring(0, 5). The
            ' result columns are group key, bucket, count, and the sum of sub over rows with
            ' isfree = 0 (0 when there are none).
            strTime = " select " & kind & "substring(convert(varchar(10)," & strDateK & ",110),0,6), count(m.id), Isnull(sum(case when isfree=0 then sub end),0) "
            strTime1 = " group by " & kind & "substring(convert(varchar(10)," & strDateK & ",110),0,6)  order by " & kind & "substring(convert(varchar(10)," & strDateK & ",110),0,6)"
        ElseIf rdbMonth.Checked Then
            strTime = " select " & kind & "substring(convert(varchar(10)," & strDateK & ",20),0,8), count(m.id),Isnull(sum(case when isfree=0 then sub end),0) "
            strTime1 = " group by " & kind & "substring(convert(varchar(10)," & strDateK & ",20),0,8)  order by " & kind & "substring(convert(varchar(10)," & strDateK & ",20),0,8)"
        ElseIf rdbYear.Checked Then
            strTime = " select " & kind & "substring(convert(varchar(10)," & strDateK & ",20),0,5), count(m.id),Isnull(sum(case when isfree=0 then sub end),0) "
            strTime1 = " group by " & kind & "substring(convert(varchar(10)," & strDateK & ",20),0,5)  order by " & kind & "substring(convert(varchar(10)," & strDateK & ",20),0,5)"
        ElseIf rdbSeason.Checked Then
            ' Style 101 starts with the two-digit month. Month 5 gives '2' and month 10 gives '4'.
            ' Results are ordered by the group column only.
            strTime = " select " & kind & "case when substring(convert(varchar(10), " & strDateK & ",101),0,3)<4 then '1' " & _
                " when substring(convert(varchar(10), " & strDateK & ",101),0,3)<7 then '2' " & _
                " when substring(convert(varchar(10), " & strDateK & ",101),0,3)<10 then '3' " & _
                " Else  '4' End,  count(m.id),Isnull(sum(case when isfree=0 then sub end),0) "
            strTime1 = " group by " & kind & "case when substring(convert(varchar(10), " & strDateK & ",101),0,3)<4 then '1' " & _
                " when substring(convert(varchar(10), " & strDateK & ",101),0,3)<7 then '2' " & _
                " when substring(convert(varchar(10), " & strDateK & ",101),0,3)<10 then '3' " & _
                " Else  '4' End  order by " & kind.Substring(0, kind.Length - 1)
        ElseIf rdbWeek.Checked Then
            ' Style 13 starts with the two-digit day. Days 1–7 give '1', 8–14 give '2', and 29–31
            ' give '5', so day 15 falls in '3'.
            strTime = " select " & kind & "case when substring(convert(varchar(10), " & strDateK & ",13),0,3)<8 then '1' " & _
                " when substring(convert(varchar(10), " & strDateK & ",13),0,3)<15 then '2' " & _
                " when substring(convert(varchar(10), " & strDateK & ",13),0,3)<22 then '3' " & _
                " when substring(convert(varchar(10), " & strDateK & ",13),0,3)<29 then '4' " & _
                " Else  '5' End,  count(m.id),Isnull(sum(case when isfree=0 then sub end),0) "
            strTime1 = " group by " & kind & "case when substring(convert(varchar(10), " & strDateK & ",13),0,3)<8 then '1' " & _
                " when substring(convert(varchar(10), " & strDateK & ",13),0,3)<15 then '2' " & _
               " when substring(convert(varchar(10), " & strDateK & ",13),0,3)<22 then '3' " & _
               " when substring(convert(varchar(10), " & strDateK & ",13),0,3)<29 then '4' " & _
               " Else  '5' End  order by " & kind.Substring(0, kind.Length - 1)
        End If
        waitstart()
        ' DoEvents lets the form repaint before the query blocks the UI thread.
        Application.DoEvents()
        dt = DataS(strTime & strJ & strTime1)
        ' Only the select and group-by parts have the grouping column renamed to Toothkind; strJ
        ' is kept unchanged.
        strPublic = strTime.Replace(kind.Substring(0, kind.Length - 1), "Toothkind") & strJ & strTime1.Replace(kind.Substring(0, kind.Length - 1), "Toothkind")
        For i As Integer = 0 To dt.Rows.Count - 1
            ' A result whose group key is missing from the grid gives idx = -1. One whose bucket
            ' is missing from the headers gives col = 0. Both are skipped.
            idx = arr1.IndexOf(dt.Rows(i).Item(0))
            col = arr.IndexOf(Trim(dt.Rows(i).Item(1).ToString)) + 1
            If idx >= 0 And col >= 1 Then
                ' Amounts are shown only when chkMoney is checked and the 29th character of
                ' gUserPurview is "1". With both quantity and amount, the count goes to col and
                ' the sum to col + 1; otherwise the one chosen value goes to col.
                If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" And chkNum.Checked Then
                    dgwDetail.Rows(idx).Cells(col).Value = dt.Rows(i).Item(2)
                    dgwDetail.Rows(idx).Cells(col + 1).Value = dt.Rows(i).Item(3)
                Else
                    If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                        dgwDetail.Rows(idx).Cells(col).Value = dt.Rows(i).Item(3)
                    Else
                        If chkNum.Checked Then
                            dgwDetail.Rows(idx).Cells(col).Value = dt.Rows(i).Item(2)
                        End If
                    End If
                End If
            End If
        Next
        ' GetSum(1) runs after all cells are written, so the totals include them.
        GetSum(1)
        Application.DoEvents()
    End Sub
End Class
