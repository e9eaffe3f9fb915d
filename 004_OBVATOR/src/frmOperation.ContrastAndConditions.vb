' The partial form builds SQL filter text from its checkboxes and combo boxes, fills the filter
' combo boxes from the database, and lays out a per-customer tooth-kind statistics grid in
' dgwDetail. clsCusMP collects the checked customers from tvCustom through the recursive
' GetTreeLeafNode and appends status, try-in, region and operator conditions. It then runs two
' queries: one reads the distinct ToothKind values into listContrastCols to shape the grid's
' columns, and the other, a grouped count and price sum, goes to CusMPResult to fill the cells.
' SetSearchT has to run before these queries because it sets strDateKind and strJoin from the date
' pickers and the time-kind choice. PublicContenStr builds a similar condition string against the
' alias m, and EscapeSqlText doubles the quotes in user text placed inside SQL literals.
Partial Public Class frmOperation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, so O'Neil becomes
    ''' O''Neil. A Nothing value yields an empty string instead of throwing.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Private Function clsCusMP()
        '**************************
        '功能：品种客户统计结构
        '***************************
        Dim strSQL As String
        Dim strTry As String = ""
        Dim lngI As Integer
        Dim strCOn As String = ""
        ' Passed to CusMPResult as intCols, the count of fixed leading grid columns (customer and
        ' amount) before the first tooth-kind column.
        Dim intCount As Integer = 2
        Dim strMOn As String = ""
        Dim intI As Integer = 0

        Dim sdTableS As DataTable
        Dim sdcolS As DataColumn

        '所选客户：客户树中勾选的医院
        For Each nodeCustom As TreeNode In tvCustom.Nodes
            ' Each root gives the quoted, comma-joined names of its checked leaves. A root with
            ' none gives "" and is skipped, so the IN list never gets an empty item or a doubled
            ' comma.
            Dim strLeaf As String = GetTreeLeafNode(nodeCustom)
            If strLeaf <> "" Then strCOn &= IIf(strCOn = "", "", ",") & strLeaf
        Next
        If strCOn = "" Then
            MsgBox("请选择客户！")
            Exit Function
        End If
        ' One less than the chosen customers, so the grid below gets a row for each and one for
        ' the totals.
        intI = strCOn.Split(","c).Length - 1
        ' Cleared before reuse because its order sets the grid column of each tooth kind, and
        ' CusMPResult finds columns by index in this list.
        listContrastCols.Clear()
        sdTableS = New DataTable
        sdcolS = New DataColumn

        ' strMOn and strTry both end up ANDed in the same Mechanic WHERE clause, so it does not
        ' matter which string a condition joins. With only first-time orders checked, Finished<4
        ' applies; with only redo checked, Finished>=4 applies, plus ReDoKind when cboReDoKind
        ' names a kind; with both checked, the two cases are ORed. With neither checked, no
        ' condition is added.
        If chkReDo.Checked = False And chkFirst.Checked = True Then
            strMOn = strMOn & " and Mechanic.Finished<4"
        ElseIf chkReDo.Checked = True And chkFirst.Checked = False Then '选择重做和返修
            strMOn = strMOn & " and Mechanic.Finished>=4"
            If cboReDoKind.Text = "返修" Then
                strTry = strTry & " and ReDoKind=0"
            ElseIf cboReDoKind.Text = "重做" Then
                strTry = strTry & " and ReDoKind=1"
            End If
        ElseIf chkFirst.Checked = True And chkReDo.Checked = True Then
            strTry = strTry & " and ( Mechanic.Finished<4 "
            If cboReDoKind.Text = "返修" Then
                strTry = strTry & " or ( Mechanic.Finished>=4 and ReDoKind=0 ) ) "
            ElseIf cboReDoKind.Text = "重做" Then
                strTry = strTry & " or ( Mechanic.Finished>=4 and ReDoKind=1 ) ) "
            Else
                strTry = strTry & " or Mechanic.Finished>=4 ) "
            End If
        End If
        ' This pair, and the pairs after it, filter only when exactly one box of the pair is
        ' checked; with both or neither checked, the field stays unfiltered.
        If chkCancel.Checked = False And chkNormal.Checked = True Then
            strMOn = strMOn & " and isnull(Mechanic.IsCancel,0)=0"
        ElseIf chkCancel.Checked = True And chkNormal.Checked = False Then
            strMOn = strMOn & " and Mechanic.IsCancel=1"
        End If
        If chkFinished.Checked = False And chkUnFinished.Checked = True Then
            ' Finished values 1 and 5 count as finished here, and every other value counts as
            ' unfinished.
            strMOn = strMOn & " and (Mechanic.Finished<>1 and  Mechanic.Finished<>5)"
        ElseIf chkFinished.Checked = True And chkUnFinished.Checked = False Then
            strMOn = strMOn & " and (Mechanic.Finished=1 or  Mechanic.Finished=5)"
        End If
        If chkFree.Checked = False And chkCharge.Checked = True Then
            strMOn = strMOn & " and isfree=0"
        ElseIf chkFree.Checked = True And chkCharge.Checked = False Then
            strMOn = strMOn & " and isfree=1"
        End If

        ' With StartNewTry off the load leaves both try-in boxes hidden and checked; they add nothing
        ' then.
        If chkFirstTry.Checked = True And chkTry.Checked = False Then
            strTry = strTry & "  and Isnull(Mechanic.IsPersonal,0)=1 "
        ElseIf chkFirstTry.Checked = False And chkTry.Checked = True Then
            strTry = strTry & " and Isnull(Mechanic.IsPersonal,0)>1 "
        ElseIf StartNewTry > 0 And chkFirstTry.Checked = True And chkTry.Checked = True Then
            strTry = strTry & " and Mechanic.TryState>0 "
        End If
        ' The checked stage boxes become one ORed TryState list. For example, chkBefore and
        ' chkReturn give "And ( Mechanic.TryState=1 Or Mechanic.TryState=3 )"; with no box
        ' checked, nothing is added.
        If pnlTry.Enabled = True Then
            Dim strTryListTemp As String = ""
            If chkBefore.Checked = True Then
                If strTryListTemp = "" Then
                    strTryListTemp = " Mechanic.TryState=1  "
                Else
                    strTryListTemp = strTryListTemp & " Or Mechanic.TryState=1  "
                End If
            End If
            If chkmid.Checked = True Then
                If strTryListTemp = "" Then
                    strTryListTemp = "  Mechanic.TryState=2  "
                Else
                    strTryListTemp = strTryListTemp & " Or Mechanic.TryState=2  "
                End If
            End If
            If chkReturn.Checked = True Then
                If strTryListTemp = "" Then
                    strTryListTemp = "  Mechanic.TryState=3  "
                Else
                    strTryListTemp = strTryListTemp & " Or Mechanic.TryState=3  "
                End If
            End If
            If strTryListTemp <> "" Then
                strTry = strTry & " And (" & strTryListTemp & ") "
            End If
        End If
        If (Me.cboCountry.Text <> "") Then
            strMOn = strMOn & " and Mechanic.HName in (select name from hospital where HCountry='" & EscapeSqlText(Me.cboCountry.Text) & "')"
        End If
        If cboFacKind.Text.Trim() <> vbNullString Then
            strMOn = strMOn & " And Mechanic.Prokind ='" & EscapeSqlText(Me.cboFacKind.Text) & "' "
        End If
        If Me.cboOperator.Text.Trim <> vbNullString And Trim(Me.cboOperator.Text) <> "全部" Then
            strMOn = strMOn & " And Mechanic.SendMan ='" & EscapeSqlText(Me.cboOperator.Text) & "' "
        End If

        ' Province, city and county are gathered into one EXISTS against Hospital, matched on the
        ' order's HName, so any mix of the three narrows the result together.
        If cboArea1.Text.Trim <> vbNullString Or cboCity.Text.Trim <> vbNullString Or cboCounty.Text.Trim <> vbNullString Then
            Dim strPTemp As String = ""
            If cboArea1.Text.Trim <> vbNullString Then
                strPTemp = strPTemp & " and Hospital.Province='" & EscapeSqlText(cboArea1.Text.Trim) & "'"
            End If
            If cboCity.Text.Trim <> vbNullString Then
                strPTemp = strPTemp & " and Hospital.City='" & EscapeSqlText(cboCity.Text.Trim) & "'"
            End If
            If cboCounty.Text.Trim <> vbNullString Then
                strPTemp = strPTemp & " and Hospital.County='" & EscapeSqlText(cboCounty.Text.Trim) & "'"
            End If
            If strPTemp <> vbNullString Then
                strMOn = strMOn & " And exists (Select ID from Hospital Where ID>0 and Mechanic.hname =Hospital.Name " & strPTemp & " ) "
            End If

        End If

        ' Tooth kinds of detail rows with TPosition from 11 to 69 (both bounds exclusive) on the
        ' filtered orders; each distinct kind becomes one grid column. strDateKind comes from
        ' SetSearchT.
        strSQL = "select Distinct MDetail.ToothKind  from ( select id " & _
                   "from Mechanic " & _
                   "Where " & strDateKind & " and Mechanic.HName in (" & strCOn & ") " & strMOn & strTry & " ) Mechanic join MDetail " & _
                   "on Mechanic.ID=MDetail.MID and MDetail.TPosition>10 and MDetail.TPosition<70 "

        ' The wait window is shown and DoEvents lets it paint before the blocking query; it is
        ' closed only after the grid is rebuilt.
        Dim FrmDotS As New frmShowMSG
        FrmDotS.tmrClose.Enabled = True
        FrmDotS.strInfo = "正在检索，请稍候……"
        FrmDotS.Show()
        System.Windows.Forms.Application.DoEvents()
        ResultToArrayList(listContrastCols, strSQL)
        ' With no tooth kinds, the method leaves before the grid is cleared, so the grid keeps its
        ' earlier contents.
        If listContrastCols.Count <= 0 Then
            Exit Function
        End If
        ' This query only shapes the table: two empty text columns for customer and amount, and
        ' "top intI + 2" rows, one per chosen customer and one for the totals.
        sdTableS = DataS("select top " & intI + 2 & " '' '单位','' '金额' from mechanic  ")
        System.GC.Collect()

        '添加列

        For lngI = 0 To listContrastCols.Count - 1
            sdcolS = New DataColumn
            sdcolS.ColumnName = CType(listContrastCols(lngI), String)
            sdcolS.DataType = Type.GetType("System.Decimal")
            sdTableS.Columns.Add(sdcolS)
        Next
        System.GC.Collect()
        ' The search's own columns (SetResultColumns) go first, so the grid holds only this table's.
        dgwDetail.Columns.Clear()
        dgwDetail.DataSource = sdTableS
        sdTableS = Nothing

        ' Widths are set only when the column count is the 2 fixed columns plus one per kind.
        ' Sorting is turned off so users cannot reorder the rows and move the totals row from last
        ' place.
        If dgwDetail.Columns.Count = listContrastCols.Count + 2 Then
            dgwDetail.Columns(0).Width = 150

            dgwDetail.Columns(1).Width = 100
            For lngI = 2 To dgwDetail.Columns.Count - 1
                dgwDetail.Columns(lngI).Width = 35
            Next
            For lngI = 0 To dgwDetail.Columns.Count - 1

                dgwDetail.Columns(lngI).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End If


        System.GC.Collect()
        FrmDotS.tmrClose.Enabled = False
        FrmDotS.Close()
        System.Windows.Forms.Application.DoEvents()

        ' Per customer and tooth kind, this counts the detail rows and sums Price under the same
        ' filters. Ordering by HName keeps each customer's rows together, which CusMPResult needs
        ' to detect when the customer changes.
        strSQL = "select count(MDetail.ID),sum(Price),MDetail.ToothKind,Mechanic.HName  from ( Select id ,HName from Mechanic " & _
                  "Where " & strDateKind & " and Mechanic.HName in (" & strCOn & ") " & strMOn & strTry & ") Mechanic " & _
                   " join  MDetail " & _
                  "on Mechanic.ID=MDetail.MID and MDetail.TPosition>10 and MDetail.TPosition<70 "
        strSQL = strSQL & " group by Mechanic.HName,MDetail.ToothKind order by Mechanic.HName"


        ' intI + 2 matches the row count of the shaping query. With three customers, intI is 2 and
        ' the grid has 4 rows: three for customers and one for the totals.
        CusMPResult(strSQL, intCount, intI + 2)
    End Function

    ''' <summary>
    ''' Walks the grouped rows (count, price sum, tooth kind, customer) in order and writes one grid
    ''' row per customer: the name in column 0, the summed price in column 1, and each count under
    ''' its tooth-kind column offset by intCols. objListTemp keeps the per-kind totals for the final
    ''' row.
    ''' </summary>
    Private Function CusMPResult(ByVal strSQL As String, Optional ByVal intCols As Integer = 2, Optional ByVal Rows As Integer = 0)
        Dim rstT As New ADODB.Recordset
        Dim stTemp As String
        Dim lngI As Integer
        Dim TotalCount As Decimal = 0
        Dim CountK As Integer = 0
        Dim ToothCount As Decimal = 0
        Dim sdTable As DataTable = New DataTable
        Dim objListTemp As ArrayList = New ArrayList
        ' Holds one running total per tooth kind, in the same order as listContrastCols.
        For lngI = 0 To listContrastCols.Count - 1
            objListTemp.Add(0)
        Next

        sdTable = DataS(strSQL)

        ' Worked example with rows (A, X, 2, 100), (A, Y, 1, 50), (B, X, 3, 90). Row 0 becomes A,
        ' 150, X=2, Y=1; row 1 becomes B, 90, X=3; the totals row becomes 240, X=5, Y=1.
        If sdTable.Rows.Count > 0 Then

            ' The first customer seeds the name being tracked. Names are compared in upper case,
            ' so names that differ only in case merge into one grid row.
            stTemp = sdTable.Rows(0).Item(3)
            For lngI = 0 To sdTable.Rows.Count - 1
                ' On a change of customer, the finished customer's row is written, its amount is
                ' added to TotalCount, and ToothCount restarts from the current row's price sum.
                If stTemp.ToUpper <> sdTable.Rows(lngI).Item(3).ToString.ToUpper Then
                    dgwDetail.Rows(CountK).Cells(0).Value = stTemp
                    dgwDetail.Rows(CountK).Cells(1).Value = ToothCount

                    CountK = CountK + 1
                    stTemp = sdTable.Rows(lngI).Item(3)
                    TotalCount += ToothCount
                    ToothCount = sdTable.Rows(lngI).Item(1)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    ToothCount += sdTable.Rows(lngI).Item(1)
                End If
                ' A kind missing from listContrastCols gets no count cell, but its price was
                ' already added to ToothCount above.
                If listContrastCols.IndexOf(sdTable.Rows(lngI).Item(2)) >= 0 Then

                    dgwDetail.Rows(CountK).Cells(listContrastCols.IndexOf(sdTable.Rows(lngI).Item(2)) + intCols).Value = sdTable.Rows(lngI).Item(0)
                    objListTemp(listContrastCols.IndexOf(sdTable.Rows(lngI).Item(2))) = objListTemp(listContrastCols.IndexOf(sdTable.Rows(lngI).Item(2))) + sdTable.Rows(lngI).Item(0)
                End If
            Next
            dgwDetail.Rows(CountK).Cells(0).Value = stTemp
            dgwDetail.Rows(CountK).Cells(1).Value = ToothCount
            TotalCount += ToothCount
            CountK = CountK + 1
        End If
        ' The totals row is written even when the query returns nothing; it then lands in row 0
        ' with zero amounts.
        dgwDetail.Rows(CountK).Cells(0).Value = "合计："
        dgwDetail.Rows(CountK).Cells(1).Value = TotalCount
        For lngI = 0 To objListTemp.Count - 1

            dgwDetail.Rows(CountK).Cells(lngI + intCols).Value = objListTemp(lngI)
        Next
    End Function

    Private Function getCountry()
        Dim strSQL As String
        ' Lists the distinct non-empty countries in cboCountry. clsCusMP and PublicContenStr turn
        ' the chosen country into an HName subquery.
        strSQL = "select Distinct HCountry from Hospital where HCountry<>''"
        ResultToCBO(Me.cboCountry, strSQL, 0)
    End Function

    Private Function getArea()
        Dim strSQL As String = ""
        strSQL = "select distinct Area from Hospital"
        ' gUserPurview must be at least 30 characters long or Substring throws. Any value other
        ' than 1 at index 29 adds IsVip<>1.
        If gUserPurview.Substring(29, 1) = 1 Then
            '权限位 "0,无查VIP医院的权限;1,有查VIP医院的权限"
        Else
            strSQL = strSQL & " where IsVip<>1"
        End If
        strSQL = strSQL & " order by Area"
        ResultToCBO(Me.cboArea, strSQL, 0)
    End Function

    Private Function getOperator()
        ' The selected salesman filters Mechanic.SendMan in both condition builders, and "全部" or
        ' blank adds no filter.
        Dim strSQL As String = " Select distinct Salesman " & _
                    "from hospital where salesman<>'' "
        ResultToCBO(Me.cboOperator, strSQL, 0)
    End Function

    Private Function getMQuality()
        Dim strSQL As String = ""
        ' Quality values come from SystemSet rows of kind MQuality. PublicContenStr matches the
        ' chosen value against m.MQuality, and "全部" means no filter.
        strSQL = "select Value1 from SystemSet where kind='MQuality'"
        ResultToCBO(Me.cboMQuality, strSQL, 0)
    End Function

    Private Function getFacKind()
        ' The distinct ProKind values of Mechanic fill cboFacKind, which filters on the same
        ' column.
        Dim strSQL As String = " Select Distinct ProKind " & _
                   "From Mechanic "
        ResultToCBO(Me.cboFacKind, strSQL, 0)
    End Function

    Private Function SetSearchT()
        '***************************
        '设置搜索表，和日期的间隔
        '****************************
        IsDateChanging = True
        ' The suffixes :00 and :59 make the range cover the whole start minute and the whole end
        ' minute.
        datStart = getDateAndTime(modGlobalFunction.[getType].type_DateMinute, dtpStart.Value, 1) & ":00"
        datEnd = getDateAndTime(modGlobalFunction.[getType].type_DateMinute, dtpEnd.Value, 1) & ":59"

        ' The index picks which Mechanic date column is filtered. Any other index leaves strDateK
        ' as it was before.
        If cboTimeKind.SelectedIndex = 0 Then
            strDateK = " Mechanic.AcceptDate"
        ElseIf cboTimeKind.SelectedIndex = 1 Then
            strDateK = " Mechanic.DeliverDate"
        ElseIf cboTimeKind.SelectedIndex = 2 Then
            strDateK = " Mechanic.FinishDate"
        ElseIf cboTimeKind.SelectedIndex = 3 Then
            strDateK = " Mechanic.SendTime"
        End If
        ' An inclusive range with gDatePar around each date literal. The clsCusMP queries use it
        ' as their first WHERE term.
        strDateKind = strDateK & ">=" & gDatePar & datStart & gDatePar & " and " & strDateK & "<=" & gDatePar & datEnd & gDatePar
        ' Joins the details to an outer alias aa, keeping TPosition from 11 to 69. With chkIntry
        ' checked, orders whose IsPersonal is 1 or more contribute only details with a non-zero
        ' Price, while orders with IsPersonal 0 contribute all their details.
        If chkIntry.Checked = False Then
            strJoin = " Join ( select * " & _
               "from MDetail md " & _
               " where  md.TPosition>10 and md.TPosition<70 ) md " & _
            " ON aa.ID=md.MID "
        Else
            strJoin = " Join ( select * " & _
                "from MDetail md   " & _
                "where Price <>0 and MID in(Select ID from Mechanic " & _
                "where isnull(IsPersonal,0)>=1 )and " & _
                " md.TPosition>10 and md.TPosition<70     " & _
                " union   select * from MDetail md   " & _
                " where MID in(Select ID from Mechanic " & _
                "where ISNULL(IsPersonal ,0)=0) and " & _
                " md.TPosition>10 and md.TPosition<70 ) md " & _
             " ON aa.ID=md.MID "
        End If

        IsDateChanging = False

    End Function

    Private Function searchProOrCli()
        Call getProClassOrArea()
    End Function

    Private Function getProClassOrArea()


        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Works depth-first. A checked leaf returns its quoted, escaped text, and an unchecked leaf
    ''' returns "". An inner node joins the non-empty results of its children with commas, and its
    ''' own check state is ignored. For example, leaves A (checked), B (unchecked) and C (checked)
    ''' give 'A','C'.
    ''' </summary>
    Private Function GetTreeLeafNode(ByVal Node As TreeNode)
        Dim i As Integer
        Dim strTemp As String = ""
        Dim strTemp1 As String = ""
        If Node.Nodes.Count > 0 Then
            For i = 0 To Node.Nodes.Count - 1
                strTemp1 = GetTreeLeafNode(Node.Nodes(i)) '自身递归调用
                If strTemp1 <> "" Then
                    If strTemp = "" Then
                        strTemp = strTemp1
                    Else
                        strTemp = strTemp & "," & strTemp1
                    End If
                End If
            Next
        Else
            If Node.Checked = True Then
                strTemp = "'" & EscapeSqlText(Node.Text) & "'"
            End If

        End If
        Return strTemp
    End Function

    ''' <summary>
    ''' A TabKind page above 0 reads tvSB, and page 0 reads tvCustom. A checked first tvSB root
    ''' returns "" at once, the same result as choosing nothing.
    ''' </summary>
    Private Function GetContenStr()
        Dim i As Integer = 0
        Dim strTemp As String = ""
        Dim strTemp1 As String = ""
        If TabKind.SelectedIndex > 0 Then
            If tvSB.Nodes(0).Checked = True Then Return ""
            For i = 0 To tvSB.Nodes.Count - 1
                strTemp1 = GetTreeLeafNode(tvSB.Nodes(i))
                If strTemp1 <> "" Then
                    If strTemp = "" Then
                        strTemp = GetTreeLeafNode(tvSB.Nodes(i))
                    Else
                        strTemp = strTemp & "," & GetTreeLeafNode(tvSB.Nodes(i))
                    End If
                End If
            Next
        Else
            For i = 0 To tvCustom.Nodes.Count - 1
                strTemp1 = GetTreeLeafNode(tvCustom.Nodes(i))
                If strTemp1 <> "" Then
                    If strTemp = "" Then
                        strTemp = GetTreeLeafNode(tvCustom.Nodes(i))
                    Else
                        strTemp = strTemp & "," & GetTreeLeafNode(tvCustom.Nodes(i))
                    End If
                End If
            Next
        End If

        Return strTemp
    End Function

    ''' <summary>
    ''' Builds conditions against the alias m, each starting with " and", so the result can follow
    ''' an existing WHERE. Compared with clsCusMP, it adds the VIP exclusion, the area and quality
    ''' filters, and the getQueryLimitMID limit.
    ''' </summary>
    Private Function PublicContenStr()
        Dim strStateL As String
        strStateL = ""
        If gUserPurview.Substring(29, 1) = 1 Then

        Else
            strStateL = strStateL & " and hname not in (select name from hospital where isvip=1) "
        End If
        If chkReDo.Checked = False And chkFirst.Checked = True Then
            strStateL = strStateL & " and m.Finished<4"
        ElseIf chkReDo.Checked = True And chkFirst.Checked = False Then '选择重做和返修
            strStateL = strStateL & " and m.Finished>=4"
            If cboReDoKind.Text = "返修" Then
                strStateL = strStateL & " and ReDoKind=0"
            ElseIf cboReDoKind.Text = "重做" Then
                strStateL = strStateL & " and ReDoKind=1"
            End If
        ElseIf chkFirst.Checked = True And chkReDo.Checked = True Then
            strStateL = strStateL & " and ( m.Finished<4 "
            If cboReDoKind.Text = "返修" Then
                strStateL = strStateL & " or ( m.Finished>=4 and ReDoKind=0 ) ) "
            ElseIf cboReDoKind.Text = "重做" Then
                strStateL = strStateL & " or ( m.Finished>=4 and ReDoKind=1 ) ) "
            Else
                strStateL = strStateL & " or m.Finished>=4 ) "
            End If
        End If
        If chkCancel.Checked = False And chkNormal.Checked = True Then
            strStateL = strStateL & " and isnull(m.IsCancel,0)=0"
        ElseIf chkCancel.Checked = True And chkNormal.Checked = False Then
            strStateL = strStateL & " and m.IsCancel=1"
        End If
        If chkFinished.Checked = False And chkUnFinished.Checked = True Then
            strStateL = strStateL & " and (m.Finished<>1 and  m.Finished<>5)"
        ElseIf chkFinished.Checked = True And chkUnFinished.Checked = False Then
            strStateL = strStateL & " and (m.Finished=1 or  m.Finished=5)"
        End If
        If chkFree.Checked = False And chkCharge.Checked = True Then
            strStateL = strStateL & " and m.isfree=0"
        ElseIf chkFree.Checked = True And chkCharge.Checked = False Then
            strStateL = strStateL & " and m.isfree=1"
        End If

        '试模状态
        Dim StrTryState As String = ""
        ' With StartNewTry positive, try-in is filtered by IsPersonal; otherwise the TryState list
        ' below is used, with chkFirst adding TryState=0.
        If StartNewTry > 0 Then
            If chkFirstTry.Checked = True And chkTry.Checked = False Then
                strStateL = strStateL & "  and Isnull(IsPersonal,0)=1 "
            ElseIf chkFirstTry.Checked = False And chkTry.Checked = True Then
                strStateL = strStateL & " and Isnull(IsPersonal,0)>1 "
            ElseIf chkFirstTry.Checked = True And chkTry.Checked = True Then
                strStateL = strStateL & " and  Isnull(IsPersonal,0)>=1 "
            End If
            If chkFirst.Checked = True Then
                strStateL = strStateL & " and  Isnull(IsPersonal,0)<=1 "
            End If


        Else
            ' The second branch runs whenever any stage box is checked. For example, chkFirst with
            ' chkmid gives "And ( TryState=0 Or TryState=2 )", while chkFirst alone gives " and
            ' TryState=0".
            If chkFirst.Checked = True And chkBefore.Checked = False And chkmid.Checked = False And chkReturn.Checked = False Then
                strStateL = strStateL & " and TryState=0"
            ElseIf (chkFirst.Checked = False Or chkFirst.Checked = True) And (chkBefore.Checked = True Or chkmid.Checked = True Or chkReturn.Checked = True) Then
                Dim strTryListTemp As String = ""
                If chkFirst.Checked = True Then
                    strTryListTemp = " TryState=0  "
                End If
                If chkBefore.Checked = True Then
                    If strTryListTemp = "" Then
                        strTryListTemp = " TryState=1  "
                    Else
                        strTryListTemp = strTryListTemp & " Or TryState=1  "
                    End If
                End If
                If chkmid.Checked = True Then
                    If strTryListTemp = "" Then
                        strTryListTemp = "  TryState=2  "
                    Else
                        strTryListTemp = strTryListTemp & " Or TryState=2  "
                    End If
                End If
                If chkReturn.Checked = True Then
                    If strTryListTemp = "" Then
                        strTryListTemp = "  TryState=3  "
                    Else
                        strTryListTemp = strTryListTemp & " Or TryState=3  "
                    End If
                End If
                If strTryListTemp <> "" Then
                    strStateL = strStateL & " And (" & strTryListTemp & ") "
                End If
            End If
        End If

        If (Me.cboCountry.Text <> "") Then
            strStateL = strStateL & " and m.HName in (select name from hospital where HCountry='" & EscapeSqlText(Me.cboCountry.Text) & "')"
        End If
        If cboFacKind.Text.Trim() <> vbNullString Then
            strStateL = strStateL & " And m.Prokind ='" & EscapeSqlText(Me.cboFacKind.Text) & "' "
        End If
        If Me.cboOperator.Text.Trim <> vbNullString And Trim(Me.cboOperator.Text) <> "全部" Then
            strStateL = strStateL & " And m.SendMan ='" & EscapeSqlText(Me.cboOperator.Text) & "' "
        End If
        If Me.cboArea.Text.Trim() <> vbNullString Then
            strStateL = strStateL & " and m.HName in (select name from hospital where Area='" & EscapeSqlText(Me.cboArea.Text) & "')"
        End If
        If cboArea1.Text.Trim <> vbNullString Or cboCity.Text.Trim <> vbNullString Or cboCounty.Text.Trim <> vbNullString Then
            Dim strPTemp As String = ""
            If cboArea1.Text.Trim <> vbNullString Then
                strPTemp = strPTemp & " and Hospital.Province='" & EscapeSqlText(cboArea1.Text.Trim) & "'"
            End If
            If cboCity.Text.Trim <> vbNullString Then
                strPTemp = strPTemp & " and Hospital.City='" & EscapeSqlText(cboCity.Text.Trim) & "'"
            End If
            If cboCounty.Text.Trim <> vbNullString Then
                strPTemp = strPTemp & " and Hospital.County='" & EscapeSqlText(cboCounty.Text.Trim) & "'"
            End If
            If strPTemp <> vbNullString Then
                strStateL = strStateL & " And exists (Select ID from Hospital Where ID>0 and m.hname =Hospital.Name " & strPTemp & " ) "
            End If

        End If
        If Me.cboMQuality.Text.Trim <> vbNullString And Trim(Me.cboMQuality.Text) <> "全部" Then
            strStateL = strStateL & " And m.MQuality='" & EscapeSqlText(Me.cboMQuality.Text) & "' "
        End If
        ' Replace is case-sensitive, so only the exact text "Mechanic.id" is renamed to the m
        ' alias.
        strStateL = strStateL & getQueryLimitMID().Replace("Mechanic.id", "m.id")
        PublicContenStr = strStateL
    End Function


End Class
