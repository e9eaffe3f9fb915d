Imports System.Drawing.Printing

Partial Public Class frmOperation
    Inherits System.Windows.Forms.Form

#Region "客户树的条件"
    '地区、省、市、县区所选医院，作为客户树的条件（" And ID in (…)"）
    Private Function CustomAreaCondition() As String
        ' Each non-blank value other than "全部" adds a condition with the next parameter number.
        ' For example, with Area and City set and Province blank, the result is " and Area=@p0 and
        ' City=@p1", with the values in that order. With no conditions, "" is returned and the
        ' tree is not limited.
        Dim strWhere As String = ""
        Dim lstPar As New List(Of Object)
        For Each pair As Object() In New Object()() {New Object() {"Area", cboArea.Text}, New Object() {"Province", cboArea1.Text}, _
                                                   New Object() {"City", cboCity.Text}, New Object() {"County", cboCounty.Text}}
            If CStr(pair(1)).Trim = "" Or CStr(pair(1)).Trim = "全部" Then Continue For
            strWhere &= " and " & pair(0) & "=@p" & lstPar.Count
            lstPar.Add(CStr(pair(1)).Trim)
        Next
        If strWhere = "" Then Return ""
        Return " And ID in (" & ParamIDList("select ID from Hospital where 1=1" & strWhere, lstPar.ToArray) & ")"
    End Function

    '国家、地区、业务员变了，按它们重新列出客户
    Private Sub CustomConditionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged, cboArea.TextChanged, _
            cboCountry.SelectedIndexChanged, cboCountry.TextChanged, cboOperator.SelectedIndexChanged, cboOperator.TextChanged
        Try
            ' intFlage stops this handler from starting again while getCustomTree is still
            ' running. Province, city and county do not trigger it; their values are only read
            ' here.
            If intFlage = 1 Then Exit Sub
            intFlage = 1
            getCustomTree(cboCountry.Text, CustomAreaCondition(), cboOperator.Text)
            intFlage = 0
        Catch ex As Exception
            ' The flag must be reset on error too. Otherwise one failure would leave it at 1 and
            ' block every later refresh.
            intFlage = 0
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "CustomConditionChanged", Err.Description)
        End Try
    End Sub

    Private Sub cboTimeKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimeKind.SelectedIndexChanged
        searchProOrCli()
    End Sub

    Private Sub chkReDo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReDo.CheckedChanged
        ChangeKind()
    End Sub

    '勾选联动：子节点随父节点，父节点随子节点
    Private Sub tvCustom_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCustom.AfterCheck, tvSB.AfterCheck
        ' TreeViewAction.Unknown marks a check made by code, such as SetTreeCheck's own changes.
        ' Skipping it stops those changes from recursing. SetTreeCheck gets 0 when the node became
        ' checked and 1 when it became unchecked.
        If e.Action = TreeViewAction.Unknown Then Exit Sub
        SetTreeCheck(e.Node, IIf(e.Node.Checked, 0, 1))
    End Sub
#End Region

