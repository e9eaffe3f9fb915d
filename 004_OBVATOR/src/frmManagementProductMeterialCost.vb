''' <summary>
''' Builds a material-cost report for products processed within a date range. A checkable tree of
''' first kind, second kind and product names chooses the products, and the analysis button fills a
''' summary grid grouped by product, by kind or by first kind. For each product, the cost of every
''' material mapped to it in SystemSet is estimated from outbound Sale/detail rows and nearby
''' MaterialLeft stocktakes. That cost is then split among all products sharing the material, in
''' proportion to their counts. The parallel lists lstKind, lstToothKind and lstNum, with datStart
''' and datEnd, are state written during Search and read by the cost functions and the detail click
''' handler, so an analysis must run before a detail click gives matching results. Clicking the
''' detail column of a summary row fills an order grid and a material outbound grid for the products
''' behind that row.
''' </summary>
Public Class frmManagementProductMeterialCost

    ''' <summary>
    ''' Day bounds of the last analysis, kept as SQL date literals; the detail grids reuse them so
    ''' their rows cover the same range as the summary.
    ''' </summary>
    Dim datStart As String
    Dim datEnd As String
    ''' <summary>
    ''' Parallel lists indexed together: each position is one product row of the current result,
    ''' holding its kind or first-kind label, its product name and its processed count. Rows of one
    ''' label are adjacent because the source query orders by FirstKind and Kind, which lets callers
    ''' scan forward from IndexOf until the label changes.
    ''' </summary>
    Dim lstKind As New ArrayList
    Dim lstToothKind As New ArrayList
    Dim lstNum As New ArrayList
    ''' <summary>
    ''' Fills the tree with three levels: first kind, then second kind, then product name, each
    ''' level added in the row order of its query.
    ''' </summary>
    Private Sub getProductTree()

        Dim strSQL As String = ""
        Dim intI As Integer
        Dim intJ As Integer
        Dim intK As Integer
        Dim dtKind As New DataTable
        Dim dtProduct As New DataTable
        Dim dtNumber As New DataTable
        tvProduct.Nodes.Clear()

        strSQL = "select FirstKindName,ID from FirstKind "
        ' A synthetic first-kind row with ID 0 is added only when some product lacks kind text or
        ' KindID; its label is matched by text further down.
        If CDbl(GetFirstRecord("Select Count(ID) from Product Where Kind='' or kind is null or Isnull(KindID,0)=0 ", 1, 0)) > 0 Then
            strSQL = strSQL & " Union Select '" & "未定义大类" & "',0 "
        End If
        ' A second synthetic row appears only when at least one product is marked invalid.
        If CDbl(GetFirstRecord("Select Count(ID) from Product Where IsInvalid=1 ", 1, 0)) > 0 Then
            strSQL = strSQL & " Union Select '" & "作废大类" & "',0 "
        End If

        Try
            dtKind = DataS(strSQL)
            For intI = 0 To dtKind.Rows.Count - 1
                tvProduct.Nodes.Add(dtKind.Rows(intI).Item(0))
                ' Synthetic labels are recognised by text. The undefined node lists the distinct
                ' kind texts (empty when null) of valid products missing kind text or KindID, the
                ' voided node gets one child with the same label, and any other node lists the
                ' SecondKind names of its FirstKind ID.
                If dtKind.Rows(intI).Item(0) = "未定义大类" Then
                    strSQL = "select distinct Isnull(kind,'') kind from product where IsInvalid<>1 And (Kind='' or kind is null or Isnull(KindID,0)=0) order by  kind"
                ElseIf dtKind.Rows(intI).Item(0) = "作废大类" Then
                    strSQL = " Select '" & "作废大类" & "' "
                Else
                    strSQL = "select isnull(KindName,'') KindName from SecondKind where FirstKindID=" & dtKind.Rows(intI).Item(1)
                End If
                dtProduct = DataS(strSQL)
                For intJ = 0 To dtProduct.Rows.Count - 1
                    tvProduct.Nodes(intI).Nodes.Add(dtProduct.Rows(intJ).Item(0))
                    ' A second-level node carrying the voided label receives every invalid product
                    ' name; other second-level nodes receive valid products whose kind text equals
                    ' the node text.
                    If dtProduct.Rows(intJ).Item(0) = "作废大类" Then
                        strSQL = "select distinct Name from product where IsInvalid=1 order by Name"
                    Else
                        strSQL = "select distinct Name from product where IsInvalid<>1 and kind ='" & EscapeSql(dtProduct.Rows(intJ).Item(0)) & "'  order by Name"
                    End If
                    dtNumber = DataS(strSQL)

                    For intK = 0 To dtNumber.Rows.Count - 1
                        ' Node indexes equal row indexes because each collection starts empty and
                        ' is filled in row order.
                        tvProduct.Nodes(intI).Nodes(intJ).Nodes.Add(dtNumber.Rows(intK).Item(0))
                    Next
                Next
            Next
            tvProduct.Nodes.Item(0).Expand()

        Catch ex As Exception
            ' The three loop counters show which first-kind, kind and product row was being
            ' handled when the error was raised.
            MsgBox(intI & "," & intJ & "," & intK & "；" & ex.Message)
            WriteErrLogFile("frmManagementProductMeterialCost", "getProductTree", ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Joins the checked leaves of every top-level branch into a comma-separated list of quoted,
    ''' escaped names for an SQL IN clause; checked leaves Crown and O'Neil give 'Crown','O''Neil'.
    ''' An empty result means nothing is checked, and the queries then drop the product filter.
    ''' </summary>
    Private Function GetContenStr()
        Dim iCount As Integer = 0
        Dim strSelect As String = ""
        For iCount = 0 To tvProduct.Nodes.Count - 1
            Dim strNode As String = GetTreeLeafNode(tvProduct.Nodes(iCount))
            If strNode = "" Then Continue For
            If strSelect = "" Then
                strSelect = strNode
            Else
                strSelect &= "," & strNode

            End If
        Next
        Return strSelect

    End Function

    ''' <summary>
    ''' Recursively gathers checked leaves beneath a node. The Checked state of nodes that have
    ''' children is ignored, so any childless node, including a second-level kind without products,
    ''' counts as a leaf and contributes its own text.
    ''' </summary>
    Private Function GetTreeLeafNode(ByVal Node As TreeNode)
        Dim intI As Integer
        Dim strNodes As String = ""
        Dim strNode As String = ""
        If Node.Nodes.Count > 0 Then    '有子节点
            For intI = 0 To Node.Nodes.Count - 1
                strNode = GetTreeLeafNode(Node.Nodes(intI))
                If strNode <> "" Then
                    If strNodes = "" Then
                        strNodes = strNode
                    Else
                        strNodes = strNodes & "," & strNode
                    End If

                End If
            Next
        Else
            If Node.Checked Then
                strNodes = "'" & EscapeSql(Node.Text) & "'"
            End If
        End If
        Return strNodes
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; Convert.ToString turns
    ''' Nothing and DBNull into an empty string.
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Reruns the summary query built in Search with md.toothkind added to the select and group by,
    ''' so each row is one product inside its label, and refills the three parallel lists. In
    ''' first-kind mode the select has no kind column, so p.Kind and md.toothkind are both inserted
    ''' after FirstKind; in kind mode every "p.Kind," in the select and group by gets md.toothkind
    ''' appended.
    ''' </summary>
    Private Sub setPubliclst(ByVal strSQL As String)
        If rdbFirstKind.Checked Then
            strSQL = strSQL.Replace(") FirstKind,", ") FirstKind,p.Kind,md.toothkind,")
            strSQL = strSQL.Replace("group by p.Kind,", "group by p.Kind,md.toothkind,")
        End If
        If rdbKind.Checked Then
            strSQL = strSQL.Replace("p.Kind,", "p.Kind,md.toothkind,")
        End If
        Dim dbTempTable As New DataTable
        Dim intI As Integer

        ' The three lists are cleared together so their positions stay aligned.
        lstKind.Clear()
        lstToothKind.Clear()
        lstNum.Clear()
        dbTempTable = DataS(strSQL)
        If dbTempTable.Rows.Count > 0 Then
            For intI = 0 To dbTempTable.Rows.Count - 1
                ' lstKind stores the same label the summary grid shows for the chosen grouping, so
                ' Search and the click handler can find a row's products with IndexOf.
                If rdbFirstKind.Checked Then
                    lstKind.Add(dbTempTable.Rows(intI)("FirstKind"))
                ElseIf rdbKind.Checked Then
                    lstKind.Add(dbTempTable.Rows(intI)("Kind"))
                End If
                lstToothKind.Add(dbTempTable.Rows(intI)("toothkind"))
                lstNum.Add(dbTempTable.Rows(intI)("Num"))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Runs the analysis: builds the grouped query from the checked products, date range, grouping
    ''' option and certificate option, fills the summary grid with price totals and counts, fills
    ''' the parallel lists, then computes material cost and unit cost per grid row through
    ''' getMaterialCost.
    ''' </summary>
    Private Sub Search()
        Dim dbTable As New DataTable
        Dim intI As Integer
        Dim intKInd As Integer
        Dim StrSQL As String = ""
        Dim iKind As Integer = 0
        Dim iMaterialSub As Double = 0.0

        Dim strKind As String = ""
        Dim strTitle As String = ""
        dgvTotal.Rows.Clear()
        dgvFac.Rows.Clear()
        dgvDetail.Rows.Clear()
        ' lstKind is not cleared here; setPubliclst clears and refills it in the kind modes, and
        ' product mode does not read it.
        lstToothKind.Clear()
        lstNum.Clear()

        Dim strContenStr As String = GetContenStr()
        ' The end bound is pushed to the last second of the day so the BETWEEN filter on DoTime
        ' covers the whole end date.
        datStart = dtpStart.Value.ToShortDateString & " 00:00:00"
        datEnd = dtpEnd.Value.ToShortDateString & " 23:59:59"

        ' strKind holds the extra select columns and strTitle the group-by prefix. In first-kind
        ' mode strKind stays empty, but strTitle still groups by p.Kind because the CASE
        ' expression and the ORDER BY refer to Kind.
        If rdbProduct.Checked Then
            strKind = " p.Kind,md.toothkind,"
            strTitle = strKind
            dgvTotal.Columns("小类").Visible = True
            dgvTotal.Columns("义齿产品").Visible = True
        End If
        If rdbKind.Checked Then
            strKind = " p.Kind,"
            strTitle = strKind
            dgvTotal.Columns("小类").Visible = True
            dgvTotal.Columns("义齿产品").Visible = False
        End If
        If rdbFirstKind.Checked Then
            strTitle = "p.Kind,"
            dgvTotal.Columns("小类").Visible = False
            dgvTotal.Columns("义齿产品").Visible = False
        End If

        ' FirstKind is the voided label for invalid products, the undefined label for products
        ' without kind text or KindID, and otherwise the FirstKindName reached through the
        ' SecondKind row whose KindName equals the product kind. Num counts mdetail rows and
        ' SumSub adds their Price. An mdetail row qualifies only when mddetail holds a record for
        ' the same mid and product with DoTime in the range.
        StrSQL = "select (Case When isnull(IsInvalid,0)=1 then '" & "作废大类" & "' " & _
            vbTab & vbTab & vbTab & "when (Kind='' or kind is null or Isnull(KindID,0)=0) then '" & "未定义大类" & "' " & _
            vbTab & vbTab & vbTab & "else (select fk.FirstKindName from SecondKind sk join FirstKind fk on sk.FirstKindID=fk.id Where KindName=Kind) end ) FirstKind, " & _
            vbTab & vbTab & vbTab & strKind & "count(md.mid) Num" & _
            ",sum(md.Price) SumSub " & _
            " from mdetail md join Product P on md.ToothKind=p.Name " & _
            " Where exists (select mid from mddetail dd where DoTime between '" & datStart & "' and '" & datEnd & "' "
        ' With no checked product the IN filter is left out, so every product processed in the
        ' range is reported.
        If strContenStr.Trim <> "" Then StrSQL = StrSQL & " and ProName in (" & strContenStr & ") "
        StrSQL = StrSQL & " and dd.mid=md.mid and md.toothkind=dd.ProName ) "
        If chkOnlyCer.Checked Then
            ' Certificate option: keeps only mdetail rows that have a CertificateMaterial record
            ' for the same mid and product.
            StrSQL = StrSQL & " And exists(Select ID From CertificateMaterial c Where c.mid=md.mid and c.Product=md.ToothKind)"
        End If

        ' IsInvalid and KindID are grouped because the CASE expression uses them. Ordering by
        ' FirstKind and Kind keeps rows of one label adjacent, which the per-label averaging
        ' relies on. In first-kind mode several rows can carry the same first-kind label, one per
        ' kind text.
        StrSQL = StrSQL & " group by " & strTitle & "p.IsInvalid,p.KindID order by FirstKind,Kind "


        dbTable = DataS(StrSQL)
        If dbTable.Rows.Count <= 0 Then
            Exit Sub
        End If

        If dbTable.Rows.Count > 0 Then
            ' Adds all rows in one call and then fills them by index; both cost columns start at 0
            ' until the cost loop.
            dgvTotal.Rows.Add(dbTable.Rows.Count)

            For intI = 0 To dbTable.Rows.Count - 1
                dgvTotal.Rows(intI).Cells("大类").Value = dbTable.Rows(intI)("FirstKind")
                If rdbKind.Checked Then
                    dgvTotal.Rows(intI).Cells("小类").Value = dbTable.Rows(intI)("Kind")
                End If
                If rdbProduct.Checked Then
                    dgvTotal.Rows(intI).Cells("小类").Value = dbTable.Rows(intI)("Kind")
                    dgvTotal.Rows(intI).Cells("义齿产品").Value = dbTable.Rows(intI)("toothkind")
                    ' In product mode each result row is already one product, so the parallel
                    ' lists are filled straight from it.
                    lstToothKind.Add(dbTable.Rows(intI)("toothkind"))
                    lstNum.Add(dbTable.Rows(intI)("Num"))
                End If

                dgvTotal.Rows(intI).Cells("产品售价").Value = dbTable.Rows(intI)("SumSub")
                dgvTotal.Rows(intI).Cells("产品数量").Value = dbTable.Rows(intI)("Num")
                dgvTotal.Rows(intI).Cells("材料成本").Value = 0
                dgvTotal.Rows(intI).Cells("单位成本").Value = 0
            Next
        End If
        ' The kind modes need a per-product breakdown for costing, so the same query is rerun with
        ' the product column added.
        If Not rdbProduct.Checked Then
            setPubliclst(StrSQL)
        End If

        ' Lets the grid paint before the cost loop, which issues several queries per product.
        Application.DoEvents()
        Dim fMaterialSum As Double
        Dim dCost As Double
        For intI = 0 To dgvTotal.Rows.Count - 2
            ' Rows without a numeric count are skipped and keep the zero costs set above.
            If IsNothing(dgvTotal.Rows(intI).Cells("产品数量").Value) Then
                Continue For
            ElseIf IsDBNull(dgvTotal.Rows(intI).Cells("产品数量").Value) Then
                Continue For
            ElseIf Not IsNumeric(dgvTotal.Rows(intI).Cells("产品数量").Value) Then
                Continue For
            End If
            If rdbProduct.Checked Then
                ' Unit cost is the product's allocated material cost divided by its count, so 120
                ' over 40 gives 3; a zero count keeps both costs at 0 and avoids the division.
                If dgvTotal.Rows(intI).Cells("产品数量").Value <> 0 Then
                    fMaterialSum = getMaterialCost(datStart, datEnd, dgvTotal.Rows(intI).Cells("义齿产品").Value)
                    dgvTotal.Rows(intI).Cells("材料成本").Value = Math.Round(fMaterialSum, 4)
                    dgvTotal.Rows(intI).Cells("单位成本").Value = Math.Round(fMaterialSum / (dgvTotal.Rows(intI).Cells("产品数量").Value), 4)
                Else

                    dgvTotal.Rows(intI).Cells("材料成本").Value = 0
                    dgvTotal.Rows(intI).Cells("单位成本").Value = 0
                End If
            ElseIf rdbKind.Checked Or rdbFirstKind.Checked Then
                If rdbKind.Checked Then
                    ' The first list position holding this row's label starts a forward scan that
                    ' stops at the first different label.
                    iKind = lstKind.IndexOf(dgvTotal.Rows(intI).Cells("小类").Value)
                    strKind = Convert.ToString(dgvTotal.Rows(intI).Cells("小类").Value)
                Else
                    iKind = lstKind.IndexOf(dgvTotal.Rows(intI).Cells("大类").Value)
                    strKind = Convert.ToString(dgvTotal.Rows(intI).Cells("大类").Value)
                End If

                intKInd = 0
                iMaterialSub = 0
                dCost = 0
                ' Example: a label with products costing 100 for 50 units and 60 for 20 units sums
                ' to 160, with unit costs 2 and 3; over two products the row shows 80 and 2.5, the
                ' mean per product rather than the total. A product with a zero count still adds
                ' to intKInd but to neither sum.
                For i As Integer = iKind To lstKind.Count - 1
                    If Convert.ToString(lstKind(i)) <> strKind Then
                        Exit For
                    End If
                    intKInd = intKInd + 1

                    '需要总耗材数量
                    If lstNum(i) <> 0 Then
                        fMaterialSum = getMaterialCost(datStart, datEnd, lstToothKind(i))
                        iMaterialSub = iMaterialSub + fMaterialSum
                        dCost = dCost + fMaterialSum / lstNum(i)
                    End If
                Next
                If intKInd > 0 Then
                    dgvTotal.Rows(intI).Cells("材料成本").Value = Math.Round(iMaterialSub / intKInd, 4)
                    dgvTotal.Rows(intI).Cells("单位成本").Value = Math.Round(dCost / intKInd, 4)
                End If
            End If

        Next
    End Sub


    ''' 成本计算思路：24厂材料有很多，每个材料的成本要计算出来。
    ''' 产品材料成本的计算思路：每种耗材成本求出，而这耗材在咱们公司各个部门的细节内。
    ''' 要求一个产品材料成本，必须求出这种产品的所有耗材的成本，这些成本加起来才是产品的成本。
    Private Function getMaterialCost(ByVal strStart As String, ByVal strEnd As String, ByVal strProduct As String)

        Dim dbWareHouseList As New DataTable
        Dim intI As Integer
        Dim intH As Integer
        Dim dArverageCost As Double = 0
        Dim dOneTimeBuyNum As Double = 0
        Dim dProductCost As Double = 0
        Dim intIndex As Integer = -1
        Dim dbCurrentMaterial As New DataTable   '选择这几个材料生产改产品
        Dim strSQl As String = ""
        Dim dSelectNum As Double = 0
        Dim DMaterial As Double = 0
        ' Allocates material cost to one product: SystemSet rows of kind WareHouseAndPro map a
        ' product in Value1 to a material in Value2. Each material's period cost is shared between
        ' this product and every other product mapped to it that appears in lstToothKind, in
        ' proportion to their lstNum counts, so the lists must already hold this period's counts.
        ' Example: cost 300, this product 20 units, one other product 10 units gives 300 / 30 * 20
        ' = 200.
        strSQl = "select Value2 from SystemSet where Kind='WareHouseAndPro' and Value1='" & EscapeSql(strProduct) & "'"
        dbCurrentMaterial = DataS(strSQl)
        If dbCurrentMaterial.Rows.Count > 0 Then
            For intI = 0 To dbCurrentMaterial.Rows.Count - 1
                dArverageCost = getMaterialTheOneTimeCost(strStart, strEnd, dbCurrentMaterial.Rows(intI)(0))
                ' The product's own count is looked up by name in the parallel lists.
                dOneTimeBuyNum = lstNum(lstToothKind.IndexOf(strProduct))
                dSelectNum = 0
                DMaterial = 0
                dbWareHouseList = DataS("select Value1 from SystemSet  where Kind='WareHouseAndPro' and Value1<>'" & EscapeSql(strProduct) & "'" & " and Value2='" & EscapeSql(dbCurrentMaterial.Rows(intI)(0)) & "'")
                dSelectNum = dSelectNum + dOneTimeBuyNum
                For intH = 0 To dbWareHouseList.Rows.Count - 1
                    ' Products mapped to the material but absent from the current result are
                    ' skipped, so the cost is split only among products in this period and
                    ' selection.
                    intIndex = lstToothKind.IndexOf(dbWareHouseList.Rows(intH)(0))
                    If intIndex > -1 Then
                        dSelectNum = dSelectNum + lstNum(intIndex)
                    End If
                Next
                ' A zero total leaves this material's share at 0.
                If dSelectNum > 0 Then
                    DMaterial = dArverageCost / dSelectNum * dOneTimeBuyNum
                End If
                dProductCost += DMaterial
            Next
        End If
        Return dProductCost
    End Function


    ''' <summary>
    ''' Estimates a material's cost over the period in three parts, all priced with the PJ unit
    ''' price except the middle one. The first is a prorated share of stock on hand at the start.
    ''' The second is the RealPrice sum of outbound Sale/detail rows strictly inside the range. The
    ''' third is a prorated share of stock used towards the end. getStartNum and getEndNum supply
    ''' the start and end quantities and their reference times.
    ''' </summary>
    Private Function getMaterialTheOneTimeCost(ByVal strStart As String, ByVal strEnd As String, ByVal MaterialStr As String) As Double

        Dim dbList As New DataTable
        Dim midNum As Integer = 0
        Dim dMaterialPrice As Double = 0
        Dim dbSub As Double = 0
        Dim dRealSub As Double = 0
        Dim dOutOneNum As Double = 0

        Dim datInvtTime As System.DateTime
        Dim datSalsTime As System.DateTime

        ' Both calls return their reference time through the ByRef argument; when they find no row
        ' that time stays at the DateTime default.
        Dim startIntvenNum As Integer = getStartNum(strStart, MaterialStr, datInvtTime)
        Dim endIntvenNum As Integer = getEndNum(strEnd, MaterialStr, datSalsTime)

        dMaterialPrice = GetFirstRecord("Select Price from PJ Where Name='" & EscapeSql(MaterialStr) & "'", 0, 0)

        dbSub = 0
        dOutOneNum = 0
        dRealSub = 0
        ' Strict comparisons leave out rows dated exactly on either bound. Rows come in Sale id
        ' order, so the first and last rows are treated as the earliest and latest.
        dbList = DataS("select SDate,Num,Price,RealPrice from Sale s join detail d on s.id=d.sid " & " where Name ='" & EscapeSql(MaterialStr) & "' and SDate>'" & strStart & "'" & " and SDate<'" & strEnd & "' " & " order by s.id ")
        Dim i As Integer
        Dim j As Integer

        Dim intSpanDays As Integer
        If dbList.Rows.Count > 0 Then
            ' Start stock is spread evenly over the days from its reference time to the first sale
            ' in the range, and only the days from the range start to that sale are charged.
            ' Example: 14 units, reference 10 days before the sale, range start 4 days before it,
            ' price 2.5 gives 14 / 10 * 4 * 2.5 = 14.
            If startIntvenNum <> 0 Then
                intSpanDays = DateDiff(DateInterval.Day, datInvtTime, CDate(dbList.Rows(0)("SDate")))
                i = DateDiff(DateInterval.Day, Convert.ToDateTime(strStart), CDate(dbList.Rows(0)("SDate")))
                dbSub = startIntvenNum / intSpanDays * i * dMaterialPrice
            End If
            For j = 0 To dbList.Rows.Count - 1
                dRealSub = dRealSub + dbList.Rows(j)("RealPrice")
            Next
            ' The last sale quantity plus the end figure are spread over the days from the last
            ' sale to the end reference time, and the days from that sale to the range end are
            ' charged. A negative end figure lowers this part.
            If endIntvenNum <> 0 Then
                intSpanDays = DateDiff(DateInterval.Day, CDate(dbList.Rows(dbList.Rows.Count - 1)("SDate")), datSalsTime)
                i = DateDiff(DateInterval.Day, CDate(dbList.Rows(dbList.Rows.Count - 1)("SDate")), Convert.ToDateTime(strEnd))
                dOutOneNum = (dbList.Rows(dbList.Rows.Count - 1)("Num") + endIntvenNum) / intSpanDays * i * dMaterialPrice
            End If

        Else
            ' Without sales in the range, the whole period is prorated from whichever stock
            ' figures are positive, over the span between the available reference times or range
            ' bounds.
            If endIntvenNum > 0 And startIntvenNum > 0 Then
                intSpanDays = DateDiff(DateInterval.Day, datInvtTime, datSalsTime)
                i = DateDiff(DateInterval.Day, Convert.ToDateTime(strStart), Convert.ToDateTime(strEnd))
                dOutOneNum = (startIntvenNum + endIntvenNum) / intSpanDays * i * dMaterialPrice
            ElseIf endIntvenNum > 0 And startIntvenNum <= 0 Then
                intSpanDays = DateDiff(DateInterval.Day, Convert.ToDateTime(strStart), datSalsTime)
                i = DateDiff(DateInterval.Day, Convert.ToDateTime(strStart), Convert.ToDateTime(strEnd))
                dOutOneNum = (startIntvenNum + endIntvenNum) / intSpanDays * i * dMaterialPrice
            ElseIf endIntvenNum <= 0 And startIntvenNum > 0 Then
                intSpanDays = DateDiff(DateInterval.Day, datInvtTime, Convert.ToDateTime(strEnd))
                i = DateDiff(DateInterval.Day, Convert.ToDateTime(strStart), Convert.ToDateTime(strEnd))
                dOutOneNum = (startIntvenNum + endIntvenNum) / intSpanDays * i * dMaterialPrice
            End If
        End If
        Return dbSub + dRealSub + dOutOneNum

    End Function
    ''' <summary>
    ''' Estimates the quantity on hand at the range start from the latest MaterialLeft stocktake
    ''' dated from seven days before the start up to the start, and the latest sale on or before the
    ''' start, each picked by highest id. A stocktake dated after that sale gives its amount alone;
    ''' otherwise the sale quantity is added. Without a positive stocktake the sale quantity is
    ''' returned with the sale date as reference time, and with neither the result is 0.
    ''' </summary>
    Private Function getStartNum(ByVal strStart As String, ByVal MaterialStr As String, ByRef OutTime As DateTime)
        Dim dbList As New DataTable
        Dim intVenNum As Integer = 0
        Dim datInvtTime As DateTime
        Dim intSaleNum As Integer = 0
        Dim datSalsTime As DateTime
        Dim currenNum As Integer = 0

        dbList = DataS("select top 1 InPutDate, AMount from MaterialLeft " & " where Name='" & EscapeSql(MaterialStr) & "' and datediff(day,InPutDate,'" & strStart & "')<=7 and InPutDate<='" & strStart & "' " & " order by id desc")
        If dbList.Rows.Count > 0 Then
            datInvtTime = dbList.Rows(0)(0)
            intVenNum = dbList.Rows(0)(1)
        End If
        dbList = DataS("select top 1 SDate,Num,Price from Sale s join detail d on s.id=d.sid " & " where Name ='" & EscapeSql(MaterialStr) & "' and SDate <= '" & strStart & "' order by s.id desc ")
        If dbList.Rows.Count > 0 Then
            datSalsTime = dbList.Rows(0)(0)
            intSaleNum = dbList.Rows(0)(1)
        End If
        If intVenNum > 0 Then
            If DateDiff(DateInterval.Day, datSalsTime, datInvtTime) > 0 Then       '最近一次盘点的时候，上次销售处库存的量
                currenNum = intVenNum
            Else
                currenNum = intVenNum + intSaleNum        '没有采样，没有销售
            End If
            ' The reference time is the stocktake date whenever a positive stocktake was found.
            OutTime = datInvtTime
        Else
            currenNum = intSaleNum
            OutTime = datSalsTime
        End If
        Return currenNum
    End Function

    '最后一次盘点时的统计
    Private Function getEndNum(ByVal strEnd As String, ByVal MaterialStr As String, ByRef OutTime As DateTime)
        Dim dbList As New DataTable
        Dim intVenNum As Integer = 0
        Dim datInvtTime As DateTime
        Dim intSaleNum As Integer = 0
        Dim datSalsTime As DateTime
        Dim currenNum As Integer = 0

        ' Counterpart after the range end: the earliest MaterialLeft stocktake from the end date
        ' up to seven days after it, and the first sale after the end, each by lowest id. With a
        ' positive stocktake and a sale at least a day later the result is minus the stocktake
        ' amount; with a sale not later than the stocktake date it is the sale quantity minus the
        ' stocktake. With a stocktake but no sale it is 0. Without a positive stocktake the first
        ' sale quantity and date are returned.
        dbList = DataS("select top 1 InPutDate, AMount from MaterialLeft " & " where Name='" & EscapeSql(MaterialStr) & "' and datediff(day,'" & strEnd & "',InPutDate)<=7 and InPutDate>'" & strEnd & "' " & " order by id ")
        If dbList.Rows.Count > 0 Then
            datInvtTime = dbList.Rows(0)(0)
            intVenNum = dbList.Rows(0)(1)
        End If
        dbList = DataS("select top 1 SDate,Num,Price from Sale s join detail d on s.id=d.sid " & " where Name ='" & EscapeSql(MaterialStr) & "' and SDate>'" & strEnd & "' order by s.id ")
        If dbList.Rows.Count > 0 Then
            datSalsTime = dbList.Rows(0)(0)
            intSaleNum = dbList.Rows(0)(1)
        End If
        If intVenNum > 0 Then
            If intSaleNum > 0 Then
                If DateDiff(DateInterval.Day, datInvtTime, datSalsTime) > 0 Then       '最近一次盘点的时候，上次销售处库存的量
                    currenNum = 0 - intVenNum
                Else
                    currenNum = intSaleNum - intVenNum       '没有采样，没有销售
                End If
            End If
            OutTime = datInvtTime
        Else
            currenNum = intSaleNum
            OutTime = datSalsTime
        End If
        Return currenNum
    End Function

    ''' <summary>
    ''' 用于导出产品的加工信息
    ''' </summary>
    ''' <param name="strConten"></param>
    ''' <remarks></remarks>
    Private Sub ToothKindDetailFacInfo(ByVal strConten As String)
        Dim i As Integer
        Dim strFac As String = ""
        Dim iDatabalRows As Integer = -1
        Dim dtData As New DataTable
        ' strFid holds the order id of the previous result row; its starting value matches no id,
        ' so the first row always opens a new grid row.
        Dim strFid As String = "**"
        dgvFac.Rows.Clear()
        ' Lists the orders in Mechanic that contain the given products within the last analysed
        ' range, one result row per order and product with the summed price. strConten is a quoted
        ' list from the click handler, and an empty list drops the product filter.
        strFac = "select m.id,m.Factureno,m.Acceptdate,m.Sendtime,md.toothKind,sum(md.Price) mSub " & _
            " from Mechanic m join mdetail md on m.id=md.mid" & _
            " join Product P on md.ToothKind=p.Name " & _
            " Where exists (select mid from mddetail dd where DoTime between '" & datStart & "' and '" & datEnd & "' "
        If strConten.Trim <> "" Then strFac = strFac & " and ProName in (" & strConten & ") "
        strFac = strFac & " and dd.mid=md.mid and md.toothkind=dd.ProName ) "
        If chkOnlyCer.Checked Then
            strFac = strFac & " And exists(Select ID From CertificateMaterial c Where c.mid=md.mid and c.Product=md.ToothKind)"
        End If
        strFac = strFac & " group by m.id,m.Factureno,m.Acceptdate,m.Sendtime,md.toothKind "
        dtData = DataS(strFac)
        If dtData.Rows.Count > 0 Then
            For i = 0 To dtData.Rows.Count - 1
                ' Consecutive result rows with the same order id merge into one grid row, with
                ' product names appended after a comma and amounts added, so only adjacent rows of
                ' an order are combined.
                If strFid <> dtData.Rows(i)("id").ToString Then
                    iDatabalRows = iDatabalRows + 1
                    dgvFac.Rows.Add()
                    strFid = dtData.Rows(i)("id").ToString
                    dgvFac.Rows(iDatabalRows).Cells("订单号").Value = dtData.Rows(i)("Factureno")
                    dgvFac.Rows(iDatabalRows).Cells("收模时间").Value = dtData.Rows(i)("Acceptdate")
                    dgvFac.Rows(iDatabalRows).Cells("发货时间").Value = dtData.Rows(i)("Sendtime")
                    dgvFac.Rows(iDatabalRows).Cells("toothKind").Value = dtData.Rows(i)("toothKind")
                    dgvFac.Rows(iDatabalRows).Cells("toothKindSub").Value = dtData.Rows(i)("mSub")
                Else
                    dgvFac.Rows(iDatabalRows).Cells("toothKind").Value += "," & dtData.Rows(i)("toothKind")
                    dgvFac.Rows(iDatabalRows).Cells("toothKindSub").Value += dtData.Rows(i)("mSub")
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' 用于导出材料的出库信息
    ''' </summary>
    ''' <param name="strConten">材料名称，区分不同种类耗材，外观相同，颜色相同的默认一种</param>
    ''' <remarks></remarks>
    Private Sub MaterialOutPutInfo(ByVal strConten As String)
        Dim dtTable As New DataTable
        Dim dtWareHouse As New DataTable
        Dim i As Integer, j As Integer
        Dim strSQL As String = ""
        Dim strjoin As String = ""
        Dim k As Integer
        k = 0


        dgvDetail.Rows.Clear()

        ' Collects the distinct products processed in the range, under the same filters as the
        ' summary, into a quoted list, then looks up every material mapped to them in SystemSet.
        strSQL = "Select distinct ToothKind from mdetail md  " & " Where exists (select mid from mddetail dd where DoTime between '" & datStart & "' and '" & datEnd & "' "
        If strConten.Trim <> "" Then strSQL = strSQL & " and ProName in (" & strConten & ") "
        strSQL = strSQL & " and dd.mid=md.mid and md.toothkind=dd.ProName ) "
        If chkOnlyCer.Checked Then
            strSQL = strSQL & " And exists(Select ID From CertificateMaterial c Where c.mid=md.mid" & _
                " and c.Product=md.ToothKind)"
        End If
        dtTable = DataS(strSQL)
        If dtTable.Rows.Count > 0 Then
            For i = 0 To dtTable.Rows.Count - 1
                If strjoin = "" Then
                    strjoin = "'" & EscapeSql(dtTable.Rows(i)("ToothKind")) & "'"
                Else
                    strjoin &= ",'" & EscapeSql(dtTable.Rows(i)("ToothKind")) & "'"
                End If
            Next
        End If


        ' k is the next dgvDetail row index and keeps counting across all materials.
        k = 0

        strSQL = "select distinct Value2 from SystemSet where Kind='WareHouseAndPro' and Value1 in (" & strjoin & ")"
        dtWareHouse = DataS(strSQL)
        If dtWareHouse.Rows.Count > 0 Then
            For i = 0 To dtWareHouse.Rows.Count - 1
                ' For each material, outbound rows inside the range are totalled per name, type,
                ' batch number and producer, with the list price taken from PJ for the same name
                ' and type.
                dtTable = DataS("select Name,Type,PostilNumber,sum(Num) Num,sum(RealPrice) sub " & ",Producer,(Select Price from PJ Where PJ.Name=d.Name and PJ.Type=d.Type) Price " & " from Sale s join detail d on s.id=d.sid " & " where SDate between '" & datStart & "' and '" & datEnd & "' And Name ='" & EscapeSql(dtWareHouse.Rows(i)("Value2")) & "'" & " group by Name,Type,PostilNumber,Producer")
                If dtTable.Rows.Count > 0 Then
                    For j = 0 To dtTable.Rows.Count - 1
                        dgvDetail.Rows.Add()
                        dgvDetail.Rows(k).Cells("材料名称").Value = dtTable.Rows(j)("Name")
                        dgvDetail.Rows(k).Cells("规格").Value = dtTable.Rows(j)("Type")
                        dgvDetail.Rows(k).Cells("批号").Value = dtTable.Rows(j)("PostilNumber")
                        dgvDetail.Rows(k).Cells("供货商").Value = dtTable.Rows(j)("Producer")
                        dgvDetail.Rows(k).Cells("数量").Value = dtTable.Rows(j)("Num")
                        dgvDetail.Rows(k).Cells("定价").Value = dtTable.Rows(j)("Price")
                        dgvDetail.Rows(k).Cells("小计").Value = dtTable.Rows(j)("sub")
                        k = k + 1
                    Next
                Else

                    ' When a material has no outbound row in the range, its most recent single row
                    ' before the range start, by Sale id, is shown so the material still appears.
                    dtTable = DataS("select top 1 Name,Type,PostilNumber, Num,RealPrice,sub " & ",Producer,(Select Price from PJ Where PJ.Name=d.Name and PJ.Type=d.Type) Price " & " from Sale s join detail d on s.id=d.sid " & " And Name ='" & EscapeSql(dtWareHouse.Rows(i)("Value2")) & "' " & " where SDate < '" & datStart & "'And Name ='" & EscapeSql(dtWareHouse.Rows(i)("Value2")) & "' " & " order by s.id desc")
                    If dtTable.Rows.Count > 0 Then
                        For j = 0 To dtTable.Rows.Count - 1
                            dgvDetail.Rows.Add()
                            dgvDetail.Rows(k).Cells("材料名称").Value = dtTable.Rows(j)("Name")
                            dgvDetail.Rows(k).Cells("规格").Value = dtTable.Rows(j)("Type")
                            dgvDetail.Rows(k).Cells("批号").Value = dtTable.Rows(j)("PostilNumber")
                            dgvDetail.Rows(k).Cells("供货商").Value = dtTable.Rows(j)("Producer")
                            dgvDetail.Rows(k).Cells("数量").Value = dtTable.Rows(j)("Num")
                            dgvDetail.Rows(k).Cells("定价").Value = dtTable.Rows(j)("Price")
                            dgvDetail.Rows(k).Cells("小计").Value = dtTable.Rows(j)("sub")
                            k = k + 1
                        Next
                    End If


                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Pushes a check state down to every descendant. Unchecking also clears every ancestor, while
    ''' checking leaves ancestors as they are. Each Checked assignment raises AfterCheck again, and
    ''' the Flage guard in the handler absorbs those events.
    ''' </summary>
    Private Sub TreeCheck(ByVal Node As TreeNode, ByVal Checked As Boolean)
        Dim intI As Integer = 0
        If Node.Nodes.Count > 0 Then    '有子节点
            For intI = 0 To Node.Nodes.Count - 1
                Node.Nodes(intI).Checked = Checked
                TreeCheck(Node.Nodes(intI), Checked)
            Next
        Else
            Node.Checked = Checked
        End If

        If Not Checked Then
            If Not Node.Parent Is Nothing Then
                TreeParentCheck(Node.Parent, Checked)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sets the state on this node and on each ancestor up to the root.
    ''' </summary>
    Private Sub TreeParentCheck(ByVal Node As TreeNode, ByVal Checked As Boolean)
        Dim intI As Integer = 0

        Node.Checked = Checked
        If Not IsNothing(Node.Parent) Then
            TreeParentCheck(Node.Parent, Checked)
        End If


    End Sub
    ''' <summary>
    ''' Fills the product tree when the form opens; any failure is shown and logged.
    ''' </summary>
    Private Sub frmManagementProductMeterialCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            getProductTree()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmManagementProductMeterialCost", "frmManagementProductMeterialCost_Load", Err.Description)
        End Try
    End Sub

    Private Sub btnAnalys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalys.Click
        Try
            Search()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmManagementProductMeterialCost", "btnAnalys_Click", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Re-entrancy flag: it is 1 while TreeCheck propagates a change, so the AfterCheck events
    ''' raised by its own assignments return at once.
    ''' </summary>
    Dim Flage As Integer = 0
    Private Sub tvProduct_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProduct.AfterCheck
        Try
            If Flage = 1 Then Exit Sub
            Flage = 1
            TreeCheck(e.Node, e.Node.Checked)
            Flage = 0
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmManagementProductMeterialCost", "tvProduct_AfterCheck", Err.Description)
        End Try
    End Sub

    Private Sub tvProduct_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProduct.AfterSelect

    End Sub

    ''' <summary>
    ''' Acts only on clicks in the detail column of a row with a numeric count. Product mode passes
    ''' the row's single product; the kind modes collect every product of the row's label from the
    ''' parallel lists, scanning forward from its first index. Both detail grids then use the
    ''' datStart and datEnd of the last analysis.
    ''' </summary>
    Private Sub dgvTotal_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTotal.CellClick
        Try
            If Not (dgvTotal.CurrentCell.ColumnIndex = dgvTotal.Columns("明细").Index) Then Exit Sub
            If dgvTotal.CurrentRow Is Nothing Then Exit Sub
            If dgvTotal.CurrentRow.Cells("产品数量").Value Is Nothing Then Exit Sub
            If Not IsNumeric(dgvTotal.CurrentRow.Cells("产品数量").Value) Then Exit Sub
            Dim i As Integer
            Dim j As Integer = 0
            Dim match As String = ""
            Dim strProduct As String = ""
            i = dgvTotal.CurrentRow.Index
            If rdbProduct.Checked Then
                strProduct = "'" & EscapeSql(dgvTotal.Rows(i).Cells("义齿产品").Value) & "'"
            Else
                If rdbKind.Checked Then
                    j = lstKind.IndexOf(dgvTotal.Rows(i).Cells("小类").Value)
                    match = dgvTotal.Rows(i).Cells("小类").Value
                Else
                    j = lstKind.IndexOf(dgvTotal.Rows(i).Cells("大类").Value)
                    match = dgvTotal.Rows(i).Cells("大类").Value
                End If

                ' From here i walks list positions rather than the clicked grid row.
                For i = j To lstKind.Count - 1
                    If lstKind(i) <> match Then
                        Exit For
                    End If
                    If strProduct = "" Then

                        strProduct = "'" & EscapeSql(lstToothKind(i)) & "'"
                    Else
                        strProduct = strProduct & ",'" & EscapeSql(lstToothKind(i)) & "'"
                    End If


                Next
            End If

            ToothKindDetailFacInfo(strProduct)
            MaterialOutPutInfo(strProduct)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmManagementProductMeterialCost", "dgvTotal_CellClick", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the 1-based row number in the row header, 20 pixels right and 4 pixels down from the
    ''' row's top-left corner.
    ''' </summary>
    Private Sub dgvTotal_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvTotal.RowPostPaint
        Try
            Using sbr As New SolidBrush(dgvTotal.RowHeadersDefaultCellStyle.ForeColor)
                e.Graphics.DrawString((e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture), dgvTotal.DefaultCellStyle.Font, sbr, e.RowBounds.Location.X + 20, e.RowBounds.Location.Y + 4)
            End Using
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmHospitalDef", "dgvTotal_RowPostPaint", Err.Description)
        End Try
    End Sub

    Private Sub rdbKind_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbKind.CheckedChanged

    End Sub

    Private Sub dgvTotal_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTotal.CellContentClick

    End Sub

    ''' <summary>
    ''' Same row-header numbering for the material outbound grid.
    ''' </summary>
    Private Sub dgvDetail_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvDetail.RowPostPaint
        Try
            Using sbr As New SolidBrush(dgvDetail.RowHeadersDefaultCellStyle.ForeColor)
                e.Graphics.DrawString((e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture), dgvDetail.DefaultCellStyle.Font, sbr, e.RowBounds.Location.X + 20, e.RowBounds.Location.Y + 4)
            End Using
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmHospitalDef", "dgvDetail_RowPostPaint", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Same row-header numbering for the order grid.
    ''' </summary>
    Private Sub dgvFac_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvFac.RowPostPaint
        Try
            Using sbr As New SolidBrush(dgvFac.RowHeadersDefaultCellStyle.ForeColor)
                e.Graphics.DrawString((e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture), dgvFac.DefaultCellStyle.Font, sbr, e.RowBounds.Location.X + 20, e.RowBounds.Location.Y + 4)
            End Using
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmHospitalDef", "dgvFac_RowPostPaint", Err.Description)
        End Try
    End Sub
End Class
