' Tracks orders sent to outside processing firms and their return: a per-firm count grid
' (dgvCompanyState) drives an order grid (dgvMechanic), and typing an order number and pressing
' Enter marks that order's newest send as returned. The string field str holds the date and state
' filter built by the search button. Firm clicks and the refreshes after deletes or cancellations
' reuse it, while the refreshes at load and after a scan use an unfiltered count query.
' Right-click menus cancel a send or a return by deleting or resetting OutWorkSend rows and
' removing the matching newest MProcedure entry. The order grid can be exported to an .xls
' workbook through Aspose.Cells, split over several sheets above 65535 rows.
Imports Aspose.Cells

Public Class frmOutWorkBack

    ''' <summary>
    ''' Extra SQL condition written against alias ows. It stays empty until the search button runs,
    ''' so lists are unfiltered at first.
    ''' </summary>
    Dim str As String = ""
    ''' <summary>
    ''' Day bounds of the search range as text: the start date at 00:00:00 and the end date at
    ''' 23:59:59.
    ''' </summary>
    Dim datS As String
    Dim datEnd As String
    Private Sub frmOutWorkBack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Centres the form horizontally on sizePForm and places it a quarter of the free
            ' height down.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' The default search range starts 30 days back; it only takes effect once the search
            ' button is pressed.
            dtpStart.Value = Now.AddDays(-30)
            '外加工厂列表
            getCompanyWorkCountList()
            GetImage(dgvMechanic, dgvMechanic.Columns("牙位").Index)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "frmOutWorkBack_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmOutWorkBack_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clears the shared flag blnOutWorkBack, which is declared outside this class, when
            ' the form closes.
            blnOutWorkBack = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "frmOutWorkBack_FormClosed", Err.Description)
        End Try
    End Sub

    '外加工数量列表
    Private Sub getCompanyWorkCountList()
        ' One row per firm: the firm name, the number of OutWorkSend rows whose MID still exists
        ' in Mechanic, and the firm id. The query uses alias s, so the ows-based filter in str
        ' cannot be appended here; setDgvCompanyStateContent is the filtered twin.
        g_f_FillDGV(DataS("select p.CompanyName,count(s.MID),p.id from OutWorkSend s,OutWorkCompany p  where s.CompanyID=p.ID and s.MID in (select ID from mechanic) group by p.id,p.CompanyName order by p.CompanyName"), dgvCompanyState, 2, 2, 0, 0)
    End Sub

    '设置外加厂列表
    Private Sub setDgvCompanyStateContent(ByVal strTemp As String)
        ' strTemp is spliced in before group by, so it must start with " and" and reference ows,
        ' as cmdSearch_Click builds it.
        g_f_FillDGV(DataS("select p.CompanyName,count(ows.MID),p.id from OutWorkSend ows,OutWorkCompany p  where ows.CompanyID=p.ID and ows.MID in (select ID from mechanic) " + strTemp + " group by p.id,p.CompanyName order by p.CompanyName"), dgvCompanyState, 2, 2, 0, 0)
    End Sub

    '外加工订单列表
    Private Sub getMechanicList(ByVal intCompanyID As Integer, Optional ByVal Fno As String = "")
        Dim TD As New DataTable
        Dim i As Integer = 0
        Dim strSql2 As String
        Dim strMpos As String = ""
        Dim strSql1 As String = ""
        Dim strSql3 As String = ""
        Dim strToothKind As String = ""
        Dim strHalfPro As String = ""
        ' Company-mode query: every send for a firm, with the out and back operators resolved from
        ' Employ and ToothKind left blank.
        strSql1 = "select distinct FactureNo  ,HName  ,AcceptDate ,DeliverDate,PlanDate ,OutDate,o.OtherName OutOperate,ows.BackDate,b.OtherName BackOperate, '' ToothKind , SumPrice ,M.ID MID ,Isnull(ows.Finished,0) Finished ,ows.ID from OutWorkSend ows   join Mechanic m on ows.MID =m.ID   left join Employ o on o.id=ows.OutOperateId left join Employ b on b.id =ows.BackOperateId  where  1=1 "
        ' Scan-mode query: only the newest send for one order number, whatever the firm, so an
        ' order sent more than once resolves to its latest OutWorkSend.
        strSql2 = "select top 1 FactureNo  ,HName  ,AcceptDate ,DeliverDate,PlanDate , OutDate,o.OtherName OutOperate,ows.BackDate,b.OtherName BackOperate, '' ToothKind , SumPrice ,M.ID MID ,Isnull(ows.Finished,0) Finished ,ows.ID from OutWorkSend ows   join Mechanic m on ows.MID =m.ID   left join Employ o on o.id=ows.OutOperateId left join Employ b on b.id =ows.BackOperateId  where  1=1 "
        If Fno = "" Then
            ' Company mode also applies the search filter in str. strSql3 restricts tooth kinds to
            ' products the firm is set up for.
            strSql1 = strSql1 + " And ows.CompanyID = " & intCompanyID & str
            strSql3 = " And ows.CompanyID = " & intCompanyID
        Else
            ' Quotes are doubled so that an order number containing ' stays inside the literal.
            ' strSql3 stays empty, so products are not limited by firm.
            strSql2 = strSql2 & " And m.FactureNo= '" & Fno.Replace("'", "''") & "' order by ows.ID desc"
            strSql1 = strSql2
        End If
        TD = DataS(strSql1)
        g_f_FillDGV(TD, dgvMechanic, 14, -1, -1, 0)
        Application.DoEvents()
        dgvMechanic.Columns("牙位").Width = 150
        ' Rows of TD and of dgvMechanic are taken to line up index for index after the fill.
        For i = 0 To TD.Rows.Count - 1
            dgvMechanic.Rows(i).Height = 40
            ' Filter passed to MPos. A tooth kind counts when it is a product sent for this order,
            ' either directly (ProKind=1) or through a half product mapped via OutWorkHalfAndPro
            ' (ProKind=0). In company mode it must also be configured for that firm in
            ' OutWorkCompanyPro.
            strToothKind = " and exists ( select ows.ID from OutWorkCompanyPro ows join Product p on ows.proid=p.ID where ows.ID >0 And ToothKind =p.Name " + strSql3 + ")  " & _
                 " and ToothKind in (select Product.Name from OutWorkSend,OutWorkSendDetail,Product where OutWorkSend.ID=OutWorkSendDetail.OutWorkSendID and OutWorkSend.MID=" & TD.Rows(i).Item("MID") & " and Product.ID=OutWorkSendDetail.ProID and ProKind=1" & _
              " Union select Product.Name from OutWorkSend,OutWorkSendDetail,Product,OutWorkHalfAndPro where OutWorkSend.ID=OutWorkSendDetail.OutWorkSendID and OutWorkSend.MID=" & TD.Rows(i).Item("MID") & " and OutWorkSendDetail.ProID=OutWorkHalfAndPro.HalfProID and Product.ID=OutWorkHalfAndPro.ProID and ProKind=0)"
            strMpos = MPos(TD.Rows(i).Item("MID"), strToothKind)
            ' Comma-separated positions become slash-separated before being drawn, e.g. "11,12" is
            ' passed as "11/12".
            dgvMechanic.Rows(i).Cells("牙位").Value = New DentalLibrary.print.ToothPosition().getToothPositionBmp(strMpos.Replace(",", "/"))
            strToothKind = "select Name from OutWorkSend,OutWorkSendDetail,Product where OutWorkSend.ID=OutWorkSendDetail.OutWorkSendID and OutWorkSend.MID=" & TD.Rows(i).Item("MID") & " and ProKind=1 and ProID=Product.ID"
            strHalfPro = "select HalfPro from OutWorkSend,OutWorkSendDetail,OutWorkHalfPro where OutWorkSend.ID=OutWorkSendDetail.OutWorkSendID and OutWorkSend.MID=" & TD.Rows(i).Item("MID") & " and ProKind=0 and ProID=OutWorkHalfPro.ID"
            ' The product cell shows the first direct product and the first half product joined by
            ' a comma when both exist, and otherwise whichever one exists; e.g. product A with
            ' half product B gives "A,B".
            dgvMechanic.Rows(i).Cells("产品名称").Value = GetFirstRecord(strToothKind, 0, 1)
            If GetFirstRecord(strToothKind, 0, 1) <> "" Then
                dgvMechanic.Rows(i).Cells("产品名称").Value = GetFirstRecord(strToothKind, 0, 1)
                If GetFirstRecord(strHalfPro, 0, 1) <> "" Then
                    dgvMechanic.Rows(i).Cells("产品名称").Value = GetFirstRecord(strToothKind, 0, 1) & "," & GetFirstRecord(strHalfPro, 0, 1)
                End If
            Else
                dgvMechanic.Rows(i).Cells("产品名称").Value = GetFirstRecord(strHalfPro, 0, 1)
            End If
        Next i
        GetImage(dgvMechanic, dgvMechanic.Columns("牙位").Index)
        ' A count above 1 means at least one order row, since the grid's last row is not an order
        ' (compare changeMState).
        If dgvMechanic.Rows.Count > 1 Then cmdDel.Enabled = True
    End Sub

    '外加工订单删除
    Private Sub delMechanic(ByVal intMID As Integer)
        ' Details go first, before their OutWorkSend row. The "in" subquery
        ' covers every OutWorkSend row for this MID.
        executeSQL("Delete from OutWorkSendDetail where OutWorkSendID in (select ID from OutWorkSend where MID=" & intMID & ")")
        ' Both statements run as one batch. Every '外加工送出' step and every OutWorkSend row of the
        ' order are removed, unlike the context-menu cancel, which removes one send and only the
        ' newest step.
        executeSQL(" Delete MProcedure where MID =" & intMID & " and DProcedure ='外加工送出' " & _
                    "delete from OutWorkSend where MID=" & intMID)
        showMSG("外加工订单删除成功！", msgStyle.sysOK)
    End Sub

    Private Sub changeMState(ByVal strFactureNo As String)
        ' Disabled first; getMechanicList turns it back on only when the scan finds a send.
        cmdDel.Enabled = False
        getMechanicList(0, strFactureNo)
        ' A single remaining row means no OutWorkSend exists for the scanned number.
        If Me.dgvMechanic.Rows.Count = 1 Then
            showMSG("当前扫描的订单号没有外送", msgStyle.sysOK)
            Return
        End If

        ' An already returned send is left untouched, so scanning twice does not record a second
        ' return.
        If Me.dgvMechanic.Rows(0).Cells("Finished").Value = 1 Then
            Return
        End If

        ' Marks the newest send as returned with the server time and the current user's id, then
        ' logs a '外加工返回' step through saveOne.
        executeSQL("update OutWorkSend set Finished=1,BackDate=getdate(),BackOperateId=" & gUserDID & " where ID=" & Me.dgvMechanic.Rows(0).Cells("ID").Value)
        Call saveOne(Me.dgvMechanic.Rows(0).Cells("MID").Value, gUserDept, gUserName, gUserName, Now, Now, "外加工返回", "", -1, -1, 1, -1, 0, 0, "外加工返回", 0, "", 1, "")
        ' Grid cells are updated in place instead of reloading the list.
        Me.dgvMechanic.Rows(0).Cells("返回时间").Value = Date.Now
        Me.dgvMechanic.Rows(0).Cells("接收人").Value = gUserName
        showMSG("扫描成功！", msgStyle.sysOK)
    End Sub
    Private Sub Export(ByVal dgv As DataGridView, ByVal path As String)
        ' The output always gets an .xls extension; see disposePath.
        path = disposePath(path)
        Dim book As New Workbook
        book.Worksheets.Clear()
        Dim sheetCount As Object = 0
        '当行数超过65535时，拆分输出
        If dgv.Rows.Count > 65535 Then
            If dgv.Rows.Count Mod 65535 <> 0 Then
                sheetCount = dgv.Rows.Count \ 65535 + 1
            Else
                sheetCount = Convert.ToInt32(dgv.Rows.Count / 65535)
            End If
        End If
        Dim sheet As Worksheet
        ' sheetCount stays 0 for 65535 rows or fewer, which falls through to the single sheet
        ' written by FillSheet.
        If sheetCount > 1 Then
            For k As Integer = 0 To sheetCount - 1
                Dim columnsCount As Object = dgv.Columns.Count
                sheet = book.Worksheets.Add("订单明细" + (k + 1).ToString)
                '处理 表头
                Dim h As Integer = 0
                ' Only visible columns are written, and h packs them leftwards so hidden columns
                ' leave no gaps.
                For i As Integer = 0 To columnsCount - 1
                    If dgv.Columns(i).Visible Then
                        sheet.Cells(0, h).PutValue(dgv.Columns(i).HeaderText)
                        h += 1
                    End If
                Next
                '处理内容
                If k + 1 = sheetCount Then
                    For i As Integer = 0 To dgv.Rows.Count Mod 65535 - 1
                        Dim r As Integer = 0
                        For j As Integer = 0 To columnsCount - 1
                            If dgv.Columns(j).Visible Then
                                '判断是否存在FlexSlit的列，如果存在则生成图片，否则填充值
                                If dgv.Columns(j).HeaderText = "牙位" Then
                                    ' Tooth-position images are saved to a BMP stream and placed
                                    ' as pictures anchored at that cell. Empty image cells are
                                    ' skipped but still take up a column.
                                    If Not IsNothing(dgv.Rows(65535 * k + i).Cells(j).Value) And Not IsDBNull(dgv.Rows(65535 * k + i).Cells(j).Value) Then
                                        Dim ms As New System.IO.MemoryStream()
                                        Dim bmp2 As System.Drawing.Image = CType(dgv.Rows(65535 * k + i).Cells(j).Value, System.Drawing.Image)
                                        bmp2.Save(ms, Drawing.Imaging.ImageFormat.Bmp)
                                        sheet.Pictures.Add(i + 1, r, ms)
                                        sheet.Cells.SetColumnWidth(r, 25)
                                        sheet.Cells.SetRowHeight(i + 1, 30)
                                    End If
                                Else
                                    sheet.Cells(i + 1, r).PutValue(dgv.Rows(65535 * k + i).Cells(j).Value.ToString)
                                    sheet.Cells.SetColumnWidth(r, 15)
                                    sheet.Cells.SetRowHeight(i + 1, 30)
                                End If
                                r += 1
                            End If
                        Next
                    Next
                Else
                    For i As Integer = 0 To 65534
                        Dim r As Integer = 0
                        For j As Integer = 0 To columnsCount - 1
                            If dgv.Columns(j).Visible Then
                                '判断是否存在FlexSlit的列，如果存在则生成图片，否则填充值
                                If dgv.Columns(j).HeaderText = "牙位" Then
                                    If Not IsNothing(dgv.Rows(65535 * k + i).Cells(j).Value) And Not IsDBNull(dgv.Rows(65535 * k + i).Cells(j).Value) Then
                                        Dim ms As New System.IO.MemoryStream()
                                        Dim bmp2 As System.Drawing.Image = CType(dgv.Rows(65535 * k + i).Cells(j).Value, System.Drawing.Image)
                                        bmp2.Save(ms, Drawing.Imaging.ImageFormat.Bmp)
                                        sheet.Pictures.Add(i + 1, r, ms)
                                        sheet.Cells.SetColumnWidth(r, 25)
                                        sheet.Cells.SetRowHeight(i + 1, 30)
                                    End If
                                Else
                                    sheet.Cells(i + 1, r).PutValue(dgv.Rows(65535 * k + i).Cells(j).Value.ToString)
                                    sheet.Cells.SetColumnWidth(r, 15)
                                    sheet.Cells.SetRowHeight(i + 1, 30)
                                End If
                                r += 1
                            End If
                        Next
                    Next
                End If
            Next
        Else
            sheet = book.Worksheets.Add("订单明细")
            FillSheet(dgv, sheet)
        End If
        book.Save(path)
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Writes headers for the visible columns, then each grid row except the last, one sheet row
    ''' lower so that row 0 stays the header.
    ''' </summary>
    Private Sub FillSheet(ByVal dgv As DataGridView, ByVal sheet As Worksheet)
        Dim count As New Integer()
        Dim columnsCount As Integer = dgv.Columns.Count
        Dim rowsCount As Integer = dgv.Rows.Count
        '处理 表头
        For i As Integer = 0 To columnsCount - 1
            If dgv.Columns(i).Visible Then
                sheet.Cells(0, count).PutValue(dgv.Columns(i).HeaderText)
                count += 1
            End If
        Next
        '处理内容
        For i As Integer = 0 To rowsCount - 2
            ' count is reset for each row so that visible cells pack into consecutive sheet
            ' columns.
            count = 0
            For j As Integer = 0 To columnsCount - 1
                If dgv.Rows(i).Cells(j).Visible Then
                    '判断是否存在FlexSlit的列，如果存在则生成图片，否则填充值
                    If dgv.Columns(j).HeaderText = "牙位" Then
                        If Not IsNothing(dgv.Rows(i).Cells(j).Value) And Not IsDBNull(dgv.Rows(i).Cells(j).Value) Then
                            Dim ms As New System.IO.MemoryStream()
                            Dim bmp2 As System.Drawing.Image = CType(dgv.Rows(i).Cells(j).Value, System.Drawing.Image)
                            bmp2.Save(ms, Drawing.Imaging.ImageFormat.Bmp)
                            sheet.Pictures.Add(i + 1, count, ms)
                            sheet.Cells.SetColumnWidth(count, 25)
                            sheet.Cells.SetRowHeight(i + 1, 30)
                        End If
                    Else
                        sheet.Cells(i + 1, count).PutValue(dgv.Rows(i).Cells(j).Value.ToString)
                        sheet.Cells.SetColumnWidth(count, 15)
                        sheet.Cells.SetRowHeight(i + 1, 30)
                    End If
                    count += 1
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' For example, "D:/out/list.xlsx" becomes "D:\out\list.xls". The name must contain a dot,
    ''' since everything from the last dot on is replaced.
    ''' </summary>
    Private Function disposePath(ByVal path As String) As String
        path = path.Replace("/", "\")
        path = path.Substring(0, path.LastIndexOf("."))
        path += ".xls"
        Return path
    End Function
    Private Sub dgvCompanyState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvCompanyState.Click
        Try
            ' The clicked firm's first-cell Tag is passed as the company id. The current search
            ' filter in str is applied inside getMechanicList.
            getMechanicList(dgvCompanyState.CurrentRow.Cells(0).Tag)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "dgvCompanyState_Click", Err.Description)
        End Try
    End Sub

    Private Sub txtFactureNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNo.KeyDown
        Try
            ' Only Enter submits the typed order number.
            If e.KeyCode <> Keys.Enter Then Exit Sub
            changeMState(Me.txtFactureNo.Text)
            ' Counts are refreshed without the search filter, unlike after deletes and
            ' cancellations.
            getCompanyWorkCountList()
            ' Selecting the text lets the next typed number replace it.
            txtFactureNo.SelectAll()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "txtFactureNo_KeyDown", Err.Description)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            If IsNothing(dgvMechanic.CurrentRow) Then Return
            If IsNothing(dgvMechanic.CurrentRow.Cells("MID").Value) Then Return
            ' Deletes by the order's MID, so every send of that order is removed, not only the
            ' selected row's send.
            delMechanic(dgvMechanic.CurrentRow.Cells("MID").Value)
            ' Only the firm counts are refreshed; the order grid keeps showing the deleted rows
            ' until it is reloaded.
            setDgvCompanyStateContent(str)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "cmdDel_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            datS = dtpStart.Value.ToShortDateString + " 00:00:00"
            datEnd = dtpEnd.Value.ToShortDateString + " 23:59:59"
            ' Out only: unfinished sends by out date. Back only: finished sends by back date, with
            ' a null Finished counted as finished. Both or neither: all sends by out date.
            If chkOut.Checked = True And chkBack.Checked = False Then
                str = " and isnull(ows.finished,0)=0 and ows.OutDate>='" + datS + "' and ows.OutDate<='" + datEnd + "'"
            ElseIf chkOut.Checked = False And chkBack.Checked = True Then
                str = " and isnull(ows.finished,1)=1 and ows.BackDate>='" + datS + "' and ows.BackDate<='" + datEnd + "'"
            Else
                str = " and ows.OutDate>='" + datS + "' and ows.OutDate<='" + datEnd + "'"
            End If
            ' The filter stays in str and is reused by later firm clicks and refreshes.
            setDgvCompanyStateContent(str)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "cmdSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try
            ' Fewer than two rows means only the grid's non-order row is present.
            If Me.dgvMechanic.Rows.Count < 2 Then
                MsgBox("无数据可导出")
                Return
            End If
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Export(dgvMechanic, SaveFileDialog1.FileName)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "cmdExport_Click", Err.Description)
        End Try
    End Sub

    Private Sub dgvMechanic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvMechanic.Click
        Try
            If IsNothing(dgvMechanic.CurrentRow) Then Return
            If IsNothing(dgvMechanic.CurrentRow.Cells("MID").Value) Then Return
            ' A finished send hides the delete button; an unfinished one shows it.
            If dgvMechanic.CurrentRow.Cells("Finished").Value = 1 Then
                cmdDel.Visible = False
            Else
                cmdDel.Visible = True
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "dgvMechanic_Click", Err.Description)
        End Try
    End Sub

    Private Sub dgvMechanic_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvMechanic.CellMouseDown
        Try
            Dim finished As Integer
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Header clicks (index -1) and the grid's last row get ContextMenuStrip3 instead
                ' of a per-send menu.
                If e.RowIndex >= 0 And e.RowIndex <> dgvMechanic.Rows.Count - 1 Then
                    ' A right-click selects the row under the mouse unless that row is already
                    ' part of the selection, so a multi-row selection survives.
                    If dgvMechanic.Rows(e.RowIndex).Selected = False Then
                        dgvMechanic.ClearSelection()
                        dgvMechanic.Rows(e.RowIndex).Selected = True
                    End If
                    If dgvMechanic.SelectedRows.Count = 1 Then dgvMechanic.CurrentCell = dgvMechanic.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    ' Finished is read from the database by send id rather than from the grid, so
                    ' a state changed since the list was loaded still picks the right menu.
                    finished = GetFirstRecord("select top 1 Finished from OutWorkSend where ID=" & dgvMechanic.CurrentRow.Cells("ID").Value & "", 1, 0)
                    If finished = 1 Then
                        dgvMechanic.ContextMenuStrip = ContextMenuStrip2
                    Else
                        dgvMechanic.ContextMenuStrip = ContextMenuStrip1
                    End If
                Else
                    dgvMechanic.ContextMenuStrip = ContextMenuStrip3
                End If
                dgvMechanic.Show()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "dgvMechanic_CellMouseDown", Err.Description)
        End Try
    End Sub

    Private Sub 取消外送ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 取消外送ToolStripMenuItem.Click
        Try
            ' Details go first, then the send itself, both by the selected send's ID. After that,
            ' only the newest '外加工送出' step of the order is removed.
            executeSQL("delete from OutWorkSendDetail where OutWorkSendID=" & dgvMechanic.CurrentRow.Cells("ID").Value)
            executeSQL("delete from OutWorkSend where ID=" & dgvMechanic.CurrentRow.Cells("ID").Value & "")
            executeSQL("delete from Mprocedure where ID=(select top 1 ID from Mprocedure where DProcedure='外加工送出' and MID=" & dgvMechanic.CurrentRow.Cells("MID").Value & " order by ID desc)")
            setDgvCompanyStateContent(str)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "取消外送ToolStripMenuItem_Click", Err.Description)
        End Try
    End Sub

    Private Sub 取消返回ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 取消返回ToolStripMenuItem1.Click
        Try
            ' Undoes a return: clears the finished flag, back date and operator, then removes only
            ' the newest '外加工返回' step for the order.
            executeSQL("update OutWorkSend set Finished=0,BackDate=null,BackOperateId=null where ID=" & dgvMechanic.CurrentRow.Cells("ID").Value)
            executeSQL("delete from Mprocedure where ID=(select top 1 ID from Mprocedure where DProcedure='外加工返回' and MID=" & dgvMechanic.CurrentRow.Cells("MID").Value & "order by ID desc)")
            setDgvCompanyStateContent(str)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkBack", "取消返回ToolStripMenuItem_Click", Err.Description)
        End Try
    End Sub
End Class