#Region "结果"
    '对比分析：所选客户各品种的数量
    Private Sub cmdContrast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContrast.Click
        Try
            SetSearchT()
            clsCusMP()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdContrast_Click", Err.Description)
        End Try
    End Sub

    '盒子颜色：时间内订单按盒子颜色汇总
    Private Sub cmdBoxsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBoxsColor.Click
        Try
            SetSearchT()
            Dim frm As New frmBoxsColor
            ' strDateKind names the table as Mechanic, but this query aliases it as m, so those
            ' prefixes are rewritten.
            frm.strSQL = "select BoxColor,count(ID) from Mechanic m where " & strDateKind.Replace("Mechanic.", "m.") & PublicContenStr() & " group by BoxColor order by BoxColor"
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdBoxsColor_Click", Err.Description)
        End Try
    End Sub

    '结果表的数据行（不含合计行）
    Private Function ResultRows() As List(Of DataGridViewRow)
        Dim lst As New List(Of DataGridViewRow)
        For Each dgvRow As DataGridViewRow In dgwDetail.Rows
            If dgvRow.IsNewRow Then Continue For
            ' Skips the new-entry row, the total row "合计：" and any row whose first cell is empty.
            If (dgvRow.Cells(0).Value & "") = "合计：" Or (dgvRow.Cells(0).Value & "") = "" Then Continue For
            lst.Add(dgvRow)
        Next
        Return lst
    End Function

    '图表分析：柱状图或饼状图（按数量、金额）
    Private Sub cmdChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChart.Click
        Try
            Dim lst As List(Of DataGridViewRow) = ResultRows()
            ' Columns 0 to 2 are read below, so at least three columns and one data row are
            ' needed.
            If lst.Count = 0 Or dgwDetail.Columns.Count < 3 Then
                MsgBox("请先合算！")
                Exit Sub
            End If
            Dim frmSelect As New frmSelectChart
            frmSelect.Kind = 0
            frmSelect.ShowDialog()
            Dim frm As New frmChart
            frm.strContent = Me.Text
            frm.strXContent = dgwDetail.Columns(0).HeaderText
            If frmSelect.rad1.Checked Then
                frm.intKind = 1
                frm.strYContent = dgwDetail.Columns(2).HeaderText
                frm.strCurve = dgwDetail.Columns(2).HeaderText
                ' Bar chart: one value per data row, with names from column 0 and values from
                ' column 2. Text that Val cannot read counts as 0.
                ReDim frm.dleYValue(lst.Count - 1)
                ReDim frm.strItemName(lst.Count - 1)
                For i As Integer = 0 To lst.Count - 1
                    frm.strItemName(i) = lst(i).Cells(0).Value & ""
                    frm.dleYValue(i) = Val(lst(i).Cells(2).Value & "")
                Next
            Else
                '饼状图：数量和金额各一个，前九项之外合为“其它”
                frm.intKind = 5
                frm.strYContent = dgwDetail.Columns(1).HeaderText
                ' For pies the X caption is replaced by column 2's header. Column 1 feeds the
                ' first pie and column 2 the second.
                frm.strXContent = dgwDetail.Columns(2).HeaderText
                FillPie(lst, 1, frm.listName1, frm.listCount1)
                FillPie(lst, 2, frm.listName2, frm.listCount2)
            End If
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdChart_Click", Err.Description)
        End Try
    End Sub

    '饼图的十项：按第 intCol 列从大到小，第十项起合为“其它”，不足十项以 0 补齐
    Private Sub FillPie(ByVal lst As List(Of DataGridViewRow), ByVal intCol As Integer, ByVal listName As ArrayList, ByVal listCount As ArrayList)
        ' Example: with 12 rows, the 9 largest are kept and rows 10 to 12 are summed as "其它",
        ' giving 10 entries. With 5 rows, 5 blank zero entries pad the list to 10. When the rest
        ' sums to 0, no "其它" entry is added. The frm's lists are cleared and filled in place.
        Dim sorted As List(Of DataGridViewRow) = lst.OrderByDescending(Function(r) Val(r.Cells(intCol).Value & "")).ToList()
        listName.Clear()
        listCount.Clear()
        Dim decOther As Double = 0
        For i As Integer = 0 To sorted.Count - 1
            If i < 9 Then
                listName.Add(sorted(i).Cells(0).Value & "")
                listCount.Add(Val(sorted(i).Cells(intCol).Value & ""))
            Else
                decOther += Val(sorted(i).Cells(intCol).Value & "")
            End If
        Next
        If decOther > 0 Then
            listName.Add("其它")
            listCount.Add(decOther)
        End If
        Do While listCount.Count < 10
            listName.Add("")
            listCount.Add(0)
        Loop
    End Sub

    '另存为：结果表（含合计行）写入 Excel
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If dgwDetail.Rows.Count = 0 Then Exit Sub
            Dim xlApp As New Excel.Application
            Dim xlBook As Excel.Workbook = xlApp.Workbooks.Add
            Dim xlSheet As Excel.Worksheet = xlBook.Worksheets(1)
            ' Row 1 holds the headers, and data starts at row 2. The total row is included.
            For c As Integer = 0 To dgwDetail.Columns.Count - 1
                xlSheet.Cells(1, c + 1) = dgwDetail.Columns(c).HeaderText
            Next
            Dim r As Integer = 1
            For Each dgvRow As DataGridViewRow In dgwDetail.Rows
                If dgvRow.IsNewRow Then Continue For
                r += 1
                For c As Integer = 0 To dgwDetail.Columns.Count - 1
                    ' The leading apostrophe makes Excel keep the first column as text, so leading
                    ' zeros stay.
                    xlSheet.Cells(r, c + 1) = IIf(c = 0, "'", "") & dgvRow.Cells(c).Value & ""
                Next
            Next
            ' Always saves to the same file name in the program folder, then shows Excel.
            xlBook.SaveAs(Application.StartupPath & "\SalesDayRpt.xls")
            xlApp.Visible = True
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdSave_Click", Err.Description)
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            If dgwDetail.Rows.Count = 0 Then
                MsgBox("不能打印空结果！")
                Exit Sub
            End If
            ' PrintPage carries the page and row position between pages in these fields, so they
            ' start fresh for each print.
            intPageNum = 1
            intCurrentRowNum = 0
            pdoc.DocumentName = Me.Text
            ' Preview is used only when strFValue3 has three characters and the third is "1". Any
            ' other value prints directly.
            If strFValue3.Length = 3 AndAlso strFValue3.Substring(2, 1) = "1" Then
                PrintPreviewDialog1.Document = pdoc
                PrintPreviewDialog1.ShowDialog()
            Else
                pdoc.Print()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdPrint_Click", Err.Description)
        End Try
    End Sub

    '逐页打印结果表：标题、表头，每页按行高排满
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pdoc.PrintPage
        Dim g As Graphics = e.Graphics
        Dim fTitle As New Font("Arial", 16)
        Dim fContent As New Font("Arial", 9)
        Dim intTop As Integer = e.MarginBounds.Top
        ' Lines are 1.5 times the font height.
        Dim intLine As Integer = fContent.Height * 3 \ 2
        ' Column width is the margin width split evenly, but at least 60. For example, 12 columns
        ' across 600 units gives 50, raised to 60, so the row is 720 wide.
        Dim intWidth As Integer = Math.Max(60, e.MarginBounds.Width \ Math.Max(1, dgwDetail.Columns.Count))
        If intPageNum = 1 Then
            g.DrawString(Me.Text & "  " & datStart & " - " & datEnd, fTitle, Brushes.Black, e.MarginBounds.Left, intTop)
            intTop += fTitle.Height * 2
        End If
        For c As Integer = 0 To dgwDetail.Columns.Count - 1
            g.DrawString(dgwDetail.Columns(c).HeaderText, fContent, Brushes.Black, New RectangleF(e.MarginBounds.Left + c * intWidth, intTop, intWidth, intLine))
        Next
        intTop += intLine
        ' Rows are drawn while another full line fits above the bottom margin. The new-entry row
        ' is passed over without taking space. Headers repeat on every page; the title appears
        ' only on page 1.
        Do While intCurrentRowNum < dgwDetail.Rows.Count And intTop + intLine < e.MarginBounds.Bottom
            If Not dgwDetail.Rows(intCurrentRowNum).IsNewRow Then
                For c As Integer = 0 To dgwDetail.Columns.Count - 1
                    g.DrawString(dgwDetail.Rows(intCurrentRowNum).Cells(c).Value & "", fContent, Brushes.Black, New RectangleF(e.MarginBounds.Left + c * intWidth, intTop, intWidth, intLine))
                Next
                intTop += intLine
            End If
            intCurrentRowNum += 1
        Loop
        g.DrawString("第" & intPageNum & "页", fContent, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Bottom + 4)
        If intCurrentRowNum < dgwDetail.Rows.Count Then
            intPageNum += 1
            e.HasMorePages = True
        Else
            ' The counters are reset after the last page, so the same document can be printed
            ' again, for instance after the preview.
            intPageNum = 1
            intCurrentRowNum = 0
            e.HasMorePages = False
        End If
    End Sub
#End Region
End Class
