' Backs the search form's result-grid actions: deleting the selected record, the right-click menu,
' double-click drill-down, header-click sorting, filling the filter combo boxes, reading print
' settings, adding a column total and exporting to Excel. Grid row r (from 1) maps to selectID(r -
' 1), and row 0 is the header. The last grid row is kept for a total, so the data sits in rows 1
' to Rows - 2. The delete, sort and popup handlers all rely on that mapping, and delOne keeps the
' list and the grid in step.
Imports System.Xml
Imports ADODB

Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each delete runs inside a transaction on cnnGlobal that is committed after the Select and
    ''' rolled back in the Catch. A "No" answer or a blocking rule only leaves the Select, so the
    ''' commit still runs with nothing changed.
    ''' </summary>
    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        Try
            ' Row 0 is the header, so there is no record to delete.
            If msgResult.Row = 0 Then Exit Sub
            cnnGlobal.BeginTrans()
            Dim intHID As Integer
            Select Case cboSearchClass.Text
                Case "领料申请"
                    ' Column 11 holds the request status, and a request marked "已发货" is refused
                    ' before the user is asked to confirm.
                    If msgResult.TextMatrix(msgResult.Row, 11) = "已发货" Then
                        MsgBox("当前申请已经发货，不能删除，请和管理员联系。")
                        Exit Select
                    End If
                    If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Select
                    executeSQL("delete from NeedBooking where ID=" & selectID(msgResult.Row - 1) & "")
                    delOne()
                Case "员工查询"
                    ' The employee checks run in order. A linked Users row blocks the delete, then
                    ' an IsGathering flag of 1 blocks it. Existing MDDetail work makes the
                    ' employee "离职" instead of deleting them, and only when none of these apply is
                    ' the user asked to confirm.
                    If countKind("select ID from Users where PID=" & selectID(msgResult.Row - 1) & "") > 0 Then
                        MsgBox("当前员工为系统操作员，不能删除。您可以在‘权限分配’中取消该员工操作员的身份后对其进行删除操作，或者直接编辑员工信息。")
                    Else
                        If countKind("Select ID from Employ Where Isnull(IsGathering,0)=1 and ID =" & selectID(msgResult.Row - 1)) Then
                            MsgBox("当前员工为收款业务员，不能删除。")
                        Else
                            ' GetFirstRecord returns the count in the first column. The trailing
                            ' arguments are passed as the other call sites pass them.
                            If GetFirstRecord("Select Count(ID) from MDDetail Where EID =" & selectID(msgResult.Row - 1), 1, 0) > 0 Then
                                executeSQL("update employ set Worked='离职' where id =" & selectID(msgResult.Row - 1))
                                MsgBox("当前员工已经存在工作量，不允许删除，系统已自动把该员工设为离职！")
                            Else
                                If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Select
                                executeSQL("delete from Employ where ID=" & selectID(msgResult.Row - 1) & "")
                                delOne()
                            End If
                        End If
                    End If
                Case "医院客户查询"
                    If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Select
                    ' intHID is the grid row's key. All the SQL below is built only when it is
                    ' positive.
                    intHID = selectID(msgResult.Row - 1)
                    Dim tb As New DataTable
                    Dim sqlstr As String

                    If intHID > 0 Then
                        ' Single quotes in the hospital name from column 2 are doubled so the name
                        ' stays one SQL string literal, for example O'Brien becomes O''Brien.
                        tb = DataS("Select id from mechanic where hname='" & _
                        Replace(msgResult.TextMatrix(msgResult.Row, 2), "'", "''") & "'")
                        ' If any mechanic row names this hospital, the hospital row is flagged
                        ' IsExist=1 and kept. Otherwise it is deleted.
                        If tb.Rows.Count > 0 Then
                            sqlstr = " Update Hospital Set IsExist=1 Where ID=" & CStr(intHID)
                        Else
                            sqlstr = " Delete From Hospital where ID=" & CStr(intHID)
                        End If

                        ' The Doctor and PValue deletes are appended to the same batch, so they
                        ' run whichever branch was taken. Each piece starts with a space so the
                        ' statements stay separated when concatenated.
                        sqlstr = sqlstr & " Delete From Doctor Where HID=" & CStr(intHID)
                        sqlstr = sqlstr & " Delete From PValue Where HID=" & CStr(intHID)
                    End If
                    If sqlstr.Trim <> "" Then
                        ' If the connection is closed, it is reopened with a client-side cursor
                        ' before the batch is sent.
                        If cnnGlobal.State = ADODB.ObjectStateEnum.adStateOpen Then
                            cnnGlobal.Execute(sqlstr)
                        Else
                            cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                            cnnGlobal.Open(strConStr)
                            cnnGlobal.Execute(sqlstr)
                        End If
                    End If
                    ' delOne runs after the SQL so that the grid row is removed only once the
                    ' statements have executed without raising.
                    delOne()
                Case "试戴颌架查询"
                    If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Select
                    strSQLQuery = "delete from MTryShelf where ID=" & selectID(msgResult.Row - 1)

                    If cnnGlobal.State = ADODB.ObjectStateEnum.adStateOpen Then
                        cnnGlobal.Execute(strSQLQuery)
                    Else
                        cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                        Call cnnGlobal.Open(strConStr)
                        cnnGlobal.Execute(strSQLQuery)
                    End If

                    delOne()
                Case "废料处理"
                    ' Column 4 marks whether the record was uploaded, and "是" blocks the delete.
                    If msgResult.TextMatrix(msgResult.Row, 4) = "是" Then
                        MsgBox("已上传记录不允许此操作！", MsgBoxStyle.Information, "温馨提示")
                        Exit Select
                    End If
                    If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Select
                    ' The detail rows (WID) are deleted before the header row (ID) in one batch.
                    ' Each piece addresses its rows by the same selected key.
                    strSQLQuery = "delete from WasteSteelDetail where WID=" & selectID(msgResult.Row - 1) _
                    & "  delete from WasteSteel where ID=" & selectID(msgResult.Row - 1)
                    If cnnGlobal.State = ADODB.ObjectStateEnum.adStateOpen Then
                        cnnGlobal.Execute(strSQLQuery)
                    Else
                        cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                        Call cnnGlobal.Open(strConStr)
                        cnnGlobal.Execute(strSQLQuery)
                    End If
                    delOne()
            End Select
            cnnGlobal.CommitTrans()
            ' The count excludes the header row and the trailing total row. For example, Rows = 7
            ' shows 5 records.
            lblCount.Text = "共" & msgResult.Rows - 2 & "条记录。"
        Catch ex As Exception
            ' Every statement sent since BeginTrans is rolled back, so a failure in any branch
            ' leaves the database unchanged.
            cnnGlobal.RollbackTrans()
            MsgBox("发生错误！错误号：" & Err.Number & _
                    "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "mnuDel_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the same record from selectID and from the grid. Dropping only one would shift every
    ''' later row onto the wrong ID. It reads msgResult.Row, so it must be called while the deleted
    ''' row is still selected.
    ''' </summary>
    Private Function delOne()
        selectID.RemoveAt(msgResult.Row - 1)
        msgResult.RemoveItem(msgResult.Row)
    End Function

    Private Sub ctmResult_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmResult.Popup
        ' All five menu items are hidden first, and each rule below then turns items on or off for
        ' the current search class.
        ctmResult.MenuItems(0).Visible = False
        ctmResult.MenuItems(1).Visible = False
        ctmResult.MenuItems(2).Visible = False
        ctmResult.MenuItems(3).Visible = False
        ctmResult.MenuItems(4).Visible = False

        ' Summary and detail classes (any name containing "明细") get an empty menu.
        If cboSearchClass.Text = "业务员考核" Or cboSearchClass.Text.IndexOf("明细") >= 0 Then
            Exit Sub
        End If

        ' No menu is shown unless the selected row has a positive ID in selectID. This rules out
        ' an empty list, a row past the list's end and a non-positive key.
        If selectID.Count <= 0 Then Exit Sub
        If selectID.Count <= msgResult.Row - 1 Then Exit Sub
        If selectID(msgResult.Row - 1) <= 0 Then Exit Sub
        ctmResult.MenuItems(0).Visible = True
        ' Item 1 also needs character 77 of gUserPurview to be 1.
        If gUserPurview.Substring(77, 1) = 1 Then
            ctmResult.MenuItems(1).Visible = True
        End If
        If cboSearchClass.Text = "医院客户查询" Then
            If chkShowDoctor.Checked Then
                ctmResult.MenuItems(0).Visible = False
                ctmResult.MenuItems(1).Visible = False
            Else
                ctmResult.MenuItems(0).Visible = False
                ctmResult.MenuItems(2).Visible = True
                ' Item 4 appears only when column 8 of the selected row is not empty.
                If Not msgResult.TextMatrix(msgResult.Row, 8) = "" Then
                    ctmResult.MenuItems(4).Visible = True
                End If
            End If
        End If
        If cboSearchClass.Text = "试戴颌架查询" Then
            ctmResult.MenuItems(0).Visible = False
            ctmResult.MenuItems(3).Visible = True
        End If
        If cboSearchClass.Text = "领料申请" Then
            ctmResult.MenuItems(0).Visible = False
        End If
    End Sub
    Private Sub msgResult_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msgResult.DblClick
        Try
            ' g_blnSearch is set before any branch runs. Only the hospital branch and the error
            ' handler set it back to False here.
            g_blnSearch = True

            If cboSearchClass.Text = "员工查询" And msgResult.Rows > 2 And Not msgResult.TextMatrix(msgResult.Row, 2) = "" Then
                eEmploy()
                rwEmploy()
            End If
            If cboSearchClass.Text = "医院客户查询" Then
                Dim iRow As Integer
                iRow = msgResult.Row
                ' Rows outside 1 to Rows - 1, or rows with an empty name in column 2, are ignored.
                If iRow < 1 Or iRow > msgResult.Rows - 1 Then
                    g_blnSearch = False
                    Exit Sub
                End If
                If msgResult.TextMatrix(iRow, 2) = "" Then
                    g_blnSearch = False
                    Exit Sub
                End If
                ' The hospital definition form is created once and tracked through blnDefHospital.
                ' Later double-clicks reuse it and only reload it for the clicked hospital.
                If blnDefHospital = False Then
                    g_frmDefHospital = New frmHospitalDef
                    g_frmDefHospital.MdiParent = g_frmMain
                    g_frmDefHospital.Show()
                    blnDefHospital = True
                End If
                ShowChildform(g_frmDefHospital)
                ' The hospital ID is looked up by the name shown in column 2, with its quotes
                ' doubled.
                g_frmDefHospital.HID = GetFirstRecord(" Select ID from Hospital where Name ='" & Replace(msgResult.TextMatrix(iRow, 2), "'", "''") & "' ", 0, 0)
                g_frmDefHospital.GetAllHospitalInfo()

                g_blnSearch = False
            End If

            If cboSearchClass.Text = "材料表" And cboItem.Text = "月报" And msgResult.Rows > 2 Then
                ' The last two grid rows are skipped. For example, with Rows = 10, only rows 1 to
                ' 7 open the detail dialog.
                If msgResult.Row >= msgResult.Rows - 2 Then Exit Sub
                Dim dayKind As String = "acceptdate"
                ' The date column used for the drill-down follows cboTimeKind: index 1 uses
                ' DeliverDate, and any other index uses acceptdate.
                If cboTimeKind.SelectedIndex = 1 Then
                    dayKind = "DeliverDate"
                End If
                Dim frmDetail As New frmMDetail()

                frmDetail.sMDay(datS, datEnd, dayKind, msgResult.TextMatrix(msgResult.Row, 1), msgResult.TextMatrix(msgResult.Row, 3))
                frmDetail.ShowDialog()

            End If

        Catch ex As Exception
            g_blnSearch = False
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub msgResult_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgResult.MouseUpEvent
        Try
            Dim intRow As Integer
            ' Button 2 is the right button. Any other button on row 0 or 1 goes to the sort
            ' handler, which acts only when the header row was clicked.
            If e.button <> 2 Then
                If msgResult.Row <= 1 Then
                    OrderByFristRowClick()
                End If
                Exit Sub
            End If
            intRow = msgResult.MouseRow
            If intRow < 1 Or intRow > msgResult.Rows - 1 Then Exit Sub
            ' The row under the mouse is selected first so that the popup and delete handlers act
            ' on the clicked row, not on the previous one.
            msgResult.Row = intRow
            ' The popup is placed at the click point by adding the grid's offset, because e.x and
            ' e.y are relative to the grid.
            ctmResult.Show(Me, New Point(e.x + msgResult.Left, e.y + msgResult.Top))
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & _
                    "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "msgResult_MouseUpEvent", Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Returns False when the click was not on row 0. Returns True otherwise, including for classes
    ''' that have no sort branch.
    ''' </summary>
    Private Function OrderByFristRowClick() As Boolean
        OrderByFristRowClick = True
        If Not msgResult.MouseRow = 0 Then
            OrderByFristRowClick = False
            Exit Function
        End If

        ' Each header click flips the direction. For example, " ASC" becomes " DESC", and any
        ' other value becomes " ASC".
        If strSeqKind = " ASC" Then
            strSeqKind = " DESC"
        Else
            strSeqKind = " ASC"

        End If
        Dim strOrderby As String = ""
        If cboSearchClass.Text = "员工查询" Then
            ' listColName is indexed by grid column, so a column with no listed name leaves the
            ' data unsorted. The direction has already been toggled by that point.
            If listColName.Count >= msgResult.MouseCol + 1 Then
                strOrderby = " order by " & listColName(msgResult.MouseCol)
            Else
                Exit Function
            End If

            selectID.Clear()
            clsEmploy()
            ' The ORDER BY clause and direction are appended to the last query in strSQLQuery,
            ' which must therefore end where an ORDER BY clause can follow.
            sEmploy(strSQLQuery & strOrderby & strSeqKind)
        ElseIf cboSearchClass.Text = "医院客户查询" And Not chkShowDoctor.Checked Then
            If listColName.Count >= msgResult.MouseCol + 1 Then
                strOrderby = " order by " & listColName(msgResult.MouseCol)
            Else
                Exit Function
            End If

            selectID.Clear()
            ' The grid is cut back to the header plus one blank row before it is refilled, and
            ' selectID is cleared to match.
            msgResult.Rows = 1
            msgResult.AddItem("")
            sHospital(strSQLQuery & strOrderby & strSeqKind)
        ElseIf cboSearchClass.Text = "领料申请" Then
            If listColName.Count >= msgResult.MouseCol + 1 Then
                strOrderby = " order by " & listColName(msgResult.MouseCol)
            Else
                Exit Function
            End If


            selectID.Clear()
            msgResult.Rows = 1
            msgResult.AddItem("")
            sPJBooking(strSQLQuery & strOrderby & strSeqKind)
        End If



    End Function

    Private Function getArea()
        ResultToCBO(cboAreaM, "select distinct Area from Hospital order by Area", 1)
    End Function
    ''' <summary>
    ''' An empty area or "全部" lists every hospital. Otherwise the list is filtered by area, with
    ''' quotes doubled.
    ''' </summary>
    Private Function getHos(ByVal strA As String)
        Dim strSQL As String = "select Name from Hospital "
        If Not strA = "" And Not strA = "全部" Then
            strSQL = strSQL & " where Area='" & Replace(strA, "'", "''") & "'"
        End If
        strSQL = strSQL & " order by Name"

        ResultToCBO(cboHospital, strSQL, 0)
    End Function
    Private Function getDoc(ByVal strA As String)
        ' An empty hospital name leaves cboDoc as it is.
        If strA = "" Then Exit Function
        Dim strSQL As String = "select Name from Doctor "
        ' Doctors are matched through every Hospital row with that name, so hospitals that share a
        ' name contribute all their doctors.
        strSQL = strSQL & " where HID in (select ID from Hospital where Name='" & Replace(strA, "'", "''") & "')"

        strSQL = strSQL & " order by Name"

        ResultToCBO(cboDoc, strSQL, 0)
    End Function
    Private Function getMaterial()
        Dim strSQL As String = "select distinct Name from PJ  where IsMaterial=1 order by Name"
        ResultToCBO(cboMaterial, strSQL, 0)
    End Function
    Private Function ReadXML()
        xmlInfo.Load(Application.StartupPath & "\set.xml")

        ' Values are read by fixed child-node positions in set.xml, so adding or reordering nodes
        ' in that file changes which values are read.
        strFValue3 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText
        printcard = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(11).InnerText   '读取节点数据
        printper = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(12).InnerText
        printcode = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(14).InnerText
        printreport = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(15).InnerText
    End Function

    Private Function selectDept()
        Dim strSQL As String = "select distinct Dept from Employ"
        ResultToCBO(cboDept, strSQL, 0)
        ResultToCBO(cboWDept, strSQL, 0)

        strSQL = "select Distinct BigDept from Employ"
        ResultToCBO(cboBigDept, strSQL, 1)

        ' Only employees with Worked = '在职' appear in cboWEmp.
        strSQL = "select Distinct OtherName from Employ where Worked='在职'"
        ResultToCBO(cboWEmp, strSQL, 0)
    End Function

    ''' <summary>
    ''' Totals the column that is intCol places from the last one and writes "总计：" in the column to
    ''' its left on the final row. For example, with Cols = 10 and intCol = 0, column 9 is summed
    ''' and the label goes in column 8.
    ''' </summary>
    Private Function GetSum(Optional ByVal intCol As Integer = 0)
        If msgResult.Rows <= 2 Then
            Exit Function
        End If
        Dim curSum As Decimal
        Dim I As Integer
        For I = 1 To msgResult.Rows - 2
            ' Non-numeric cells are skipped instead of failing the sum.
            If IsNumeric(Trim(msgResult.TextMatrix(I, msgResult.Cols - 1 - intCol))) Then
                curSum = curSum + CDec(Trim(msgResult.TextMatrix(I, msgResult.Cols - 1 - intCol)))
            End If
        Next
        ' A total of zero or less is not written, so the last row stays blank.
        If curSum > 0 Then
            msgResult.TextMatrix(msgResult.Rows - 1, msgResult.Cols - 2 - intCol) = "总计："
            msgResult.TextMatrix(msgResult.Rows - 1, msgResult.Cols - 1 - intCol) = curSum.ToString
        End If

    End Function


    ''' <summary>
    ''' Each search class is offered only when its character in gUserPurview is "1". "材料表" is always
    ''' offered.
    ''' </summary>
    Private Function selectItems()
        cboSearchClass.Items.Clear()
        If gUserPurview.Substring(13, 1) = "1" Then
            cboSearchClass.Items.Add("领料申请")
        End If
        If gUserPurview.Substring(15, 1) = "1" Then
            cboSearchClass.Items.Add("员工查询")
            cboSearchClass.Items.Add("业务员考核")
        End If
        If gUserPurview.Substring(11, 1) = "1" Then
            cboSearchClass.Items.Add("医院客户查询")
            cboSearchClass.Items.Add("试戴颌架查询")
        End If
        If gUserPurview.Substring(17, 1) = "1" Then
            cboSearchClass.Items.Add("使用记录查询")
        End If
        If gUserPurview.Substring(63, 1) = "1" Then
            cboSearchClass.Items.Add("凭证管理查询")
        End If
        If gUserPurview.Substring(88, 1) = 1 Then
            cboSearchClass.Items.Add("废料处理")
            cboSearchClass.Items.Add("废料处理明细")
        End If

        cboSearchClass.Items.Add("材料表")

        ' Characters 84 and 85 control the export and print buttons.
        If Not gUserPurview.Substring(84, 1) = "1" Then
            cmdSaveAs.Enabled = False
        End If
        If Not gUserPurview.Substring(85, 1) = "1" Then
            cmdPrint.Enabled = False
        End If
    End Function

    Private Sub cmdSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAs.Click
        Try
            ' With only the header and the total row, there is nothing to export.
            If msgResult.Rows <= 2 Then
                Exit Sub
            End If
            If cboSearchClass.Text = "员工查询" Then
                Dim colList As ArrayList
                colList = New ArrayList
                ' These column indexes are passed to SaveExcel for the employee export. The other
                ' classes pass a single index or none.
                colList.Add(7)
                colList.Add(8)
                colList.Add(9)
                colList.Add(13)
                SaveExcel(msgResult, "\SalesDayRpt.xls", -1, colList, 1)
            ElseIf cboSearchClass.Text = "使用记录查询" Then
                Dim colList As ArrayList
                ' For "使用记录查询", only the "订单录入" item exports. Other items under that class do
                ' nothing.
                If cboItem.Text = "订单录入" Then
                    colList = New ArrayList
                    colList.Add(6)
                    SaveExcel(msgResult, "\SalesDayRpt.xls", -1, colList, 1)
                End If
            Else
                SaveExcel(msgResult, "\SalesDayRpt.xls", -1, Nothing, 0)
            End If
            Exit Sub
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & _
                   "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSPro", "cmdSave_Click", Err.Description)
        Finally
            ' The Finally block runs on every path, including the early Exit Sub.
            GC.Collect()
        End Try
    End Sub

End Class
