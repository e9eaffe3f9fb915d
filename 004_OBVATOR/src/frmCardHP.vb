''' <summary>
''' Edits a hospital-by-product grid of ProductNotCard marks, where a "√" in a cell means a row for
''' that hospital ID and product ID exists in that table. Two tree views list product kinds and
''' hospital areas, and choosing a node in either rebuilds the grid through SetdgwRowCol, using both
''' selected node texts as filters. Clicking a cell toggles its mark and saves it through SaveToDB,
''' which also appends a row to ProductNotCardLog. Clicking the corner, a column header or a row
''' header shows the floating checkbox chk1. The ColIndex and RowIndex pair then tells its
''' CheckedChanged handler whether to set the whole grid, one column or one row, and losing focus or
''' scrolling hides chk1 and clears that target.
''' </summary>
Public Class frmCardHP
    ''' <summary>
    ''' Target of the floating checkbox chk1. -2 and -2 means no target, so CheckedChanged does
    ''' nothing, and -1 and -1 means the whole grid after a corner click. ColIndex 0 or more means
    ''' that column, and RowIndex 0 or more with ColIndex -1 means that row.
    ''' </summary>
    Dim ColIndex As Integer = -2, RowIndex As Integer = -2

    ''' <summary>
    ''' Fills tv with one root node 全部 and one child per row of the first column of strSQL's result.
    ''' The node texts are the filter values SetdgwRowCol understands: 全部 for no filter and 其它 for a
    ''' null or blank value.
    ''' </summary>
    Private Sub SetTreeview(ByVal tv As System.Windows.Forms.TreeView, ByVal strSQL As String)

        Dim i As Integer = 0
        Dim DT As New DataTable

        tv.Nodes.Clear()

        DT = modDataBase.DataS(strSQL)
        If DT.Rows.Count > 0 Then
            tv.Nodes.Add("全部")
            For i = 0 To DT.Rows.Count - 1
                ' Null and whitespace-only values both become 其它. Because DISTINCT keeps NULL and
                ' '' apart, both can appear, giving two 其它 children that filter identically.
                If IsDBNull(DT.Rows(i).Item(0)) = True Then
                    tv.Nodes(0).Nodes.Add("其它")
                Else
                    If Trim(DT.Rows(i).Item(0)) = "" Then
                        tv.Nodes(0).Nodes.Add("其它")
                    Else
                        tv.Nodes(0).Nodes.Add(DT.Rows(i).Item(0))
                    End If
                End If
            Next
        End If
        ' Load later selects Nodes(0).Nodes(0), so the first child must exist.
        tv.Nodes(0).ExpandAll()
    End Sub

    ''' <summary>
    ''' Rebuilds dgvDetail from scratch: one column per product matching Kind, one row per hospital
    ''' matching Area, then a √ in each cell whose hospital and product pair appears in
    ''' ProductNotCard. Column Name holds the product ID and row HeaderCell.Tag holds the hospital
    ''' ID, and SaveToDB later reads both from there.
    ''' </summary>
    Private Sub SetdgwRowCol(Optional ByVal Kind As String = "", Optional ByVal Area As String = "")
        ' sPIDList holds product IDs in column order and strPIDs joins them with commas. rowHIDs
        ' holds hospital IDs in row order and HIDList joins them. The lists map database IDs back
        ' to column and row indexes.
        Dim strSQL As String = "", j As Integer = 0, dt As New DataTable, sPIDList As ArrayList
        dgvDetail.Rows.Clear()
        dgvDetail.Columns.Clear()
        sPIDList = New ArrayList
        Dim rowHIDs As ArrayList, strPIDs As String, HIDList As String
        rowHIDs = New ArrayList
        strPIDs = ""
        HIDList = ""

        strSQL = " Select distinct Name,ID from product Where 1=1 "
        ' Kind empty or 全部 leaves products unfiltered, and 其它 matches a null or empty Kind,
        ' mirroring how SetTreeview labels those values. Any other text is quoted with single
        ' quotes doubled.
        If Kind <> "" And Kind <> "全部" Then
            If Kind = "其它" Then
                strSQL = strSQL & " And Isnull(Kind,'')=''"
            Else
                strSQL = strSQL & " And Kind='" & Replace(Kind, "'", "''") & "'"
            End If
        End If
        strSQL = strSQL & " Order by Name "
        dt = modDataBase.DataS(strSQL)

        For j = 0 To dt.Rows.Count - 1
            ' Columns.Add(name, header) makes the product ID the column Name and the product name
            ' its header text.
            dgvDetail.Columns.Add(dt.Rows(j)("ID"), dt.Rows(j).Item(0))
            dgvDetail.Columns(j).Width = 40
            dgvDetail.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
            sPIDList.Add(dt.Rows(j)("ID"))
            If strPIDs = "" Then
                strPIDs = dt.Rows(j)("ID")
            Else
                strPIDs = strPIDs & "," & dt.Rows(j)("ID")
            End If
        Next
        ' A hospital with IsExist 1 is excluded, and Isnull makes a null IsExist count as 0 so
        ' that hospital stays listed. The hospital tree in Load applies the same rule.
        strSQL = "Select distinct Name,ID from hospital Where Isnull(IsExist,0)<>1 "
        If Area <> "" And Area <> "全部" Then
            If Area = "其它" Then
                strSQL = strSQL & " And Isnull(Area,'')=''"
            Else
                strSQL = strSQL & " And Area='" & Replace(Area, "'", "''") & "'"
            End If
        End If
        strSQL = strSQL & " Order by Name "
        dt = modDataBase.DataS(strSQL)

        If dt.Rows.Count > 0 Then
            For j = 0 To dt.Rows.Count - 1
                rowHIDs.Add(dt.Rows(j)("ID"))
                dgvDetail.Rows.Add()
                dgvDetail.Rows(j).Height = 21
                dgvDetail.Rows(j).HeaderCell.Value = dt.Rows(j).Item(0)
                dgvDetail.Rows(j).HeaderCell.Tag = dt.Rows(j)("ID")
                If HIDList = "" Then
                    HIDList = dt.Rows(j)("ID")
                Else
                    HIDList = HIDList & "," & dt.Rows(j)("ID")
                End If
            Next
        End If

        ' Any ProductNotCard row for a listed pair gets a mark, whatever its IsNotCard value.
        strSQL = "Select * from ProductNotCard Where HID in (" & HIDList & ") and PID in (" & strPIDs & ")"
        dt = modDataBase.DataS(strSQL)

        If dt.Rows.Count > 0 Then
            For j = 0 To dt.Rows.Count - 1
                ' Positions come from the two lists. For example, products ordered by name give
                ' sPIDList [7, 3] and hospitals give rowHIDs [12], so a row with HID 12 and PID 3
                ' maps to row 0, column 1, which receives √.
                If rowHIDs.IndexOf(dt.Rows(j)("HID")) > -1 And sPIDList.IndexOf(dt.Rows(j)("PID")) > -1 Then
                    dgvDetail.Rows(rowHIDs.IndexOf(dt.Rows(j)("HID"))).Cells(sPIDList.IndexOf(dt.Rows(j)("PID"))).Value = "√"
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Brings ProductNotCard in line with the requested IsNotCard (1 marked, 0 unmarked) for one
    ''' pair. An existing row with IsNotCard 1 is deleted on a request of 0, and a request of 1
    ''' leaves it alone with no log. With no row, a request of 1 inserts one and a request of 0
    ''' returns with no log. An existing row whose IsNotCard is not 1 is left unchanged but still
    ''' reaches the log insert.
    ''' </summary>
    Private Sub SaveToDB(ByVal PID As Integer, ByVal HID As Integer, Optional ByVal IsNotCard As Integer = 0)
        Dim strSQL As String = "", dt As New DataTable, adoworking As New ADODB.Recordset
        strSQL = "SELECT ID, HID, PID, IsNotCard FROM ProductNotCard Where HID =" & HID & " and PID = " & PID
        dt = modDataBase.DataS(strSQL)
        If dt.Rows.Count > 0 Then
            If dt.Rows(0)("IsNotCard") = 1 And IsNotCard = 0 Then
                modDataBase.executeSQL("Delete ProductNotCard Where HID =" & HID & " and PID = " & PID)
            ElseIf dt.Rows(0)("IsNotCard") = 1 And IsNotCard = 1 Then
                Exit Sub
            End If
        Else
            If IsNotCard = 1 Then
                modDataBase.executeSQL("Insert Into  ProductNotCard (HID, PID, IsNotCard) Values(" & HID & "," & PID & "," & IsNotCard & ")")
            Else
                Exit Sub
            End If
        End If

        ' The log row stores the requested state, gUserName with quotes doubled, and the server
        ' time from getdate().
        strSQL = "Insert Into ProductNotCardLog (HID, PID, IsNotCard, OperatePerson, OperateTime, Remark) " & _
                    " values(" & HID & "," & PID & "," & IsNotCard & ",'" & Replace(gUserName, "'", "''") & "',getdate(),'')"
        If -modDataBase.executeSQL(strSQL) > 0 Then
        End If
    End Sub

    Private Sub frmCardHP_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmCardHP = False
        Catch ex As Exception
            ' Each Catch block here shows Err number, source and description in a message box,
            ' then calls WriteErrLogFile with the form name and a handler name.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "frmCardHP_FormClosed", Err.Description)
        End Try
    End Sub


    Private Sub frmCardHP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both trees are filled before either node is selected, since selecting raises
            ' AfterSelect, which reads both trees' selections.
            SetTreeview(tvProduct, "Select Distinct Kind from product Order by Kind ")
            SetTreeview(tvHospital, "Select Distinct Area from Hospital Where Isnull(IsExist,0)<>1 Order by Area")
            ' Selecting the hospital node first raises tvHospital_AfterSelect while tvProduct has
            ' no selection, so its guard exits. Selecting the product node next builds the grid
            ' once, filtered by the first kind and first area rather than by 全部.
            tvHospital.SelectedNode = tvHospital.Nodes(0).Nodes(0)
            tvProduct.SelectedNode = tvProduct.Nodes(0).Nodes(0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "frmCardHP_Load", Err.Description)
        End Try
    End Sub

    Private Sub tvProduct_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProduct.AfterSelect
        Try
            ' Both trees need a selection because SetdgwRowCol filters by both node texts, and
            ' this guard also covers the first selection during Load.
            If IsNothing(tvProduct.SelectedNode) = True Or IsNothing(tvHospital.SelectedNode) = True Then Exit Sub
            SetdgwRowCol(tvProduct.SelectedNode.Text, tvHospital.SelectedNode.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "tvProduct_AfterSelect", Err.Description)
        End Try
    End Sub

    Private Sub tvHospital_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvHospital.AfterSelect
        Try
            ' Same guard and rebuild as the product tree, so changing either filter discards the
            ' grid and requeries all three tables.
            If IsNothing(tvProduct.SelectedNode) = True Or IsNothing(tvHospital.SelectedNode) = True Then Exit Sub
            SetdgwRowCol(tvProduct.SelectedNode.Text, tvHospital.SelectedNode.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "tvHospital_AfterSelect", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDetail.CellMouseClick
        Try
            ' Header clicks arrive here too: a column header has RowIndex -1 and a row header has
            ' ColumnIndex -1. They enter this branch but fail the inner test and are left to their
            ' own handlers, so only the top-left corner, with both -1, reaches the Else branch.
            If e.ColumnIndex >= 0 Or e.RowIndex >= 0 Then
                If IsNothing(dgvDetail.CurrentCell) Then Exit Sub
                ' The grid's last row is excluded, the same bound the chk1 loops use.
                If e.RowIndex >= 0 And e.ColumnIndex >= 0 And e.RowIndex < dgvDetail.Rows.Count - 1 Then
                    Dim num As Integer = 0
                    ' A cell showing √ is cleared and saved with 0, and a blank cell gets √ and is
                    ' saved with 1.
                    If dgvDetail.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "√" Then
                        dgvDetail.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        num = 0
                    Else
                        dgvDetail.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "√"
                        num = 1
                    End If
                    ' The column Name gives the product ID and the row header Tag gives the
                    ' hospital ID, both set in SetdgwRowCol.
                    SaveToDB(dgvDetail.Columns(e.ColumnIndex).Name, dgvDetail.Rows(e.RowIndex).HeaderCell.Tag, num)
                End If
            Else
                ' On a corner click, chk1 is placed over the grid's top-left corner and put in
                ' whole-grid mode.
                chk1.Left = dgvDetail.Left + 10
                chk1.Top = dgvDetail.Top + 5
                chk1.Visible = True
                chk1.BringToFront()
                chk1.Focus()
                ColIndex = -1
                RowIndex = -1
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            ' Errors from this handler are logged under the name dgvDetail_MouseClick.
            WriteErrLogFile("frmCardHP", "dgvDetail_MouseClick", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDetail.ColumnHeaderMouseClick
        Try
            ' The X position comes from the clicked header cell's display rectangle (RowIndex is
            ' -1 for headers), offset by 10 pixels.
            chk1.Left = dgvDetail.Left + dgvDetail.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).X + 10
            chk1.Top = dgvDetail.Top + 5
            chk1.Visible = True
            chk1.BringToFront()
            chk1.Focus()
            ' Column mode: RowIndex -1 keeps CheckedChanged out of the whole-grid and row
            ' branches.
            ColIndex = e.ColumnIndex
            RowIndex = -1
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "dgvDetail_ColumnHeaderMouseClick", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDetail.RowHeaderMouseClick
        Try
            chk1.Left = dgvDetail.Left + 5
            ' The vertical position follows the clicked row header's display rectangle, so it
            ' holds only until the grid scrolls, which is why dgvDetail_Scroll hides chk1.
            chk1.Top = dgvDetail.Top + dgvDetail.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True).Y + 2
            chk1.Visible = True
            chk1.BringToFront()
            chk1.Focus()
            ColIndex = -1
            ' Row mode: ColIndex -1 makes CheckedChanged skip the column branch and use RowIndex.
            RowIndex = e.RowIndex
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "dgvDetail_RowHeaderMouseClick", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Applies chk1's new state to the recorded target and calls SaveToDB once per affected cell. A
    ''' whole-grid change therefore runs one ProductNotCard lookup for every hospital and product
    ''' pair.
    ''' </summary>
    Private Sub chk1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged
        Try
            ' No target. LostFocus and Scroll set both indexes to -2 before setting Checked to
            ' False, so this guard stops that change from clearing cells.
            If ColIndex = -2 And RowIndex = -2 Then Exit Sub
            Dim j As Integer = 0, i As Integer = 0, Num As Integer = 0
            If ColIndex = -1 And RowIndex = -1 Then
                For j = 0 To dgvDetail.Rows.Count - 2
                    For i = 0 To dgvDetail.Columns.Count - 1
                        If chk1.Checked = True Then
                            dgvDetail.Rows(j).Cells(i).Value = "√"
                            Num = 1
                        Else
                            dgvDetail.Rows(j).Cells(i).Value = ""
                            Num = 0
                        End If
                        SaveToDB(dgvDetail.Columns(i).Name, dgvDetail.Rows(j).HeaderCell.Tag, Num)
                    Next
                Next
            ElseIf ColIndex >= 0 Then
                ' Column mode is tested before row mode, and every row but the last gets the same
                ' value in column ColIndex.
                For j = 0 To dgvDetail.Rows.Count - 2
                    If chk1.Checked = True Then
                        dgvDetail.Rows(j).Cells(ColIndex).Value = "√"
                        Num = 1
                    Else
                        dgvDetail.Rows(j).Cells(ColIndex).Value = ""
                        Num = 0
                    End If
                    SaveToDB(dgvDetail.Columns(ColIndex).Name, dgvDetail.Rows(j).HeaderCell.Tag, Num)
                Next
            ElseIf RowIndex >= 0 And RowIndex < dgvDetail.Rows.Count - 1 Then
                ' Row mode: the bound check above rejects the last row, matching the cell-click
                ' rule.
                For i = 0 To dgvDetail.Columns.Count - 1
                    If chk1.Checked = True Then
                        dgvDetail.Rows(RowIndex).Cells(i).Value = "√"
                        Num = 1
                    Else
                        dgvDetail.Rows(RowIndex).Cells(i).Value = ""
                        Num = 0
                    End If
                    SaveToDB(dgvDetail.Columns(i).Name, dgvDetail.Rows(RowIndex).HeaderCell.Tag, Num)
                Next
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "chk1_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub chk1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.LostFocus
        Try
            ' The indexes are reset before Checked is set to False, so the CheckedChanged this
            ' raises exits at its -2 guard and nothing is saved.
            ColIndex = -2
            RowIndex = -2
            chk1.Visible = False
            chk1.Checked = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "chk1_LostFocus", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub

    Private Sub dgvDetail_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDetail.Scroll
        Try
            ' chk1 was positioned from header rectangles at click time, so after a scroll it is
            ' hidden and its target cleared, in the same order as chk1_LostFocus.
            ColIndex = -2
            RowIndex = -2
            chk1.Visible = False
            chk1.Checked = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmCardHP", "dgvDetail_Scroll", Err.Description)
        End Try
    End Sub
End Class
