''' <summary>
''' Shows a clickable summary pie chart of redo counts with two drill-down pie charts beside it. The
''' caller fills the public fields first: the titles, the parallel name and count lists, the grand
''' total, the internal/external switch and the two SQL filter fragments. Load then draws the
''' summary chart from those lists. Clicking a summary slice raises it and passes its text to
''' setDetailPieChartSQL, which builds two grouped queries for that slice and hands each to
''' SetDetailPieChart. SetDetailPieChart fills PieChart2 with the first query's breakdown and
''' PieChart3 with the breakdown by Reason. Closing the form resets every public field.
''' </summary>
Public Class frmChartCanClick
    ''' <summary>
    ''' Title of GroupBox1; setDetailPieChartSQL also searches it for keywords to decide which
    ''' column a clicked slice filters on.
    ''' </summary>
    Public strCurve As String = ""
    Public strCurve1 As String = ""
    Public strCurve2 As String = ""
    ''' <summary>
    ''' Counts for the summary slices, index-aligned with listName1; a zero entry marks the end of
    ''' the data.
    ''' </summary>
    Public listCount1 As New ArrayList
    Public listName1 As New ArrayList
    ''' <summary>
    ''' Denominator for the summary percentages; each slice shows its count divided by one percent
    ''' of this total.
    ''' </summary>
    Public RedoAllCount As Decimal = 0
    ''' <summary>
    ''' Selects the query family in setDetailPieChartSQL: 0 uses the Internalredo tables, any other
    ''' value uses ReDoPos and MReason.
    ''' </summary>
    Public InterOrOuter As Integer = 0
    ''' <summary>
    ''' SQL fragment appended after "Where 1=1" in the Mechanic/Mdetail subquery, so it must be
    ''' empty or begin with And; table names in it are rewritten to the aliases m and md.
    ''' </summary>
    Public strPNormal As String = ""
    ''' <summary>
    ''' SQL fragment appended after "Where 1=1" in the redo subquery, with the same empty-or-And
    ''' rule as strPNormal.
    ''' </summary>
    Public strPRedo As String = ""
    ''' <summary>
    ''' Ten slice colours indexed by slice position; index 9 (Gray) is reached only by the remainder
    ''' slice that SetDetailPieChart adds for rows past the ninth.
    ''' </summary>
    Dim colors() As Color = {Color.Red, Color.Blue, Color.Green, Color.Yellow, Color.Navy, Color.Purple, Color.LimeGreen, Color.GreenYellow, Color.White, Color.Gray}
    ''' <summary>
    ''' Clears the public inputs on close so that values set before a later Load start from their
    ''' defaults; any error is shown rather than blocking the close.
    ''' </summary>
    Private Sub frmChartCanClick_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            clsAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub clsAll()
        strCurve = ""
        strCurve1 = ""
        strCurve2 = ""
        listCount1.Clear()
        listName1.Clear()
        RedoAllCount = 0
        InterOrOuter = 0
        strPNormal = ""
        strPRedo = ""
    End Sub

    Private Sub frmChartCanClick_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' GroupBox2 is hidden only when character 105 of gUserPurview is "1" and strCurve1 equals
        ' the given literal. Because And evaluates both sides, gUserPurview must be at least 106
        ' characters long.
        GroupBox1.Text = strCurve
        GroupBox2.Text = strCurve1
        GroupBox3.Text = strCurve2
        If gUserPurview.Substring(105, 1) = "1" And strCurve1 = "医院返工对比" Then
            GroupBox2.Visible = False
        Else
            GroupBox2.Visible = True
        End If

        Dim i As Integer = 0
        Dim PieChartItem1 As Nexus.Windows.Forms.PieChartItem

        ' At most ten summary slices are drawn, one per colour. The loop stops at the first zero
        ' count, so listCount1 must hold a zero or at least ten entries, and listName1 must be at
        ' least as long.
        PieChart1.Items.Clear()
        i = 0
        For i = 0 To 9
            If listCount1.Item(i) = 0 Then
                Exit For
            End If

            ' Each label is the name plus its share. For example, count 25 with RedoAllCount 200
            ' gives 25 / 2 = 12.5, shown as "12.5%". The "#.##" format drops trailing zeros and
            ' the leading zero, so 0.5 shows as ".5%".
            PieChartItem1 = New Nexus.Windows.Forms.PieChartItem(listCount1.Item(i), colors(i), listName1.Item(i), listName1.Item(i) & "  " & Format(listCount1.Item(i) / (CDbl(RedoAllCount) * 0.01), "#.##") & "%")
            PieChart1.Items.Add(PieChartItem1)

        Next

        ' The tilt is pi/3.6 radians, which is 50 degrees.
        PieChart1.Inclination = Math.PI / 3.6


        ' Each drill-down chart starts with one item so it is not blank before any slice is
        ' clicked. A single item fills the whole pie whatever its value. SetDetailPieChart clears
        ' these items before loading real data.
        PieChartItem1 = New Nexus.Windows.Forms.PieChartItem(40, colors(3))
        PieChart2.Items.Add(PieChartItem1)

        PieChartItem1 = New Nexus.Windows.Forms.PieChartItem(100, colors(2))
        PieChart3.Items.Add(PieChartItem1)

    End Sub
    ''' <summary>
    ''' Runs strSQL through DataS and draws the result into PieChart2 (Kind 0) or PieChart3 (any
    ''' other Kind). Column 0 is the label and column 1 is the count; a column named MCount must
    ''' exist for the total.
    ''' </summary>
    Private Sub SetDetailPieChart(ByVal strSQL As String, Optional Kind As Integer = 0)
        Dim MyPieItem As Nexus.Windows.Forms.PieChartItem
        Dim dtPie As New DataTable
        Dim iRows As Integer = 0
        Dim iAll As Decimal = 0
        Dim iNum As Decimal = 0
        ' The target chart is cleared before the empty-SQL check, so passing "" leaves that chart
        ' empty.
        If Kind = 0 Then
            PieChart2.Items.Clear()
        Else
            PieChart3.Items.Clear()
        End If

        If strSQL = "" Then
            Exit Sub
        End If

        dtPie = DataS(strSQL)
        If dtPie.Rows.Count > 0 Then

            ' The total of MCount over all rows is the denominator for every percentage, including
            ' rows that get merged into the remainder slice.
            iAll = dtPie.Compute("Sum(MCount)", "true")
            For iRows = 0 To dtPie.Rows.Count - 1
                ' Rows 0 to 8 each get their own slice. The queries order by MCount descending, so
                ' these are the nine largest groups. iNum accumulates their counts for the
                ' remainder calculation.
                If iRows < 9 Then
                    MyPieItem = New Nexus.Windows.Forms.PieChartItem(dtPie.Rows(iRows).Item(1).ToString, colors(iRows), dtPie.Rows(iRows).Item(0).ToString, dtPie.Rows(iRows).Item(0).ToString & "  " & Format((dtPie.Rows(iRows).Item(1).ToString / (CDbl(iAll) * 0.01)), "#.##") & "%")
                    iNum = iNum + dtPie.Rows(iRows).Item(1).ToString
                Else
                    ' At row 9 every remaining row is merged into one slice worth iAll - iNum. For
                    ' example, a total of 100 where the first nine rows sum to 90 gives a
                    ' remainder slice of 10, labelled "10%", drawn in colors(9).
                    If iAll >= iNum Then
                        MyPieItem = New Nexus.Windows.Forms.PieChartItem(iAll - iNum, colors(iRows), "其他", "其他  " & Format(((iAll - iNum) / (CDbl(iAll) * 0.01)), "#.##") & "%")
                    End If
                    ' Setting iNum to -1 marks that the remainder slice is done, so the loop exits
                    ' right after adding it and never indexes colors past 9.
                    iNum = -1

                End If


                If Kind = 0 Then

                    PieChart2.Items.Add(MyPieItem)
                Else
                    PieChart3.Items.Add(MyPieItem)
                End If
                If iNum = -1 Then
                    Exit For
                End If
            Next

        End If
        dtPie.Dispose()
        ' Both charts are refreshed whichever one was reloaded.
        PieChart2.Update()
        PieChart3.Update()

    End Sub
    ''' <summary>
    ''' Turns a clicked summary slice into two detail queries. Which column the slice text filters
    ''' on comes from keywords in strCurve: 2 filters by hospital name, 3 by ToothKind, 4 by the
    ''' responsible person. If none of those keywords matches, iKind stays -1 and no query runs.
    ''' </summary>
    Private Sub setDetailPieChartSQL(ByVal SelectStr As String)
        Dim SQL As String = ""
        Dim iKind As Integer = -1
        Dim MStr As String = ""

        If SelectStr = "" Then
            Exit Sub
        End If
        ' When strCurve contains this first keyword there is no drill-down, and the detail charts
        ' keep their current contents.
        If strCurve.IndexOf("原因") > -1 Then
            Exit Sub
        ElseIf strCurve.IndexOf("医院") > -1 Then
            iKind = 2
        ElseIf strCurve.IndexOf("产品") > -1 Then
            iKind = 3
        ElseIf strCurve.IndexOf("员工") > -1 Then
            iKind = 4
        End If
        ' In the InterOrOuter = 0 branch, redos come from Internalredo joined to
        ' InternalRedoproduct and are counted as distinct IRPID. They are matched to order details
        ' by order id and tooth name.
        If InterOrOuter = 0 Then

            If iKind = 2 Then
                ' Single quotes in the slice text are doubled so the value stays inside its SQL
                ' string literal. For hospital and tooth kind, MStr is added to the mm subquery,
                ' whose columns include Hname and ToothKind.
                MStr = " And Hname ='" & SelectStr.Replace("'", "''") & "'"
                ' strPNormal has its table names rewritten to the m and md aliases so its
                ' conditions resolve inside the derived table. This query's result goes to
                ' PieChart2.
                SQL = " Select ToothKind,Count(Distinct IRPID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman    from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name  " _
                    & "     Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "   ) mm    join( select  OrderID,InternalRedoproduct.ID IRPID,OrderDetailID,TeethName,TeethPosition,DepartmentName,Reason,ReasonPerson " _
                    & "	          from Internalredo  join InternalRedoproduct" _
                    & "             on Internalredo.orderID=InternalRedoproduct.orderDetailID and Internalredo.id=InternalRedoproduct.internalredoID " _
                    & "	          left join InternalredoReason  on Internalredo.id=InternalredoReason.internalredoID Where 1=1 " & strPRedo & " ) qq   " _
                    & "	          on OrderID=mm.MID and TeethName=mm.ToothKind group by  ToothKind  Order by MCount Desc"
                SetDetailPieChart(SQL, 0)
                ' This Reason query uses an inner join to InternalredoReason, so redo products
                ' without a reason row are left out, unlike the left join in the query above. Its
                ' result goes to PieChart3.
                SQL = " Select Reason,Count(Distinct IRPID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman    from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name  " _
                     & "     Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "   ) mm    join( select  OrderID,InternalRedoproduct.ID IRPID,OrderDetailID,TeethName,TeethPosition,DepartmentName,Reason,ReasonPerson " _
                    & "	          from Internalredo  join InternalRedoproduct" _
                    & "             on Internalredo.orderID=InternalRedoproduct.orderDetailID and Internalredo.id=InternalRedoproduct.internalredoID " _
                    & "	           join InternalredoReason  on Internalredo.id=InternalredoReason.internalredoID Where 1=1 " & strPRedo & " ) qq   " _
                    & "	          on OrderID=mm.MID and TeethName=mm.ToothKind group by  Reason Order by MCount Desc"
                SetDetailPieChart(SQL, 1)
            ElseIf iKind = 3 Then
                ' The product drill-down groups the first chart by hospital name instead of tooth
                ' kind, restricted to the clicked ToothKind.
                MStr = " And ToothKind ='" & SelectStr.Replace("'", "''") & "'"

                SQL = " Select Hname,Count(Distinct IRPID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman   " _
                    & " from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name " _
                      & "      Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "  ) mm    join( select  OrderID,InternalRedoproduct.ID IRPID,OrderDetailID,TeethName,TeethPosition,DepartmentName,Reason,ReasonPerson " _
                     & "	          from Internalredo  join InternalRedoproduct" _
                     & "             on Internalredo.orderID=InternalRedoproduct.orderDetailID and Internalredo.id=InternalRedoproduct.internalredoID " _
                     & "	          join InternalredoReason  on Internalredo.id=InternalredoReason.internalredoID Where 1=1 " & strPRedo & " ) qq   " _
                     & "	          on OrderID=mm.MID and mm.ToothKind =qq.TeethName  group by  mm.Hname  Order by  MCount Desc"
                SetDetailPieChart(SQL)

                SQL = " Select Reason,Count(Distinct IRPID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman   " _
                       & " from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name " _
                         & "      Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "  ) mm    join( select  OrderID,InternalRedoproduct.ID IRPID,OrderDetailID,TeethName,TeethPosition,DepartmentName,Reason,ReasonPerson " _
                        & "	          from Internalredo  join InternalRedoproduct" _
                        & "             on Internalredo.orderID=InternalRedoproduct.orderDetailID and Internalredo.id=InternalRedoproduct.internalredoID " _
                        & "	          join InternalredoReason  on Internalredo.id=InternalredoReason.internalredoID Where 1=1 " & strPRedo & " ) qq   " _
                        & "	          on OrderID=mm.MID and mm.ToothKind =qq.TeethName  group by  Reason  Order by  MCount Desc"
                SetDetailPieChart(SQL, 1)
            ElseIf iKind = 4 Then
                ' ReasonPerson exists only in the redo subquery, so for a person the filter is
                ' placed after strPRedo in qq rather than in mm.
                MStr = " And ReasonPerson ='" & SelectStr.Replace("'", "''") & "'"
                SQL = " Select ToothKind ,Count(Distinct IRPID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman    from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name  " _
                    & "   Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") _
                    & "  ) mm    join( select  OrderID,InternalRedoproduct.ID IRPID,OrderDetailID,TeethName,TeethPosition,DepartmentName,Reason,ReasonPerson" _
                    & " 	          from Internalredo  join InternalRedoproduct" _
                    & "               on Internalredo.orderID=InternalRedoproduct.orderDetailID and Internalredo.id=InternalRedoproduct.internalredoID " _
                    & "	          join InternalredoReason  on Internalredo.id=InternalredoReason.internalredoID Where 1=1 " & strPRedo & MStr & " ) qq   " _
                    & "	          on OrderID=mm.MID  and mm.toothkind=qq.TeethName  group by ToothKind   Order by MCount Desc "
                SetDetailPieChart(SQL)
                SQL = " Select Reason ,Count(Distinct IRPID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman    from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name  " _
                    & "   Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") _
                    & "  ) mm    join( select  OrderID,InternalRedoproduct.ID IRPID,OrderDetailID,TeethName,TeethPosition,DepartmentName,Reason,ReasonPerson" _
                    & " 	          from Internalredo  join InternalRedoproduct" _
                    & "               on Internalredo.orderID=InternalRedoproduct.orderDetailID and Internalredo.id=InternalRedoproduct.internalredoID " _
                    & "	          join InternalredoReason  on Internalredo.id=InternalredoReason.internalredoID Where 1=1 " & strPRedo & MStr & " ) qq   " _
                    & "	          on OrderID=mm.MID and   mm.toothkind=qq.TeethName  group by Reason   Order by MCount Desc "
                SetDetailPieChart(SQL, 1)

            End If
        Else
            ' In the other branch, redos come from ReDoPos, linked to order details by MID and
            ' tooth position. They are counted as distinct MDID, and reasons are limited to the
            ' ReasonKind literal in the join.
            If iKind = 2 Then
                MStr = " And Hname ='" & SelectStr.Replace("'", "''") & "'"
                SQL = " select ToothKind ,Count(Distinct MDID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman ,md.Remark    " _
                    & "	from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name " _
                    & "       Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "  ) mm  " _
                    & "	join ( select ReasonDept,InterOuterReason.Reason,Pos, ReDoPos.MID,Ename,Dept  from ReDoPos " _
                    & "	left join MReason on ReDoPos.MID =MReason.MID " _
                    & "	left join InterOuterReason on MReason.OReasonID=InterOuterReason.id and ReasonKind='外返' " _
                    & "	left join ReasonPerson  on ReDoPos.MID =ReasonPerson.RDMID Where 1=1 " & strPRedo & " ) qq  " _
                    & "	on qq.MID =mm.MID and qq.Pos=mm.TPosition  group by  ToothKind  Order by MCount Desc  "
                SetDetailPieChart(SQL, 0)

                ' This query joins MReason as an inner join instead of a left join, so only redo
                ' positions that have a reason record are counted in the Reason chart.
                SQL = " select Reason ,Count(Distinct MDID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman ,md.Remark    " _
                    & "	from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name " _
                    & "       Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "  ) mm  " _
                    & "	join ( select ReasonDept,InterOuterReason.Reason,Pos, ReDoPos.MID,Ename,Dept  from ReDoPos " _
                    & "	join MReason on ReDoPos.MID =MReason.MID " _
                    & "	left join InterOuterReason on MReason.OReasonID=InterOuterReason.id and ReasonKind='外返' " _
                    & "	left join ReasonPerson  on ReDoPos.MID =ReasonPerson.RDMID Where 1=1 " & strPRedo & " ) qq  " _
                    & "	on qq.MID =mm.MID and qq.Pos=mm.TPosition  group by  Reason  Order by MCount Desc  "
                SetDetailPieChart(SQL, 1)

            ElseIf iKind = 3 Then
                MStr = " And ToothKind ='" & SelectStr.Replace("'", "''") & "'"
                SQL = " select Hname ,Count(Distinct MDID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman ,md.Remark    " _
                    & "	from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name " _
                    & "       Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "  ) mm  " _
                    & "	join ( select ReasonDept,InterOuterReason.Reason,Pos, ReDoPos.MID,Ename,Dept  from ReDoPos " _
                    & "	left join MReason on ReDoPos.MID =MReason.MID " _
                    & "	left join InterOuterReason on MReason.OReasonID=InterOuterReason.id and ReasonKind='外返' " _
                    & "	left join ReasonPerson  on ReDoPos.MID =ReasonPerson.RDMID Where 1=1 " & strPRedo & " ) qq  " _
                    & "	on qq.MID =mm.MID and qq.Pos=mm.TPosition  group by Hname  Order by MCount Desc "
                SetDetailPieChart(SQL, 0)

                SQL = " select Reason ,Count(Distinct MDID) MCount from ( Select Hname,m.Id MID,Md.ID MDID,ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman ,md.Remark    " _
                    & "	from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name " _
                    & "       Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & MStr & "  ) mm  " _
                    & "	join ( select ReasonDept,InterOuterReason.Reason,Pos, ReDoPos.MID,Ename,Dept  from ReDoPos " _
                    & "	join MReason on ReDoPos.MID =MReason.MID " _
                    & "	left join InterOuterReason on MReason.OReasonID=InterOuterReason.id and ReasonKind='外返' " _
                    & "	left join ReasonPerson  on ReDoPos.MID =ReasonPerson.RDMID Where 1=1 " & strPRedo & " ) qq  " _
                    & "	on qq.MID =mm.MID and qq.Pos=mm.TPosition  group by Reason  Order by MCount Desc "
                SetDetailPieChart(SQL, 1)
            ElseIf iKind = 4 Then
                ' The person filter goes on Ename in qq. Both of these queries inner-join
                ' ReasonPerson, so positions with no person record drop out.
                MStr = " And Ename ='" & SelectStr.Replace("'", "''") & "'"

                SQL = " select ToothKind,Count(Distinct MDID) MCount from ( Select Hname,m.Id MID,Md.ID MDID, ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman ,md.Remark" _
                    & " 	from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name " _
                    & "       Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & "  ) mm  " _
                    & "	join ( select ReasonDept,InterOuterReason.Reason,Pos, ReDoPos.MID,Ename,Dept  from ReDoPos " _
                    & "	left join MReason on ReDoPos.MID =MReason.MID " _
                    & "	left join InterOuterReason on MReason.OReasonID=InterOuterReason.id and ReasonKind='外返' " _
                    & "	join ReasonPerson  on ReDoPos.MID =ReasonPerson.RDMID Where 1=1 " & strPRedo & MStr & " ) qq  " _
                    & "	on qq.MID =mm.MID and qq.Pos=mm.TPosition  group by ToothKind  Order by MCount Desc  "
                SetDetailPieChart(SQL)
                SQL = " select Reason,Count(Distinct MDID) MCount from ( Select Hname,m.Id MID,Md.ID MDID, ToothKind,Finished,ReDoKind,TPosition,Hospital.Area,Hospital.Salesman ,md.Remark" _
                    & " 	from Mechanic m join Mdetail md On m.id =md.mid Join Hospital on m.Hname=Hospital.Name  " _
                    & "        Where 1=1 " & strPNormal.Replace("Mechanic", "m").Replace("Mdetail", "md") & "  ) mm  " _
                    & "	join ( select ReasonDept,InterOuterReason.Reason,Pos, ReDoPos.MID,Ename,Dept  from ReDoPos " _
                    & "	join MReason on ReDoPos.MID =MReason.MID " _
                    & "	left join InterOuterReason on MReason.OReasonID=InterOuterReason.id and ReasonKind='外返' " _
                    & "	join ReasonPerson  on ReDoPos.MID =ReasonPerson.RDMID Where 1=1 " & strPRedo & MStr & " ) qq  " _
                    & "	on qq.MID =mm.MID and qq.Pos=mm.TPosition  group by Reason  Order by MCount Desc  "
                SetDetailPieChart(SQL, 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses Offset 30 to raise a slice and Tag to record what the next click does: Nothing or True
    ''' means raise, False means lower. Only one slice stays raised at a time.
    ''' </summary>
    Private Sub PieChart1_ItemClicked(ByVal sender As Object, ByVal e As Nexus.Windows.Forms.PieChart.PieChartItemEventArgs) Handles PieChart1.ItemClicked
        Dim i As Integer = 0

        For i = 0 To PieChart1.Items.Count - 1
            ' Any other slice that is currently raised is lowered and tagged True, so its next
            ' click raises it again.
            If PieChart1.Items(i).Offset = 30 And e.Item.Text <> PieChart1.Items(i).Text Then
                ' Move down
                PieChart1.Items(i).Offset = Math.Max(0, PieChart1.Items(i).Offset - 30)
                PieChart1.Items(i).Tag = True
            End If
        Next

        ' A first click (Tag Nothing) or a slice tagged True is raised and its detail charts are
        ' loaded. Clicking the raised slice again only lowers it and leaves the detail charts
        ' showing its data.
        If IsNothing(e.Item.Tag) Or e.Item.Tag = True Then
            e.Item.Offset += 30
            e.Item.Tag = False
            setDetailPieChartSQL(e.Item.Text)
        Else
            ' Move down
            e.Item.Offset = Math.Max(0, e.Item.Offset - 30)
            e.Item.Tag = True
        End If
    End Sub

    Private Sub PieChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PieChart1.Click

    End Sub
End Class
