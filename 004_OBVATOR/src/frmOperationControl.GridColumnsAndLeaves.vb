' Builds the empty layout of the dgwDetail statistics grid and turns the checked leaves of the
' tvSB tree into an SQL value list. ClsDgw first picks the row-header columns from the selected
' TabKind page, optionally filling them from a grouped query. It then appends quantity and/or
' money columns for each period of the chosen granularity, followed by change and total columns,
' and binds the table. GetContenStr walks the root nodes of tvSB and relies on GetTreeLeafNode,
' which recurses to collect checked leaf texts as quoted, comma-separated literals. Both read form
' control state directly, so the controls must be set before either is called.
Partial Public Class frmOperationControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid's columns for the current filters; Kind = 1 also fills the header columns
    ''' with rows from the database, and any other value leaves the table with no rows. Column order
    ''' is header columns, then for each period a 数量 column if chkNum is checked and a 金额 column if
    ''' chkMoney is checked and gUserPurview has "1" at index 28, then 变化量, 数量合计 and 金额合计.
    ''' </summary>
    Private Sub ClsDgw(Optional ByVal Kind As Integer = 0)
        ' Unbinds the grid before the new table is built, so the old columns are dropped when DT
        ' is bound at the end.
        dgwDetail.DataSource = Nothing
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim DT As New DataTable
        Dim DC As New DataColumn
        Dim t As Integer
        Dim Sql As String = ""
        Dim strA As String = ""
        Dim strB As String = ""
        t = 0
        ' Any tab after the first lays out rows by product with its two kind levels; the first tab
        ' lays out rows by customer.
        If TabKind.SelectedIndex > 0 Then
            If Kind = 1 Then
                ' Left joins keep products with no matching Product, SecondKind or FirstKind row,
                ' and their first-level name becomes 未定义大类. strDateKind and MechanicStr are pasted
                ' into the inner WHERE, and MdetailStr goes after "where 1=1", so it must be empty
                ' or start with a connector such as AND. Grouping on the three output fields gives
                ' one row per distinct product and kind pair.
                Sql = " select ISNULL(FirstKindName,'未定义大类') '一级大类', isnull(kind,'') '大类',toothkind '产品' from " & _
                   "(select hname,id from mechanic m where " & strDateKind & MechanicStr & ") m join mdetail md  " & _
                   "on m.id=md.mid left join Product on ToothKind=Product .Name left join SecondKind on product.KindID =SecondKind.ID " & _
                   "left join FirstKind on SecondKind .FirstKindID =FirstKind.ID where 1=1 " & MdetailStr & _
                   " group by toothkind,kind,FirstKindName order by FirstKindName,kind,toothkind "
                ' The returned table's columns become the header columns, and the period columns
                ' are added to it below.
                DT = DataS(Sql)
            Else
                ' Without Kind = 1 the same three header names are created by hand, giving an
                ' empty table with the header layout the query would return.
                DC.ColumnName = "一级大类"
                DT.Columns.Add(DC)

                DC = New DataColumn()
                DC.ColumnName = "大类"
                DT.Columns.Add(DC)

                DC = New DataColumn()
                DC.ColumnName = "产品"
                DT.Columns.Add(DC)
            End If
        Else
            Dim SelectStr As String
            If Kind = 1 Then
                SelectStr = ""
                ' strA is the name grouped on and shown as 客户, and SelectStr supplies that field
                ' from the inner query. For the area choices the inner query aliases its
                ' expression as Area, so the outer GROUP BY Area resolves.
                If cboxStatByCustomer.Text = "业务员" Then
                    strA = "SendMan"
                    SelectStr = "SendMan,"
                ElseIf cboxStatByCustomer.Text = "医院" Then
                    strA = "Hname"
                    SelectStr = "Hname,"
                Else
                    strA = "Area"
                    ' Area texts are concatenated with nulls turned into '' so that a missing part
                    ' does not null the whole name; for example, province X with a null city gives
                    ' X under 市.
                    If cboxStatByCustomer.Text = "市" Then
                        SelectStr = " Isnull(h.Province,'')+Isnull(City,'') as Area,"
                    ElseIf cboxStatByCustomer.Text = "县/区" Then
                        SelectStr = " Isnull(h.Province,'')+Isnull(City,'')+Isnull(County,'') as Area,"
                    ElseIf cboxStatByCustomer.Text = "省" Then
                        SelectStr = " Isnull(h.Province,'') Area, "
                    Else
                        SelectStr = " Isnull(h.Area,'') Area, "
                    End If
                End If
                ' The inner join to mdetail drops mechanic rows with no detail lines, and grouping
                ' yields one row per distinct customer value.
                Sql = " select " & strA & " '客户'  from (select " & SelectStr & "m.id from mechanic m left join hospital h on m.hname=h.name where " & strDateKind & MechanicStr & _
                    ") m   join mdetail  on m.id=mdetail.mid  group by " & strA
                DT = DataS(Sql)
            Else
                DC.ColumnName = "客户"
                DT.Columns.Add(DC)
            End If
        End If
        ' strA and strB are reused below as the zero-padded day and month text of each column
        ' name.
        strA = ""
        strB = ""
        ' Day columns are named "MM-dd" plus a suffix, and the year is not part of the name. Only
        ' spans inside one year or across exactly one year boundary add columns. A start month
        ' after the end month in the same year, or a gap of two or more years, adds none.
        If rdbDay.Checked Then
            If dtpStar.Value.Year = dtpEnd.Value.Year Then
                ' Within one year, columns cover the start month from its start day to its last
                ' day, then every whole month between, then the end month from day 1 to the end day.
                If dtpStar.Value.Month < dtpEnd.Value.Month Then
                    ' The upper bound is the last day of the start month: take the first of the
                    ' month, add one month, then subtract one day. For a start of February 20 in a
                    ' leap year this gives February 29, so days 20 to 29 are added.
                    For i = dtpStar.Value.Day To DateTime.Parse(dtpStar.Value.ToString("yyyy-MM-01")).AddMonths(1).AddDays(-1).Day
                        ' Pads single digits so that 7 becomes "07", which keeps names like "03-07
                        ' 数量" the same width.
                        If i > 9 Then
                            strA = CStr(i)
                        Else
                            strA = "0" & CStr(i)
                        End If
                        If dtpStar.Value.Month > 9 Then
                            strB = CStr(dtpStar.Value.Month)
                        Else
                            strB = "0" & CStr(dtpStar.Value.Month)
                        End If
                        If chkNum.Checked Then
                            DC = New DataColumn()
                            DC.ColumnName = strB & "-" & strA & " 数量"
                            DT.Columns.Add(DC)
                        End If
                        ' And evaluates both sides, so Substring(28, 1) runs even when chkMoney is
                        ' unchecked, and it throws if gUserPurview is shorter than 29 characters.
                        If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                            DC = New DataColumn()
                            DC.ColumnName = strB & "-" & strA & " 金额"
                            DT.Columns.Add(DC)
                        End If
                    Next
                    ' Months strictly between the start and end months get every day; when the end
                    ' month directly follows the start month this loop does not run.
                    For j = dtpStar.Value.Month + 1 To dtpEnd.Value.Month - 1
                        ' Builds the first of month j in the start year only to find that month's
                        ' length, for example 30 for April.
                        Dim New_Date As Date = CDate(CStr(dtpStar.Value.Year) & "-" & CStr(j) & "-01")
                        For i = 1 To New_Date.AddMonths(1).AddDays(-1).Day
                            If i > 9 Then
                                strA = CStr(i)
                            Else
                                strA = "0" & CStr(i)
                            End If
                            If j > 9 Then
                                strB = CStr(j)
                            Else
                                strB = "0" & CStr(j)
                            End If
                            If chkNum.Checked Then
                                DC = New DataColumn()
                                DC.ColumnName = strB & "-" & strA & " 数量"
                                DT.Columns.Add(DC)
                            End If
                            If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                                DC = New DataColumn()
                                DC.ColumnName = strB & "-" & strA & " 金额"
                                DT.Columns.Add(DC)
                            End If
                        Next
                    Next
                    ' The end month always starts at day 1 and stops at the selected end day.
                    For i = 1 To dtpEnd.Value.Day
                        If i > 9 Then
                            strA = CStr(i)
                        Else
                            strA = "0" & CStr(i)
                        End If
                        If dtpEnd.Value.Month > 9 Then
                            strB = CStr(dtpEnd.Value.Month)
                        Else
                            strB = "0" & CStr(dtpEnd.Value.Month)
                        End If
                        If chkNum.Checked Then
                            DC = New DataColumn()
                            DC.ColumnName = strB & "-" & strA & " 数量"
                            DT.Columns.Add(DC)
                        End If
                        If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                            DC = New DataColumn()
                            DC.ColumnName = strB & "-" & strA & " 金额"
                            DT.Columns.Add(DC)
                        End If
                    Next
                Else
                    ' When both dates fall in the same month there is a single run from the start
                    ' day to the end day; for example, days 5 to 12 give eight columns per checked
                    ' measure.
                    If dtpStar.Value.Month = dtpEnd.Value.Month Then
                        For i = dtpStar.Value.Day To dtpEnd.Value.Day
                            If i > 9 Then
                                strA = CStr(i)
                            Else
                                strA = "0" & CStr(i)
                            End If
                            If dtpStar.Value.Month > 9 Then
                                strB = CStr(dtpStar.Value.Month)
                            Else
                                strB = "0" & CStr(dtpStar.Value.Month)
                            End If
                            If chkNum.Checked Then
                                DC = New DataColumn()
                                DC.ColumnName = strB & "-" & strA & " 数量"
                                DT.Columns.Add(DC)
                            End If
                            If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                                DC = New DataColumn()
                                DC.ColumnName = strB & "-" & strA & " 金额"
                                DT.Columns.Add(DC)
                            End If
                        Next
                    End If
                End If
            Else
                If dtpStar.Value.Year < dtpEnd.Value.Year Then
                    ' Requires the end year to be exactly one more than the start year.
                    If dtpEnd.Value.AddYears(-1).Year = dtpStar.Value.Year Then
                        For j = dtpStar.Value.Month To 12
                            ' The start month begins at the start day, and later months of the
                            ' start year get all their days.
                            If j = dtpStar.Value.Month Then
                                For i = dtpStar.Value.Day To DateTime.Parse(dtpStar.Value.ToString("yyyy-MM-01")).AddMonths(1).AddDays(-1).Day
                                    If i > 9 Then
                                        strA = CStr(i)
                                    Else
                                        strA = "0" & CStr(i)
                                    End If
                                    If dtpStar.Value.Month > 9 Then
                                        strB = CStr(dtpStar.Value.Month)
                                    Else
                                        strB = "0" & CStr(dtpStar.Value.Month)
                                    End If
                                    If chkNum.Checked Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 数量"
                                        DT.Columns.Add(DC)
                                    End If
                                    If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 金额"
                                        DT.Columns.Add(DC)
                                    End If
                                Next
                            Else
                                Dim New_Date As Date = CDate(CStr(dtpStar.Value.Year) & "-" & CStr(j) & "-01")
                                For i = 1 To New_Date.AddMonths(1).AddDays(-1).Day
                                    If i > 9 Then
                                        strA = CStr(i)
                                    Else
                                        strA = "0" & CStr(i)
                                    End If
                                    If j > 9 Then
                                        strB = CStr(j)
                                    Else
                                        strB = "0" & CStr(j)
                                    End If
                                    If chkNum.Checked Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 数量"
                                        DT.Columns.Add(DC)
                                    End If
                                    If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 金额"
                                        DT.Columns.Add(DC)
                                    End If
                                Next
                            End If
                        Next
                        ' The end year runs from January, and only the end month is cut at the end
                        ' day. New_Date uses the end year, so February follows that year's length.
                        For j = 1 To dtpEnd.Value.Month
                            If j = dtpEnd.Value.Month Then
                                For i = 1 To dtpEnd.Value.Day
                                    If i > 9 Then
                                        strA = CStr(i)
                                    Else
                                        strA = "0" & CStr(i)
                                    End If
                                    If dtpEnd.Value.Month > 9 Then
                                        strB = CStr(dtpEnd.Value.Month)
                                    Else
                                        strB = "0" & CStr(dtpEnd.Value.Month)
                                    End If
                                    If chkNum.Checked Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 数量"
                                        DT.Columns.Add(DC)
                                    End If
                                    If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 金额"
                                        DT.Columns.Add(DC)
                                    End If
                                Next
                            Else
                                Dim New_Date As Date = CDate(CStr(dtpEnd.Value.Year) & "-" & CStr(j) & "-01")
                                For i = 1 To New_Date.AddMonths(1).AddDays(-1).Day
                                    If i > 9 Then
                                        strA = CStr(i)
                                    Else
                                        strA = "0" & CStr(i)
                                    End If
                                    If j > 9 Then
                                        strB = CStr(j)
                                    Else
                                        strB = "0" & CStr(j)
                                    End If
                                    If chkNum.Checked Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 数量"
                                        DT.Columns.Add(DC)
                                    End If
                                    If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                                        DC = New DataColumn()
                                        DC.ColumnName = strB & "-" & strA & " 金额"
                                        DT.Columns.Add(DC)
                                    End If
                                Next
                            End If
                        Next
                    End If
                End If
            End If
        End If
        ' Week and season bounds come from the second character of each combo text, read as one
        ' digit; a text whose second character is 3 gives 3. The loop is empty when the start
        ' exceeds the end.
        If rdbWeek.Checked Then
            For i = CInt(cboStartDate.Text.Substring(1, 1)) To CInt(cboEndDate.Text.Substring(1, 1))
                If chkNum.Checked Then
                    DC = New DataColumn()
                    DC.ColumnName = "第" & CStr(i) & "周 数量"
                    DT.Columns.Add(DC)
                End If
                If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                    DC = New DataColumn()
                    DC.ColumnName = "第" & CStr(i) & "周 金额"
                    DT.Columns.Add(DC)
                End If
            Next
        End If
        ' Uses the same single-digit parsing as weeks and names the columns "第n季".
        If rdbSeason.Checked Then
            For i = CInt(cboStartDate.Text.Substring(1, 1)) To CInt(cboEndDate.Text.Substring(1, 1))
                If chkNum.Checked Then
                    DC = New DataColumn()
                    DC.ColumnName = "第" & CStr(i) & "季 数量"
                    DT.Columns.Add(DC)
                End If
                If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                    DC = New DataColumn()
                    DC.ColumnName = "第" & CStr(i) & "季 金额"
                    DT.Columns.Add(DC)
                End If
            Next
        End If
        If rdbYear.Checked Then
            ' Year combos are converted whole, so each year from start to end gets its own
            ' columns; for example, two years give up to four columns.
            For i = CInt(cboStartDate.Text) To CInt(cboEndDate.Text)
                If chkNum.Checked Then
                    DC = New DataColumn
                    DC.ColumnName = i & " 数量"
                    DT.Columns.Add(DC)
                End If
                If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                    DC = New DataColumn
                    DC.ColumnName = i & " 金额"
                    DT.Columns.Add(DC)
                End If
            Next
        End If
        If rdbMonth.Checked Then
            ' Across years this adds the start year from the start month to December, then every
            ' month of each year between, then the end year from January to the end month. Names
            ' are "yyyy-MM", e.g. "2023-11 金额".
            If dtpStar.Value.Year < dtpEnd.Value.Year Then
                For i = dtpStar.Value.Month To 12
                    If i > 9 Then
                        strA = CStr(i)
                    Else
                        strA = "0" & CStr(i)
                    End If
                    If chkNum.Checked Then
                        DC = New DataColumn()
                        DC.ColumnName = CStr(dtpStar.Value.Year) & "-" & strA & " 数量"
                        DT.Columns.Add(DC)
                    End If
                    If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                        DC = New DataColumn()
                        DC.ColumnName = CStr(dtpStar.Value.Year) & "-" & strA & " 金额"
                        DT.Columns.Add(DC)
                    End If
                Next
                ' This loop is empty when the years are adjacent, so only the two partial years
                ' are added.
                For j = dtpStar.Value.Year + 1 To dtpEnd.Value.Year - 1
                    For i = 1 To 12
                        If i > 9 Then
                            strA = CStr(i)
                        Else
                            strA = "0" & CStr(i)
                        End If
                        If chkNum.Checked Then
                            DC = New DataColumn()
                            DC.ColumnName = CStr(j) & "-" & strA & " 数量"
                            DT.Columns.Add(DC)
                        End If
                        If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                            DC = New DataColumn()
                            DC.ColumnName = CStr(j) & "-" & strA & " 金额"
                            DT.Columns.Add(DC)
                        End If
                    Next
                Next
                For i = 1 To dtpEnd.Value.Month
                    If i > 9 Then
                        strA = CStr(i)
                    Else
                        strA = "0" & CStr(i)
                    End If
                    If chkNum.Checked Then
                        DC = New DataColumn()
                        DC.ColumnName = CStr(dtpEnd.Value.Year) & "-" & strA & " 数量"
                        DT.Columns.Add(DC)
                    End If
                    If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                        DC = New DataColumn()
                        DC.ColumnName = CStr(dtpEnd.Value.Year) & "-" & strA & " 金额"
                        DT.Columns.Add(DC)
                    End If
                Next
            Else
                ' Within one year the columns run from the start month to the end month. A start
                ' year after the end year adds no month columns.
                If dtpStar.Value.Year = dtpEnd.Value.Year Then
                    For i = dtpStar.Value.Month To dtpEnd.Value.Month
                        If i > 9 Then
                            strA = CStr(i)
                        Else
                            strA = "0" & CStr(i)
                        End If
                        If chkNum.Checked Then
                            DC = New DataColumn()
                            DC.ColumnName = CStr(dtpEnd.Value.Year) & "-" & strA & " 数量"
                            DT.Columns.Add(DC)
                        End If
                        If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
                            DC = New DataColumn()
                            DC.ColumnName = CStr(dtpEnd.Value.Year) & "-" & strA & " 金额"
                            DT.Columns.Add(DC)
                        End If
                    Next
                End If
            End If
        End If
        ' The 变化量 column is added only when both ordering options are shown, and it always comes
        ' after every period column and before the totals.
        If rdbNumOrder.Visible And rdbMoneyOrder.Visible Then
            DC = New DataColumn()
            DC.ColumnName = "变化量"
            DC.DataType = Type.GetType(" System.Decimal")
            DT.Columns.Add(DC)
            t = 1
        End If
        If chkNum.Checked Then
            DC = New DataColumn()
            DC.ColumnName = "数量合计"
            DC.DataType = Type.GetType(" System.Decimal")
            DT.Columns.Add(DC)
        End If
        If chkMoney.Checked And gUserPurview.Substring(28, 1) = "1" Then
            DC = New DataColumn()
            DC.ColumnName = "金额合计"
            DC.DataType = Type.GetType(" System.Decimal")
            DT.Columns.Add(DC)
        End If
        ' Appends one blank row after the fetched rows. A table with no rows stays empty, so a
        ' Kind other than 1 shows only headers.
        If DT.Rows.Count > 0 Then DT.Rows.Add()
        dgwDetail.DataSource = DT
        ' Freezing column 0 keeps the first header column in place while the period columns
        ' scroll; a table with no columns ends the method here.
        If dgwDetail.Columns.Count > 0 Then
            dgwDetail.Columns(0).Frozen = True
        Else
            Exit Sub
        End If
        ' Turns off header sorting on every column, so clicking a header cannot reorder the rows.
        t = dgwDetail.Columns.Count - 1
        For i = 0 To t
            dgwDetail.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub


    ''' <summary>
    ''' Returns the checked leaves under Node as SQL string literals joined by commas. A parent's
    ''' own check box is ignored, and only leaves count. Each text has its single quotes doubled, so
    ''' checked leaves A and B'C give 'A','B''C'. An unchecked leaf, or a branch with no checked
    ''' leaves, returns "".
    ''' </summary>
    Private Function GetTreeLeafNode(ByVal Node As TreeNode)
        Dim i As Integer
        Dim Str As String = ""
        Dim StrTemp As String = ""
        If Node.Nodes.Count > 0 Then
            For i = 0 To Node.Nodes.Count - 1
                StrTemp = GetTreeLeafNode(Node.Nodes(i))
                ' Skipping empty results keeps branches without checked leaves from leaving stray
                ' commas.
                If StrTemp <> "" Then
                    If Str = "" Then
                        Str = StrTemp
                    Else
                        Str = Str & "," & StrTemp
                    End If
                End If
            Next
        Else
            If Node.Checked = True Then
                Str = "'" & Node.Text.Replace("'", "''") & "'"
            End If
        End If
        GetTreeLeafNode = Str
    End Function

    ''' <summary>
    ''' Returns "" on the first tab of TabKind, or when the first root of tvSB is checked; otherwise
    ''' it joins the leaf lists of every root. The result is also "" when nothing is checked, so
    ''' callers get the same value for no checked leaves and for a checked first root.
    ''' </summary>
    Private Function GetContenStr()
        Dim i As Integer = 0
        Dim Str As String = ""
        If TabKind.SelectedIndex > 0 Then
            If tvSB.Nodes(0).Checked = True Then
                GetContenStr = ""
                Exit Function
            End If
            For i = 0 To tvSB.Nodes.Count - 1
                Dim StrTemp As String = GetTreeLeafNode(tvSB.Nodes(i))
                ' While Str is still empty it takes StrTemp even if that is empty too, so empty
                ' roots before the first checked leaf add no leading comma.
                If Str = "" Then
                    Str = StrTemp
                ElseIf StrTemp <> "" Then
                    Str = Str & "," & StrTemp
                End If
            Next
        End If
        GetContenStr = Str
    End Function

End Class
