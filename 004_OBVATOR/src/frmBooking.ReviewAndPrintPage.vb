Imports System.Data
Imports System.Windows.Forms

Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Grid row where the next printed page resumes. It is reset to 0 after the last page or an
    ''' error, so the next print starts from the top.
    ''' </summary>
    Private intNextPrintRow As Int32 = 0 '下一页开始打印的行
    ''' <summary>
    ''' Loads the settings the form uses. vlue2 changes only when the WareOutKind query returns
    ''' exactly one numeric value; otherwise it keeps its earlier value.
    ''' </summary>
    Private Function GetVlue2()
        Dim rs As New ADODB.Recordset
        Dim StrSql As String
        StrSql = "select Value1 from SystemSet where kind='WareOutKind'"
        rs.Open(StrSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs(0).Value) Then
                If IsNumeric(rs(0).Value) Then
                    vlue2 = Integer.Parse(rs(0).Value)
                End If
            End If
        End If
        rs.Close()
        PrintDetail = GetFirstRecord("select value1 from systemset where kind ='WHApplayPrint'", 1, 0) '设置售出单据打印几份样单 
        PrintTotal = GetFirstRecord("select value2 from systemset where kind ='WHApplayPrint'", 1, 0) '设单据 
        IsPrintPrice = GetFirstRecord("Select Value4 from SystemSet Where Kind='WareOutKind' ", 1, 0)
    End Function
    ''' <summary>
    ''' Rebuilds the department tree as a "全部" root with one child per distinct non-empty PName,
    ''' then reselects the previous department. Selecting one of the new nodes raises
    ''' tvSet_AfterSelect, which reloads the list.
    ''' </summary>
    Private Sub GetDept()
        Dim strSql As String = ""
        Dim dtResult As New Data.DataTable
        Dim intI, intJ As Integer
        intI = 0 '节点计数 
        intJ = -1 ' 节点子节点个数 
        Dim NodeCount As Integer = 0
        strSql = " Select Distinct isnull(PName,'') from Needbooking "
        dtResult = GetDataResult(strSql).Tables(0)
        tvSet.Nodes.Clear()
        If dtResult.Rows.Count > 0 Then
            Me.tvSet.Nodes.Add("全部")
            For intI = 0 To dtResult.Rows.Count - 1
                ' Null names arrive as "" from Isnull and are skipped. intJ is the child index of
                ' the name just added. For example, names "", "A", "B" with SelectNodeText "B"
                ' give NodeCount 1.
                If dtResult.Rows(intI).Item(0) <> "" Then
                    Me.tvSet.Nodes(0).Nodes.Add(dtResult.Rows(intI).Item(0))
                    intJ += 1
                    If SelectNodeText = dtResult.Rows(intI).Item(0) Then NodeCount = intJ
                End If
            Next
            Me.tvSet.ExpandAll()
            ' With no remembered department, or no children, the root is selected. A remembered
            ' name that no longer exists leaves NodeCount at 0, so the first child is selected.
            If SelectNodeText = "" OrElse Me.tvSet.Nodes(0).Nodes.Count = 0 Then
                Me.tvSet.SelectedNode = Me.tvSet.Nodes(0)
            Else
                Me.tvSet.SelectedNode = Me.tvSet.Nodes(0).Nodes(NodeCount)
            End If
        End If
    End Sub
    Private Sub txtDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDel.Click
        Try
            DeleteNeedBookind()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub DeleteNeedBookind()
        Dim bln As Boolean = False
        Dim iRow As Int32
        If dgvResult.Rows.Count - 1 < 0 Or dgvResult.SelectedRows.Count = 0 Then Exit Sub

        ' Walks backwards because removing rows shrinks SelectedRows. A grid row is removed only
        ' when executeSQL reports success. Val keeps the ID numeric inside the statement.
        For iRow = dgvResult.SelectedRows.Count - 1 To 0 Step -1
            bln = executeSQL("delete from NeedBooking where ID =" & Val(dgvResult.SelectedRows(iRow).Cells(15).Value & "") & "")
            If bln = True Then
                dgvResult.Rows.RemoveAt(dgvResult.SelectedRows(iRow).Index)
            End If
        Next
        ' Reloads the current page with the department filter kept and any search condition
        ' dropped.
        GetBRecord(0, 1, "")
        cboPName.Text = ""
        txtType.Text = ""
        txtAppNum.Text = ""
    End Sub

    Private Sub txtModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtModify.Click
        Try
            MRecord(1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        Try
            If dgvResult.Rows.Count = 0 Then
                Exit Sub
            End If
            If dgvResult.CurrentRow.Index = 0 Then
            End If
            ' Approves the selection, or the current row when nothing is selected.
            SelectAgree()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdRefuse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefuse.Click
        Try
            ' Marks the current request as refused.
            MRecord(3)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub msgPJ_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent)

        Try
            Dim srcPoint As Point
            ' Does nothing unless listBID has entries and the grid has at least two rows.
            If listBID.Count <= 0 Or dgvResult.Rows.Count < 2 Or dgvResult.CurrentRow.Index > dgvResult.Rows.Count - 1 Then Exit Sub
            If e.button = 2 Then '鼠标右键 
                ' Converts the click point to form coordinates by adding the grid's and group
                ' box's offsets, so the menu opens under the mouse.
                srcPoint = New Point(e.x + dgvResult.Left + grpZH.Left, e.y + dgvResult.Top + grpZH.Top)
                Me.ctmMsg.Show(Me, srcPoint)
            Else
                ' Clears the warehouse fields first, so a row with no stock does not keep the
                ' previous row's figures.
                cbo_Storage.Text = ""
                txt_WareHouseNum.Text = ""
                txtUnit.Text = ""
                lb_pjid.Text = ""
                SendOneRowTable(dgvResult.CurrentRow.Index)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Prints the selected grid rows as a ruled table: title, customer from cboPName, a header row,
    ''' one band per row, then total, remark, operator and date. Row i starts at y = intTop +
    ''' i·(font12.Height + 2·space). If font12.Height were 16, space is 4, intTop is 120 and row 1
    ''' starts at 144.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Dim p1 As New Pen(Color.Black, 3)
        Dim p2 As New Pen(Color.Black, 1)

        Dim font10 As New Font("Arial", 9)
        Dim font15 As New Font("Arial", 20)
        Dim font12 As New Font("Arial", 10)
        Try
            Dim g As Graphics = e.Graphics

            Dim leftMargin As Int32 = pdoc.DefaultPageSettings.Margins.Left
            Dim printHeight As Int32 = pdoc.DefaultPageSettings.PaperSize.Height - pdoc.DefaultPageSettings.Margins.Top - pdoc.DefaultPageSettings.Margins.Bottom
            Dim printWidth As Int32 = pdoc.DefaultPageSettings.PaperSize.Width - pdoc.DefaultPageSettings.Margins.Left - pdoc.DefaultPageSettings.Margins.Right
            ' Landscape swaps the printable width and height.
            If pdoc.DefaultPageSettings.Landscape Then
                Dim pageTmp As Int32 = printHeight
                printHeight = printWidth
                printWidth = pageTmp
            End If

            Dim pageLines As Int32 = printHeight / font10.Height '可用于输出的行数 
            Dim rectDraw As New System.Drawing.RectangleF(pdoc.DefaultPageSettings.Margins.Left, pdoc.DefaultPageSettings.Margins.Top, printWidth, printHeight)
            Dim sf As New StringFormat(StringFormatFlags.LineLimit)
            Dim intPrintPage As Int32

            Dim space As Int32 = font12.Height / 4

            Dim strCaption As String = g_strCaption & "出库清单"
            Dim i As Integer = 0
            Dim intRows As Int32 = dgvResult.Rows.Count - 1
            ' Centres the title roughly, assuming 30 units per character.
            g.DrawString(strCaption, font15, Brushes.Black, leftMargin + (printWidth - strCaption.Length * 30) / 2, 40)
            g.DrawString("NO. ", font12, Brushes.Black, leftMargin + 60 + printWidth * 3 / 4, 75)
            g.DrawString("客户单位：", font12, Brushes.Black, leftMargin + 10, 100)
            g.DrawString(cboPName.Text, font12, Brushes.Black, leftMargin + 90, 100)
            Dim intTop As Int32 = 100 + font12.Height + space
            g.DrawLine(p2, leftMargin, intTop, leftMargin + printWidth, intTop)
            i = 0
            ' Vertical rules sit at 0, ¼, ½, ⅝, ¾ and ⅞ of the width and at the right edge. The
            ' same positions are repeated for every band.
            g.DrawLine(p2, leftMargin, i * font12.Height + intTop + 2 * i * space, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString(Me.dgvResult.Columns(3).HeaderText, font12, Brushes.Black, leftMargin + 30, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, CInt(leftMargin + printWidth / 4), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth / 4), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString(Me.dgvResult.Columns(4).HeaderText, font12, Brushes.Black, CInt(leftMargin + printWidth / 4) + 30, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, CInt(leftMargin + printWidth / 2), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth / 2), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString(Me.dgvResult.Columns(5).HeaderText, font12, Brushes.Black, CInt(leftMargin + printWidth / 2) + 30, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, CInt(leftMargin + printWidth * 5 / 8), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth * 5 / 8), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString("单位", font12, Brushes.Black, CInt(leftMargin + printWidth * 5 / 8) + 30, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, CInt(leftMargin + printWidth * 3 / 4), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth * 3 / 4), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString(Me.dgvResult.Columns(12).HeaderText, font12, Brushes.Black, CInt(leftMargin + printWidth * 3 / 4) + 15, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, CInt(leftMargin + printWidth * 7 / 8), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth * 7 / 8), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString("申请人", font12, Brushes.Black, CInt(leftMargin + printWidth * 7 / 8) + 15, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, leftMargin + printWidth, i * font12.Height + intTop + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawLine(p2, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            i = 1
            For intPrintPage = intNextPrintRow To intRows
                ' Rows that are not selected are skipped and take no band.
                If dgvResult.Rows(intPrintPage).Selected = True Then
                    ' Starts a new page when this row plus the total, remark and footer lines
                    ' would pass the bottom margin, and resumes at this row next time. The i > 1
                    ' test guarantees at least one row per page, so paging always moves forward.
                    If i > 1 AndAlso (i + 4) * font12.Height + intTop + 3 * space + 2 * (i + 2) * space > e.MarginBounds.Bottom Then
                        intNextPrintRow = intPrintPage
                        e.HasMorePages = True
                        Exit Sub
                    End If
                    g.DrawLine(p2, leftMargin, i * font12.Height + intTop + 2 * i * space, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    g.DrawString(Me.dgvResult.Rows(intPrintPage).Cells(3).Value, font12, Brushes.Black, leftMargin + 30, i * font12.Height + intTop + space + 2 * i * space)
                    g.DrawLine(p2, CInt(leftMargin + printWidth / 4), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth / 4), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    g.DrawString(Me.dgvResult.Rows(intPrintPage).Cells(4).Value, font12, Brushes.Black, CInt(leftMargin + printWidth / 4) + 30, i * font12.Height + intTop + space + 2 * i * space)
                    g.DrawLine(p2, CInt(leftMargin + printWidth / 2), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth / 2), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    g.DrawString(Me.dgvResult.Rows(intPrintPage).Cells(5).Value, font12, Brushes.Black, CInt(leftMargin + printWidth / 2) + 30, i * font12.Height + intTop + space + 2 * i * space)
                    g.DrawLine(p2, CInt(leftMargin + printWidth * 5 / 8), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth * 5 / 8), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    ' The unit is read from PJ for each printed row by name and type, with single
                    ' quotes doubled.
                    g.DrawString(GetFirstRecord("select Unit from PJ where Name='" & Replace(Me.dgvResult.Rows(intPrintPage).Cells(3).Value & "", "'", "''") & "' and Type='" & Replace(Me.dgvResult.Rows(intPrintPage).Cells(4).Value & "", "'", "''") & "'", 0, 0), font12, Brushes.Black, CInt(leftMargin + printWidth * 5 / 8) + 30, i * font12.Height + intTop + space + 2 * i * space)
                    g.DrawLine(p2, CInt(leftMargin + printWidth * 3 / 4), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth * 3 / 4), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    g.DrawString(Me.dgvResult.Rows(intPrintPage).Cells(12).Value, font12, Brushes.Black, CInt(leftMargin + printWidth * 3 / 4) + 15, i * font12.Height + intTop + space + 2 * i * space)
                    g.DrawLine(p2, CInt(leftMargin + printWidth * 7 / 8), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth * 7 / 8), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    g.DrawString(Me.dgvResult.Rows(intPrintPage).Cells(1).Value, font12, Brushes.Black, CInt(leftMargin + printWidth * 7 / 8) + 15, i * font12.Height + intTop + space + 2 * i * space)
                    g.DrawLine(p2, leftMargin + printWidth, i * font12.Height + intTop + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    g.DrawLine(p2, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
                    i = i + 1
                End If
            Next
            ' All rows have been printed, so the next print job starts at the first row.
            intNextPrintRow = 0
            g.DrawLine(p2, leftMargin, i * font12.Height + intTop + 2 * i * space, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawLine(p2, CInt(leftMargin + printWidth * 3 / 4), i * font12.Height + intTop + 2 * i * space, CInt(leftMargin + printWidth * 3 / 4), (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString("（小写）￥：", font12, Brushes.Black, CInt(leftMargin + printWidth * 3 / 4), i * font12.Height + intTop + space + 2 * i * space)
            ' decSub is drawn as the total and is not computed here.
            g.DrawString(decSub, font12, Brushes.Black, CInt(leftMargin + printWidth * 7 / 8), i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, leftMargin + printWidth, i * font12.Height + intTop + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawLine(p2, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            i = i + 1
            g.DrawLine(p2, leftMargin, i * font12.Height + intTop + 2 * i * space, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString("备注：", font12, Brushes.Black, leftMargin + 30, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawString(txtRemark.Text, font12, Brushes.Black, leftMargin + 70, i * font12.Height + intTop + space + 2 * i * space)
            g.DrawLine(p2, leftMargin + printWidth, i * font12.Height + intTop + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawLine(p2, leftMargin, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space, leftMargin + printWidth, (i + 1) * font12.Height + intTop + 2 * space + 2 * i * space)
            g.DrawString("操作员：" & gUserName, font12, Brushes.Black, leftMargin + 30, (i + 1) * font12.Height + intTop + 3 * space + 2 * i * space)
            g.DrawString("日 期：" & Today.ToShortDateString(), font12, Brushes.Black, leftMargin + CInt(printWidth * 5 / 7) + 50, (i + 1) * font12.Height + intTop + 3 * space + 2 * i * space)
        Catch ex As Exception
            intNextPrintRow = 0
            System.Windows.Forms.MessageBox.Show("系统执行时发生以下错误：" + vbLf + _
                 "错误源：" + ex.Source.ToString() + _
                vbLf + "错误信息：" + ex.Message.ToString() + _
                vbLf + vbLf + "请记录错误信息，并与管理员联系。", "系统提示")
        Finally
            ' Finally also runs on the early Exit Sub for a new page, so pens and fonts are
            ' released on every page.
            p1.Dispose()
            p2.Dispose()
            font10.Dispose()
            font15.Dispose()
            font12.Dispose()
        End Try
    End Sub

End Class
