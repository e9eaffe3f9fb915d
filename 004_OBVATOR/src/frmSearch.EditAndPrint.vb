' Refreshes rows of the search-result grid after a record is edited in its own form, and prints
' the grid as a paged table. mnuEdit_Click picks an editor by search category and passes it the ID
' from selectID at the grid row minus one, because grid row 0 is the header. The rw routines then
' reload that one record by adding an ID filter to strSQLQuery and rewrite the row's cells.
' cmdPrint_Click resets intPageNum and intCurrentRowNum, and pdoc_PrintPage draws one page per
' call, advancing those shared counters and resetting them after the last page.
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form



    Private Function rwPJBooking()
        Dim rst As New ADODB.Recordset
        Dim m_row As Integer
        Dim sqltemp As String
        ' The ID filter is joined with "and" when the stored query already contains "where", and
        ' starts a new where clause otherwise. For example, selecting grid row 3 reads
        ' selectID(2).
        If strSQLQuery.IndexOf("where") >= 0 Then
            sqltemp = strSQLQuery & " and NeedBooking.ID=" & CLng(selectID.Item(msgResult.Row - 1))
        Else
            sqltemp = strSQLQuery & " where NeedBooking.ID= " & CLng(selectID.Item(msgResult.Row - 1))
        End If
        rst.Open(sqltemp, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' When no record comes back, the grid row keeps its old text; only the first record is
        ' used.
        If rst.RecordCount > 0 Then
            rst.MoveFirst()
            ' Field 0 is never read, and fields 1 to 7 map to grid columns 1 to 7. A null field
            ' leaves the cell's previous text in place rather than blanking it.
            If Not IsDBNull(rst.Fields(1).Value) Then
                msgResult.set_TextMatrix(msgResult.Row, 1, rst.Fields(1).Value)    '产品
            End If
            If Not IsDBNull(rst.Fields(2).Value) Then
                msgResult.set_TextMatrix(msgResult.Row, 2, rst.Fields(2).Value)    '规格
            End If
            If Not IsDBNull(rst.Fields(3).Value) Then
                msgResult.set_TextMatrix(msgResult.Row, 3, rst.Fields(3).Value)    '色号
            End If
            If Not IsDBNull(rst.Fields(4).Value) Then
                msgResult.set_TextMatrix(msgResult.Row, 4, rst.Fields(4).Value)    '数量
            End If
            If Not IsDBNull(rst.Fields(5).Value) Then
                msgResult.set_TextMatrix(msgResult.Row, 5, rst.Fields(5).Value)    '预定完成日期
            End If
            If Not IsDBNull(rst.Fields(6).Value) Then
                msgResult.set_TextMatrix(msgResult.Row, 6, rst.Fields(6).Value)    '库存备品量
            End If
            If Not IsDBNull(rst.Fields(7).Value) Then
                msgResult.set_TextMatrix(msgResult.Row, 7, rst.Fields(7).Value)    '请求数量
            End If
        End If
        rst.Close()
    End Function

    Private Function rwEmploy()
        Dim rst As New ADODB.Recordset, m_row As Integer
        Dim sqltemp As String
        If strSQLQuery.IndexOf("where") >= 0 Then
            sqltemp = strSQLQuery & " and Employ.ID=" & CLng(selectID.Item(msgResult.Row - 1)) & ""
        Else
            sqltemp = strSQLQuery & " where Employ.ID=" & CLng(selectID.Item(msgResult.Row - 1)) & ""
        End If
        rst.Open(sqltemp, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rst.RecordCount > 0 Then
            rst.MoveFirst()
            ' m_row + 1 equals msgResult.Row, so every write below targets the selected row.
            m_row = msgResult.Row - 1
            If Not IsDBNull(rst.Fields(1).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 1, rst.Fields(1).Value)    '员工姓名
            End If
            If Not IsDBNull(rst.Fields(2).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 2, rst.Fields(2).Value)    '员工编码
            End If
            If Not IsDBNull(rst.Fields(3).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 3, rst.Fields(3).Value)    '性别
            End If
            If Not IsDBNull(rst.Fields(4).Value) Then
                ' Column 4 gets CountAge applied to the stored date with argument 1, not the raw
                ' date.
                msgResult.set_TextMatrix(m_row + 1, 4, CountAge(CDate(rst.Fields(4).Value), 1))
            End If
            If Not IsDBNull(rst.Fields(5).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 5, rst.Fields(5).Value)    '银行账号
            End If
            If Not IsDBNull(rst.Fields(6).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 6, rst.Fields(6).Value)    '银行名称
            End If
            If Not IsDBNull(rst.Fields(7).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 7, rst.Fields(7).Value)    '电话
            End If
            If Not IsDBNull(rst.Fields(8).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 8, rst.Fields(8).Value)
            End If
            If Not IsDBNull(rst.Fields(9).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 9, rst.Fields(9).Value)
            End If
            If Not IsDBNull(rst.Fields(10).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 10, rst.Fields(10).Value)
            End If
            If Not IsDBNull(rst.Fields(11).Value) Then
                msgResult.set_TextMatrix(m_row + 1, 11, rst.Fields(11).Value)
            End If
            ' Columns from 12 upward are filled only when the grid has at least 11 columns. Their
            ' source fields depend on cboItem: active employees map fields 12 and 14 to 17 into
            ' columns 12 to 16 (field 13 is skipped), while former employees put field 13 into
            ' column 12.
            If msgResult.Cols >= 11 Then
                If cboItem.Text = "在职员工" Then
                    If Not IsDBNull(rst.Fields(12).Value) Then
                        ' Field 12 is a date turned into a count by CountAge with argument 3
                        ' before display.
                        msgResult.set_TextMatrix(m_row + 1, 12, CountAge(CDate(rst.Fields(12).Value), 3))         '入司日数
                    End If

                    If Not IsDBNull(rst.Fields(14).Value) Then
                        msgResult.set_TextMatrix(m_row + 1, 13, rst.Fields(14).Value)
                    End If
                    If Not IsDBNull(rst.Fields(15).Value) Then
                        msgResult.set_TextMatrix(m_row + 1, 14, rst.Fields(15).Value)
                    End If
                    If Not IsDBNull(rst.Fields(16).Value) Then
                        msgResult.set_TextMatrix(m_row + 1, 15, rst.Fields(16).Value)
                    End If
                    If Not IsDBNull(rst.Fields(17).Value) Then
                        msgResult.set_TextMatrix(m_row + 1, 16, rst.Fields(17).Value)
                    End If
                ElseIf cboItem.Text = "离职员工" Then
                    If Not IsDBNull(rst.Fields(13).Value) Then
                        msgResult.set_TextMatrix(m_row + 1, 12, rst.Fields(13).Value)
                    End If

                End If
            End If
        End If
        rst.Close()
    End Function
    ''' <summary>
    ''' Opens the booking editor modally with the selected row's ID, so rwPJBooking, called right
    ''' after it returns, reads the saved values.
    ''' </summary>
    Private Function ePJBooking()
        Dim frmTemp As New frmPJBooking
        frmTemp.strID = selectID.Item(msgResult.Row - 1)
        frmTemp.ShowDialog()
    End Function
    ''' <summary>
    ''' The employee form is a modeless MDI child held in g_frmEmploy, and blnEmploy marks that one
    ''' is already open. In that case no new form is created, no new strID is set, and ShowChildform
    ''' only brings the existing form forward.
    ''' </summary>
    Private Function eEmploy()
        If blnEmploy Then
        Else
            g_frmEmploy = New frmEmploy()
            g_frmEmploy.strID = selectID.Item(msgResult.Row - 1)
            g_frmEmploy.MdiParent = g_frmMain
            g_frmEmploy.Show()
            blnEmploy = True
        End If
        ShowChildform(g_frmEmploy)
    End Function

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Grids of two rows or fewer, header included, are refused.
            If msgResult.Rows <= 2 Then
                MsgBox("不能打印空结果！", MsgBoxStyle.Exclamation, 1)
                Exit Sub
            End If
            pdoc.DocumentName = cboSearchClass.Text + "清单打印"
            pdoc.DefaultPageSettings.Margins.Top = 120  '设置顶边距为120
            pdoc.DefaultPageSettings.Margins.Bottom = 100
            pdoc.DefaultPageSettings.Margins.Left = 20
            pdoc.DefaultPageSettings.Margins.Right = 20
            ' Resetting both counters makes each print or preview start at page 1 and at grid row
            ' 1, just below the header row.
            intPageNum = 1
            intCurrentRowNum = 1
            If printreport <> "" Then pdoc.PrinterSettings.PrinterName = printreport
            ' Preview is chosen only when strFValue3 is exactly three characters long with "1" as
            ' the third; any other value prints directly.
            If strFValue3.Length = 3 Then
                If strFValue3.Substring(2, 1) = "1" Then
                    PrintPreviewDialog1.ShowDialog()
                Else
                    pdoc.Print()
                End If
            Else
                pdoc.Print()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "cmdPrint_Click", [Err].Description)
        End Try
    End Sub
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Dim strPage As String
        Try
            Dim g As Graphics = e.Graphics
            Dim linePen As New Pen(Color.Black, 1)
            Dim MyFontTitle As Font = New Font("Arial", 20)
            Dim MyFontContent As Font = New Font("Arial", 9)
            Dim intLPos, intTPos, intHeight, intRows, intWidth, i, j As Integer
            Dim intTotalWidth As Integer
            Dim intRowPos As Integer
            Dim intLineHeight As Integer
            Dim intSingleRowHight As Integer
            intLPos = pdoc.DefaultPageSettings.Margins.Left
            intTPos = pdoc.DefaultPageSettings.Margins.Top
            ' The printable area is the paper size minus the margins, and intLPos and intTPos are
            ' the page's top-left drawing origin.
            intHeight = pdoc.DefaultPageSettings.PaperSize.Height - pdoc.DefaultPageSettings.Margins.Top - pdoc.DefaultPageSettings.Margins.Bottom
            intWidth = pdoc.DefaultPageSettings.PaperSize.Width - pdoc.DefaultPageSettings.Margins.Left - pdoc.DefaultPageSettings.Margins.Right
            ' A row is 1.5 font heights tall, and intRows is how many rows fit. For example, paper
            ' height 1169 minus margins 120 and 100 gives 949; with a font height of 14 the line
            ' height is 21, and 949 / 21 rounds to 45 rows.
            intLineHeight = MyFontContent.Height * 3 / 2
            intRows = intHeight / intLineHeight
            ' A quarter font height is used as the vertical text offset inside a row.
            intSingleRowHight = MyFontContent.Height / 4
            ' intTempRow keeps this page's first row for the remaining-rows test at the end.
            Dim intTempRow As Integer = intCurrentRowNum '设置临时行数为当前行数，以免影响公共变量
            ' In landscape the height and width are swapped and the rows per page are recounted.
            If pdoc.DefaultPageSettings.Landscape Then   '设置为横向打印
                Dim intTemp As Integer
                intTemp = intHeight
                intHeight = intWidth
                intWidth = intTemp
                intRows = intHeight / intLineHeight
            End If
            '计算总宽
            For i = 0 To msgResult.Cols - 2 '最后一列“上传”不打印
                ' Grid columns 1 to Cols-1 are read, and column 0 is never printed. Widths are
                ' divided by 15 to scale them to print units. Columns no wider than 15 are skipped
                ' here and in both drawing loops, so the total width matches the sum of the drawn
                ' cells.
                If msgResult.get_ColWidth(i + 1) / 15 > 1 Then intTotalWidth += msgResult.get_ColWidth(i + 1) / 15 '如果列宽大于1个字符
            Next
            '打印标题
            If intPageNum = 1 Then
                Dim strTitle As String = cboSearchClass.Text + "清单"
                ' The title appears only on page 1 and is centered by assuming 30 units per
                ' character.
                g.DrawString(strTitle, MyFontTitle, Brushes.Black, intLPos + (intWidth - strTitle.Length * 30) / 2, 40)
            End If
            '画表头
            g.DrawLine(linePen, intLPos, intTPos - intLineHeight, intLPos + intTotalWidth, intTPos - intLineHeight)
            ' The header band sits in the top margin, one line height above intTPos.
            g.DrawLine(linePen, intLPos, intTPos - intLineHeight, intLPos, intTPos)
            For i = 0 To msgResult.Cols - 2 '最后一列“上传”不打印
                If msgResult.get_ColWidth(i + 1) / 15 > 1 Then
                    ' j accumulates the x offset. Each cell's text starts one unit past its left
                    ' edge, and a vertical line closes the cell on the right.
                    g.DrawString(Trim(msgResult.get_TextMatrix(0, i + 1)), MyFontContent, Brushes.Black, New RectangleF(intLPos + j + 1, intTPos - intSingleRowHight * 5, msgResult.get_ColWidth(i + 1) / 15 + 3, MyFontContent.Height + 2))
                    j += msgResult.get_ColWidth(i + 1) / 15
                    g.DrawLine(linePen, intLPos + j, intTPos - intLineHeight, intLPos + j, intTPos)
                End If
            Next
            ' j is cleared so the body rows start again at the left margin.
            j = 0
            g.DrawLine(linePen, intLPos, intTPos, intLPos + intTotalWidth, intTPos)
            ' Body rows start at intCurrentRowNum, the counter shared across PrintPage calls.
            For i = 0 To intRows - 1 '从第一行开始
                g.DrawLine(linePen, intLPos, intTPos + intRowPos, intLPos, intTPos + intRowPos + intLineHeight)  '打印首个竖线
                For c As Integer = 0 To msgResult.Cols - 2 '最后一列“上传”不打印
                    If msgResult.get_ColWidth(c + 1) / 15 > 1 Then
                        g.DrawString(Trim(msgResult.get_TextMatrix(intCurrentRowNum, c + 1)), MyFontContent, Brushes.Black, New RectangleF(intLPos + j + 1, intTPos + intRowPos + intSingleRowHight, msgResult.get_ColWidth(c + 1) / 15 + 3, MyFontContent.Height + 2))
                        j += msgResult.get_ColWidth(c + 1) / 15
                        g.DrawLine(linePen, intLPos + j, intTPos + intRowPos, intLPos + j, intTPos + intRowPos + intLineHeight)
                    End If
                Next
                j = 0
                intRowPos += intLineHeight
                g.DrawLine(linePen, intLPos, intTPos + intRowPos, intLPos + intTotalWidth, intTPos + intRowPos)
                intCurrentRowNum += 1
                ' Categories at index 0 to 3 print through grid row Rows-1, while other categories
                ' stop one row earlier. For example, with Rows = 10 the first group stops after
                ' row 9 and the others after row 8.
                If cboSearchClass.SelectedIndex = 0 Or cboSearchClass.SelectedIndex = 1 Or cboSearchClass.SelectedIndex = 2 Or cboSearchClass.SelectedIndex = 3 Then
                    If intCurrentRowNum = msgResult.Rows Then '如果打印到最后一行则跳出循环
                        Exit For
                    End If
                Else
                    If intCurrentRowNum = msgResult.Rows - 1 Then '如果打印到最后一行则跳出循环
                        Exit For
                    End If
                End If
            Next
            strPage = "第" & intPageNum & "页"
            ' The page number is centered below the body area.
            g.DrawString(strPage, MyFontContent, Brushes.Black, intLPos + (intWidth - strPage.Length * 30) / 2, intTPos + MyFontContent.Height + intHeight + 8)
            linePen.Dispose()
            MyFontTitle.Dispose()
            MyFontContent.Dispose()
            ' And binds tighter than Or here. The test is therefore "remaining rows exceed a page"
            ' combined with either "category 0 to 3" or "Rows-1 minus the start row exceeds a
            ' page". For example, with 100 rows and 45 rows per page, the starts are 1, 46 and 91,
            ' and at 91 the remaining 9 ends the job.
            If msgResult.Rows - intTempRow > intRows And (cboSearchClass.SelectedIndex >= 0 And cboSearchClass.SelectedIndex <= 3 Or msgResult.Rows - 1 - intTempRow > intRows) Then '如果剩余行数大于每页行数
                intPageNum += 1
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                ' Resetting the counters lets the next print or preview pass begin fresh.
                intPageNum = 1   '重置页码
                intCurrentRowNum = 1  '重置打印中的记录行数
            End If
        Catch ex As Exception
            MessageBox.Show("系统执行时发生以下错误：" & vbLf & "错误源：" & ex.Source.ToString & vbLf & "错误信息：" & ex.Message.ToString & vbLf & vbLf & "请记录错误信息，并与管理员联系。", "系统提示")
        End Try
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        Try
            ' A non-header cell must be selected, and column 1 of that row must hold text, unless
            ' the header of column 1 is "发票号码".
            If msgResult.Row > 0 And msgResult.Col > 0 Then
                If msgResult.get_TextMatrix(msgResult.Row, 1) <> "" Or msgResult.get_TextMatrix(0, 1) = "发票号码" Then
                    ' g_blnSearch is set before the editor opens. The booking and waste branches,
                    ' and the error handler, set it back to False.
                    g_blnSearch = True
                    Select Case cboSearchClass.Text
                        Case "领料申请"
                            Call ePJBooking()   '展示
                            Call rwPJBooking()
                            g_blnSearch = False
                        Case "员工查询"
                            Call eEmploy()
                            Call rwEmploy()
                        Case "废料处理"
                            ' "是" in column 4 marks an uploaded record, which cannot be edited.
                            If msgResult.get_TextMatrix(msgResult.Row, 4) = "是" Then
                                g_blnSearch = False
                                MsgBox("已上传记录不允许此操作！", MsgBoxStyle.Information, "温馨提示")
                                Exit Sub
                            End If

                            ' The waste form receives IsFromSearch and WID and is shown modally.
                            ' Its date and two name fields are then copied straight into grid
                            ' columns 1 to 3 instead of reloading the record.
                            Dim fgfWasteSteel As New frmWasteSteel  '从搜索界面调用窗体，此时需要参数
                            fgfWasteSteel.IsFromSearch = True
                            fgfWasteSteel.WID = selectID.Item(msgResult.Row - 1)
                            fgfWasteSteel.ShowDialog()
                            '显示搜索结果
                            msgResult.set_TextMatrix(msgResult.Row, 1, fgfWasteSteel.dtpDate.Value)
                            msgResult.set_TextMatrix(msgResult.Row, 2, fgfWasteSteel.txtDealPName.Text)
                            msgResult.set_TextMatrix(msgResult.Row, 3, fgfWasteSteel.txtSuperviseName.Text)
                            g_blnSearch = False
                    End Select
                End If
            End If
        Catch ex As Exception
            g_blnSearch = False '赋值变量g_blnSearch为True之后，若发生了错误，导致未执行后面的代码，那么不可以再搜索执行任何语句，因此将变量置False。
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "mnuEdit_Click", [Err].Description)
        End Try
    End Sub
End Class
