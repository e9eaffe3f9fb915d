' Lists the pending pre-out records (those whose isout is not 1) in dgv_Result and lets the user
' open their linked booking lines or delete a record with everything attached to it. Load and the
' refresh button both fill the grid through ReadInfo, and column 0 holds the record id that the
' double-click and delete handlers read back from the current row. A double-click gathers the
' NeedBookingID values from PreOutDetail into a comma list. It then creates or reuses g_frmBooking
' and refills that form's grid and listBID from a NeedBooking/PJ join limited to that list.
Imports ADODB
Public Class frmPreOutinfo

    Private Sub frmPreOutinfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        clsSumIn()
        ReadInfo()
    End Sub

    ''' <summary>
    ''' ReadInfo only appends rows, so callers that need a fresh list clear dgv_Result first, as
    ''' btnF5_Click does.
    ''' </summary>
    Public Sub ReadInfo()
        Dim i As Integer
        Dim row As Integer
        Dim rst As New ADODB.Recordset
        Dim sql As String = "Select id,dept,person,outtime,operator From preoutinfo where isout<>1"

        rst.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rst.RecordCount > 0 Then
            rst.MoveFirst()
            For i = 0 To rst.RecordCount - 1
                ' The grid keeps a trailing new-row placeholder, so the added row sits at Count -
                ' 2. For example, an empty grid has 1 row, and after Add it has 2, giving row 0.
                dgv_Result.Rows.Add(1)
                row = dgv_Result.Rows.Count - 2
                ' Null fields leave their cell empty instead of writing DBNull into the grid.
                If IsDBNull(rst(0).Value) = False Then dgv_Result.Rows(row).Cells(0).Value = rst(0).Value
                If IsDBNull(rst(1).Value) = False Then dgv_Result.Rows(row).Cells(1).Value = rst(1).Value
                If IsDBNull(rst(2).Value) = False Then dgv_Result.Rows(row).Cells(2).Value = rst(2).Value
                If IsDBNull(rst(3).Value) = False Then dgv_Result.Rows(row).Cells(3).Value = rst(3).Value
                If IsDBNull(rst(4).Value) = False Then dgv_Result.Rows(row).Cells(4).Value = rst(4).Value
                rst.MoveNext()
            Next
        End If
        rst.Close()

    End Sub

    Public Sub clsSumIn()
    End Sub

    Private Sub msgResult_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmPreOutinfo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' The global flag is reset on close, and any exception is shown in a message box
            ' rather than stopping the close.
            blnprepareOut = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgv_Result_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Result.CellDoubleClick
        Dim n As Integer
        Dim rst As New ADODB.Recordset
        Try
            ' This exits when there are no data rows or when the placeholder row is current. With
            ' Count = 3, rows 0 and 1 are data, and index 2 exits.
            If dgv_Result.Rows.Count - 2 < 0 Or dgv_Result.CurrentRow.Index > dgv_Result.Rows.Count - 2 Then Exit Sub
            ' The id goes into the shared prepareOutID and is concatenated as is into the WHERE
            ' clause below.
            prepareOutID = dgv_Result.CurrentRow.Cells(0).Value
            Dim strNeedBookingID As String = ""

            Dim sql As String = "select NeedBookingID from PreOutDetail" & _
                                " where PreOutInfoID=" & prepareOutID & ""
            rst.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rst.RecordCount > 0 Then
                ' This builds a comma list for the later "n.id in(...)" filter. For example,
                ' detail ids 5, 9 and 12 give "5,9,12".
                For n = 0 To rst.RecordCount - 1
                    If n = 0 Then
                        strNeedBookingID = rst(0).Value
                    Else
                        strNeedBookingID = strNeedBookingID & "," & rst(0).Value
                    End If
                    rst.MoveNext()
                Next
            End If
            rst.Close()

            ' With no detail rows, the list stays empty and the booking form is never touched.
            If strNeedBookingID = "" Then
                Exit Sub
            End If
            ' blnBooking records whether g_frmBooking already exists. The first call creates it as
            ' an MDI child of g_frmMain with IsLostPJ False, and later calls reuse that instance.
            If blnBooking = False Then
                g_frmBooking = New frmBooking
                g_frmBooking.MdiParent = g_frmMain
                g_frmBooking.IsLostPJ = False
                g_frmBooking.Show()
                blnBooking = True
            End If
            ShowChildform(g_frmBooking)
            ' listBID is emptied so that it ends up holding only the ids loaded from this
            ' selection.
            g_frmBooking.listBID.Clear()
            ' The result columns by index are: 0-11 booking fields, 12 n.ID, 13 RealNum, 14 latest
            ' sale date for the same ware and customer, 15 quantity sold in the last 30 days to
            ' that customer and person, 16 PJ.Num, 17 PJ.ID and 18 UnitID. Rows with Saled '4' are
            ' excluded, and wares are matched to PJ by name and type.
            Dim strSQL As String = "select n.PName,n.Person,n.Phone,WareName,WareType,n.Num,n.BDate," & _
                                    "RDate,AppNum,RPerson,Saled,n.Remark,n.ID,n.RealNum, " & _
                                    "(select max(SDate) from Sale,Detail " & _
                                    "where Sale.ID=Detail.SID and Detail.Name=n.WareName " & _
                                    "and Detail.Type=n.WareType and CName=n.PName)," & _
                                    "(select Sum(Detail.Num) from Sale,Detail where Sale.ID=Detail.SID and " & _
                                    "Detail.Name=n.WareName and Detail.Type=n.WareType and CName=n.PName" & _
                                    " and Person=n.Person and Sale.SDate>='" & _
                                    getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now.AddDays(-30), 1) & "')," & _
                                    "PJ.Num,PJ.ID,N.UnitID" & _
                                    " from NeedBooking n,PJ where n.Saled<>'4' and n.WareName=PJ.Name and n.WareType=PJ.Type"
            ' When a purview string exists, gstrWareHouseClass is non-empty and the character at
            ' index 94 compares equal to 0, PJ kinds listed in gstrWareHouseClass are excluded.
            If gUserPurview <> "" Then
                If gstrWareHouseClass <> "" And gUserPurview.Substring(94, 1) = 0 Then
                    strSQL = strSQL & " and pj.kind not in (" & gstrWareHouseClass & ")"
                End If
            End If
            ' The id filter is appended last, followed by an order on state, customer, ware name
            ' and type.
            strSQL = strSQL & " and n.id in(" & strNeedBookingID & ") order by n.Saled," & _
            "n.PName,n.WareName,n.WareType"
            Dim i As Integer
            Dim m As Integer
            rst.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rst.RecordCount > 0 Then
                rst.MoveFirst()
                i = 0
                ' Existing booking rows are replaced, and everything is shown as one page. When
                ' the query returns nothing, the booking grid is left as it was.
                g_frmBooking.dgvResult.Rows.Clear()
                g_frmBooking.lblTotal.Text = "1/1"
                g_frmBooking.btnDownPage.Enabled = False
                For n = 0 To rst.RecordCount - 1
                    For i = 0 To g_frmBooking.dgvResult.Rows.Count - 1
                        ' The booking grid was cleared above, so this only matches an id repeated
                        ' in this result set, and such a record is skipped.
                        If g_frmBooking.dgvResult.Rows(i).Cells(18).Value = rst(12).Value Then GoTo SkipRecord
                    Next i

                    g_frmBooking.dgvResult.Rows.Add(1)
                    ' m is taken as the last row index, which is the row just added.
                    m = g_frmBooking.dgvResult.Rows.Count - 1

                    ' Columns 0-5 are trimmed without a null check. Nullable columns such as 13,
                    ' 7, 14, 15, 9 and 11 are guarded below.
                    g_frmBooking.dgvResult.Rows(m).Cells(0).Value = Trim(rst(0).Value) '单位
                    g_frmBooking.dgvResult.Rows(m).Cells(1).Value = Trim(rst(1).Value) '联系人
                    g_frmBooking.dgvResult.Rows(m).Cells(2).Value = Trim(rst(2).Value) 'tel
                    g_frmBooking.dgvResult.Rows(m).Cells(3).Value = Trim(rst(3).Value) '材料名称
                    g_frmBooking.dgvResult.Rows(m).Cells(4).Value = Trim(rst(4).Value) '型号
                    g_frmBooking.dgvResult.Rows(m).Cells(5).Value = Trim(rst(5).Value) '申请数
                    If IsDBNull(rst(13).Value) = False Then g_frmBooking.dgvResult.Rows(m).Cells(6).Value = Trim(rst(13).Value) '实领数
                    g_frmBooking.dgvResult.Rows(m).Cells(7).Value = getDateAndTime(modGlobalFunction.[getType].type_MonthDay, rst(6).Value, 1) '申请日期
                    If IsDBNull(rst(7).Value) = False Then g_frmBooking.dgvResult.Rows(m).Cells(8).Value = getDateAndTime(modGlobalFunction.[getType].type_MonthDay, rst(7).Value, 1) '需要日期
                    If IsDBNull(rst(14).Value) = False Then g_frmBooking.dgvResult.Rows(m).Cells(9).Value = rst(14).Value
                    If IsDBNull(rst(15).Value) = False Then g_frmBooking.dgvResult.Rows(m).Cells(10).Value = rst(15).Value
                    If IsDBNull(rst(9).Value) = False Then g_frmBooking.dgvResult.Rows(m).Cells(11).Value = Trim(rst(9).Value) '申请人
                    g_frmBooking.dgvResult.Rows(m).Cells(12).Value = ChangePJBState(rst(10).Value) '状态中文
                    If rst(10).Value = 2 Then '当前库存已领出
                        g_frmBooking.dgvResult.Rows(m).Cells(12).Style.BackColor = Color.CornflowerBlue
                    ElseIf rst(10).Value = 3 Then '有库存 可以出库
                        g_frmBooking.dgvResult.Rows(m).Cells(12).Style.BackColor = Color.BurlyWood
                    End If
                    If IsDBNull(rst(11).Value) = False Then g_frmBooking.dgvResult.Rows(m).Cells(14).Value = Trim(rst(11).Value) '单位备注
                    ' Cell 13 shows the PJ stock quantity, and cells 16 and 17 keep PJ.ID and
                    ' UnitID for later use by the booking form.
                    g_frmBooking.dgvResult.Rows(m).Cells(13).Value = Trim(rst(16).Value)
                    g_frmBooking.dgvResult.Rows(m).Cells(16).Value = rst(17).Value
                    g_frmBooking.dgvResult.Rows(m).Cells(17).Value = rst(18).Value
                    g_frmBooking.dgvResult.Rows(m).Cells(18).Value = rst(12).Value 'needid

                    ' The shortfall is flagged red when the requested quantity exceeds stock. For
                    ' example, Num 10 against PJ.Num 4 marks cells 6 and 13.
                    If rst(5).Value > rst(16).Value Then
                        g_frmBooking.dgvResult.Rows(m).Cells(6).Style.BackColor = Color.Red
                        g_frmBooking.dgvResult.Rows(m).Cells(13).Style.BackColor = Color.Red
                    End If

                    ' The NeedBooking id is stored in cells 15 and 18, and each added id is
                    ' appended to listBID in grid order.
                    g_frmBooking.dgvResult.Rows(m).Cells(15).Value = rst(12).Value 'XH
                    g_frmBooking.listBID.Add(rst(12).Value)
SkipRecord:
                    rst.MoveNext()
                    ' DoEvents lets the interface repaint while a long result is loaded.
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If

            rst.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPreOutinfo", "dgv_Result_CellDoubleClick", Err.Description)
            ' The recordset may still be open from either query, so it is closed only if it is not
            ' already closed.
            If rst.State <> ObjectStateEnum.adStateClosed Then rst.Close()
        End Try
    End Sub

    Private Sub dgv_Result_CellMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv_Result.CellMouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Header clicks (row -1) and the placeholder row hide the menu. A data row becomes
                ' the only selection and the current cell, so mnuDelete_Click reads that row
                ' through CurrentRow.
                If e.RowIndex >= 0 And e.RowIndex <= dgv_Result.Rows.Count - 2 Then
                    dgv_Result.ContextMenuStrip.Visible = True
                    dgv_Result.ClearSelection()
                    dgv_Result.Rows(e.RowIndex).Selected = True
                    dgv_Result.CurrentCell = dgv_Result.Rows(e.RowIndex).Cells(e.ColumnIndex)
                Else
                    dgv_Result.ContextMenuStrip.Visible = False
                End If
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPreOutinfo", "dgv_Result_CellMouseUp", Err.Description)
        End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Try
            ' An empty id cell also exits, because Nothing compares equal to 0 in Visual Basic.
            If dgv_Result.CurrentRow.Cells(0).Value = 0 Then Exit Sub
            Dim n As Integer
            If MsgBox("你确定要删除？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim prepareID As Integer = dgv_Result.CurrentRow.Cells(0).Value
                Dim rst As New ADODB.Recordset
                ' The grid index is captured before deleting so that the same row can be removed
                ' afterwards without reloading.
                Dim row As Integer = dgv_Result.CurrentRow.Index
                Dim sql As String = "select NeedBookingID from PreOutDetail" & _
                                    " where PreOutInfoID=" & prepareID & ""
                ' NeedBooking rows are deleted first because their ids are read from PreOutDetail,
                ' which is deleted next. After that, the main PreOutinfo record is removed.
                rst.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If rst.RecordCount > 0 Then
                    For n = 0 To rst.RecordCount - 1
                        executeSQL("delete from needbooking where id=" & rst(0).Value & "")
                        rst.MoveNext()
                    Next
                End If
                rst.Close()
                '删除主信息
                executeSQL("delete from PreOutDetail where PreOutInfoID=" & prepareID & "")
                executeSQL("delete from PreOutinfo where id=" & prepareID & "")
                showMSG("删除成功！", msgStyle.sysOK)
                ' Only the local row is removed. The rest of the grid is not re-queried.
                dgv_Result.Rows.RemoveAt(row)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPreOutinfo", "mnuDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub dgv_Result_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Result.CellContentClick

    End Sub

    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click
        Try
            ' The grid is cleared first because ReadInfo appends to the existing rows.
            dgv_Result.Rows.Clear()
            ReadInfo()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
