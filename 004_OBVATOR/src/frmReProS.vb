' Queries internal redo records for one day or a date range, filtered by department or by
' responsible person, and shows them in an MSFlexGrid with a drawn tooth-position cross in column
' 10. It also exports the grid to Excel and prints it as pages. cmdSearch_Click runs the steps in
' a fixed order: SearchItems sets the date strings and clears the lists, clsMsg resets the grid,
' and SearchMain fills the rows and the parallel lists. searchTNameAndPos and searchRdReason then
' find their rows through those lists. After SearchMain, grid row r pairs with index r − 1 in
' listMRID and listMRIDTName, and the grid ends with one empty row.
Imports System.Drawing.Printing
Imports BLL
Imports Model
Imports System.Xml
Public Class frmReProS
    ''' <summary>
    ''' Loaded from set.xml in the startup folder on form load; ReadXML reads its values purely by
    ''' child position, not by element name.
    ''' </summary>
    Dim xmlInfo As New XmlDocument
    Dim printcard As String = ""    '打印牌号
    Dim printper As String = ""    '打印日期
    Dim printcode As String = ""    '打印编号
    ''' <summary>
    ''' Printer name from the settings; when it is not empty, cmdPrint_Click sends output to that
    ''' printer instead of the default one.
    ''' </summary>
    Dim printreport As String = ""    '默认报表打印机
    '-------------
    Dim strFValue As String = ""    '价格模式
    Dim strFValue1 As String = ""   '送货单模式
    Dim strFValue2 As String = ""   '录入时也显示到期时间
    ''' <summary>
    ''' Read only when it is exactly three characters long; its third character chooses between
    ''' preview and direct print.
    ''' </summary>
    Dim strFValue3 As String = ""   '默认打印
    '--------------
    Dim listID As New ArrayList
    ''' <summary>
    ''' Start and end of the search window as text: a short date plus " 00:00:00" or " 23:59:59",
    ''' set by SetSearchT and pasted straight into SQL, so one picked day covers midnight to the
    ''' last second of that day.
    ''' </summary>
    Dim datStart As String
    Dim datEnd As String
    Dim strCols() As String
    ''' <summary>
    ''' Next grid row to print, shared across PrintPage calls so each page continues where the
    ''' previous one stopped; it starts at 1 to skip the header row.
    ''' </summary>
    Dim intCurrentRowNum As Integer
    ''' <summary>
    ''' Page currently being printed; only page 1 gets the title.
    ''' </summary>
    Dim intPageNum As Integer = 1
    Dim intPrintKind As Integer = 0 '0为打印表格，大于等于1为打印指定订单
    Dim SPrintSize As Size
    Dim intIsPrintPrice As Integer = 1 '=0不打印,=1为打印
    Dim intPRow As Integer = 0
    Dim strHospitalName As String = ""
    Dim strAreaName As String = ""
    Dim strItems As String = ""
    Dim datFDate As Date
    Dim strColor As String = ""
    Dim strKindAndCount As String = ""
    Dim listTKindP As New ArrayList
    ''' <summary>
    ''' Filled by SearchMain with the Mechanic id of each grid row; the right-click menu opens only
    ''' when it has entries.
    ''' </summary>
    Dim listMID As New ArrayList  '主记录档案id
    Dim listReDoKind As New ArrayList 'strReDoKind
    ''' <summary>
    ''' Redo ID of each grid row in row order, so grid row r is at index r − 1; searchRdReason
    ''' relies on this to find its rows.
    ''' </summary>
    Dim listMRID As New ArrayList  '主记录的ID
    ''' <summary>
    ''' Redo ID joined directly with the tooth name for each grid row, in the same order as
    ''' listMRID; searchTNameAndPos looks rows up by this key.
    ''' </summary>
    Dim listMRIDTName As New ArrayList  '主记录id+tname
    ''' <summary>
    ''' Comma-separated redo IDs of all rows, placed inside IN (...) by the two follow-up queries,
    ''' which return without querying when it is empty. One redo can span several rows, so an ID can
    ''' appear more than once.
    ''' </summary>
    Dim strMRID As String = ""  '主记录的ID字符串

    ''' <summary>
    ''' Sizes the form to the global screen area and places the grid, buttons and count label below
    ''' it. The offsets differ with the main toolbar's visibility, because a visible toolbar leaves
    ''' less height.
    ''' </summary>
    Private Sub frmReProS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = gTop - 1
            Me.Left = gLeft - 1

            If g_frmMain.tlbMain.Visible = True Then
                Me.Height = gHeight - 47
                Me.Width = gWidth - 4
                Me.grpLeft.Height = gHeight - 58
                Me.msgResult.Width = Me.Width - Me.grpLeft.Width - 20
                Me.msgResult.Height = gHeight - 115
                Me.cmdClose.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdClose.Left = Me.Left + Me.Width - 120
                Me.cmdSave.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdSave.Left = Me.Left + Me.Width - 240
                Me.cmdPrint.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdPrint.Left = Me.Left + Me.Width - 360
                Me.lblCount.Top = Me.Top + Me.msgResult.Height + 10
            Else
                Me.Height = gHeight - 30
                Me.Width = gWidth - 4
                Me.grpLeft.Height = gHeight - 50
                Me.msgResult.Width = Me.Width - Me.grpLeft.Width - 20
                Me.msgResult.Height = gHeight - 80
                Me.cmdClose.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdClose.Left = Me.Left + Me.Width - 120
                Me.cmdSave.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdSave.Left = Me.Left + Me.Width - 240
                Me.cmdPrint.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdPrint.Left = Me.Left + Me.Width - 360
                Me.lblCount.Top = Me.Top + Me.msgResult.Height + 20
            End If
            Me.dtpStart.Enabled = False
            Me.dtpEnd.Enabled = False
            ' The range pickers start disabled, with the start set one month before today, ready
            ' for when the range option is chosen.
            Me.dtpStart.Value = Now.AddMonths(-1)
            '表格的列（SearchMain 的 12 个字段，第 10 列为牙位）
            Dim strHeads() As String = {"", "部门", "责任人", "内返时间", "制作单号", "盒号", "产品", "内返数量", "返工工序", "工序数量", "牙位", "内返原因", "内返类别"}
            ' 13 columns: column 0 is the blank fixed column, and columns 1 to 12 receive the
            ' query fields.
            msgResult.Cols = strHeads.Length
            For i As Integer = 0 To strHeads.Length - 1
                msgResult.TextMatrix(0, i) = strHeads(i)
            Next

            ' Any failure from here on, such as a missing set.xml or a file with fewer nodes than
            ' ReadXML expects, jumps to the Catch, and the redo kind list below is then left
            ' unfilled.
            xmlInfo.Load(Application.StartupPath + "\set.xml")
            ReadXML()

            listReDoKind.Clear()
            listReDoKind.Add("返修")
            listReDoKind.Add("重做")
            listReDoKind.Add("暴瓷重做")
            listReDoKind.Add("不良")

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReProS", "frmSPro_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmReProS_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Clears the global blnReProS flag as the form closes.
            blnReProS = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReProS", "frmReProS_Closing", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Every value is taken by position: child 1 of the document, then its child 5 (or child 3 for
    ''' the print default), then a numbered child. Reordering or removing elements in set.xml shifts
    ''' the values. A missing position makes Item return Nothing, and the next ChildNodes access
    ''' throws, which Load's Catch reports.
    ''' </summary>
    Private Function ReadXML()
        strFValue = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(5).InnerText  '价格模式
        strFValue1 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(0).InnerText '送货单模式
        strFValue2 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(6).InnerText '录入时也显示到期时间
        strFValue3 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText '默认打印

        printcard = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(11).InnerText    '打印牌号
        printper = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(12).InnerText    '打印日期
        printcode = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(14).InnerText    '打印编号
        printreport = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(15).InnerText    '默认报表打印机
    End Function
    ''' <summary>
    ''' Resets the grid to the header plus one empty row, which SearchMain later resizes, and
    ''' left-aligns columns 1 to 12 (1 is MSFlexGrid's left-centre setting).
    ''' </summary>
    Private Function clsMsg(ByVal intKind As Integer)
        msgResult.Rows = 1
        msgResult.AddItem("")

        msgResult.ColAlignment(1) = 1
        msgResult.ColAlignment(2) = 1
        msgResult.ColAlignment(3) = 1
        msgResult.ColAlignment(4) = 1
        msgResult.ColAlignment(5) = 1
        msgResult.ColAlignment(6) = 1
        msgResult.ColAlignment(7) = 1
        msgResult.ColAlignment(8) = 1
        msgResult.ColAlignment(9) = 1
        msgResult.ColAlignment(10) = 1
        msgResult.ColAlignment(11) = 1
        msgResult.ColAlignment(12) = 1

    End Function
    ''' <summary>
    ''' Refreshes the left name list for the current date window. It lists distinct responsible
    ''' persons when by-employee is chosen, otherwise distinct departments, taken from reasons whose
    ''' redo falls in the window. It does nothing unless one of the two modes is chosen.
    ''' </summary>
    Private Function SearchItems()
        If radEmploy.Checked = False And radDept.Checked = False Then
        Else
            Dim strSearch As String = ""
            ' Clearing here lets SearchMain append to listMID, listMRID and listMRIDTName without
            ' stale entries from an earlier search.
            strMRID = ""
            Me.listMID.Clear()
            Me.listMRID.Clear()
            Me.listMRIDTName.Clear()
            ' Must run before the SQL is built, because datStart and datEnd are only set there.
            Call SetSearchT()
            If radEmploy.Checked = True Then
                strSearch = "select distinct ReasonPerson from InternalRedoReason where InternalRedoID in(select ID from InternalRedo where  RedoTime>='" & datStart & "' and RedoTime<='" & datEnd & "')"
            Else
                strSearch = "select distinct DepartmentName from InternalRedoReason where InternalRedoID in(select ID from InternalRedo where  RedoTime>='" & datStart & "' and RedoTime<='" & datEnd & "')"
            End If

            ' ResultToList receives lstAll and the query.
            ResultToList(lstAll, strSearch)
        End If
    End Function
    ''' <summary>
    ''' With the range option, the window runs from the start picker's day at midnight to the end
    ''' picker's day at 23:59:59; otherwise both ends use dtpDate, giving one full day. The
    ''' reversed-range check shows a message, but the values stay set.
    ''' </summary>
    Private Function SetSearchT()
        If radDates.Checked = True Then
            datStart = dtpStart.Value.ToShortDateString & " 00:00:00"
            datEnd = dtpEnd.Value.ToShortDateString & " 23:59:59"
            If CDate(datStart) > CDate(datEnd) Then
                MsgBox("请选择正确的时间！")
            End If
        Else
            datStart = dtpDate.Value.ToShortDateString & " 00:00:00"
            datEnd = dtpDate.Value.ToShortDateString & " 23:59:59"
        End If
    End Function
    ''' <summary>
    ''' Enables either the single-day picker or the two range pickers, never both at once.
    ''' </summary>
    Private Sub radDate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radDate.CheckedChanged
        Try
            If radDate.Checked = True Then
                dtpStart.Enabled = False
                dtpEnd.Enabled = False
                dtpDate.Enabled = True
            Else
                dtpStart.Enabled = True
                dtpEnd.Enabled = True
                dtpDate.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSPro", "radDate_CheckedChanged", Err.Description)
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Try
            Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReProS", "cmdClose_Click", Err.Description)
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        Try
            SearchItems()
            If radDept.Checked = True Then
                clsMsg(0)
            ElseIf radEmploy.Checked = True Then
                clsMsg(1)
            End If
            ' Counts tooth positions across all rows; searchTNameAndPos adds to it through its
            ' ByRef parameter.
            Dim intRedoToothkind As Integer = 0
            ' SearchMain must come first: it builds strMRID, listMRID and listMRIDTName, which the
            ' next two calls use to find their grid rows.
            SearchMain()
            searchTNameAndPos(intRedoToothkind)    '-----------主要
            searchRdReason()           '----------获取内返原因
            ' Rows minus the header and the trailing empty row gives the record count; for
            ' example, 7 grid rows report 5 records.
            If Me.msgResult.Rows >= 3 Then
                Me.lblCount.Text = "共" & Me.msgResult.Rows - 2 & "条内返记录，涉及到" & intRedoToothkind & "颗牙齿。"
            Else
                Me.lblCount.Text = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Totals column 7 and column 9 over data rows 1 to Rows − 2, skipping cells that are not
    ''' numeric, and writes the totals into the trailing empty row, labelled in column 6. AddItem
    ''' then appends a new empty row so the grid still ends with one. For example, column 7 values
    ''' 2, blank and 3 give 5. When both totals are 0, nothing is written, but the row is still
    ''' added.
    ''' </summary>
    Private Function GetSum()
        Dim decMSum As Decimal
        Dim decPSum As Decimal
        If Me.msgResult.Rows <= 2 Then Exit Function
        For i As Integer = 1 To Me.msgResult.Rows - 2
            If IsNumeric(Trim(Me.msgResult.TextMatrix(i, 7))) = True Then
                decMSum += CDec(Trim(Me.msgResult.TextMatrix(i, 7)))
            End If
            If IsNumeric(Trim(Me.msgResult.TextMatrix(i, 9))) = True Then
                decPSum += CDec(Trim(Me.msgResult.TextMatrix(i, 9)))
            End If
        Next
        If decMSum > 0 Or decPSum > 0 Then
            Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 6) = "总计："
            Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 7) = decMSum.ToString
            Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 9) = decPSum.ToString
        End If
        Me.msgResult.AddItem("")
    End Function
    ''' <summary>
    ''' Writes each InternalRedoDetail record into the current last grid row and then appends an
    ''' empty row. The grid therefore grows as records arrive, instead of being sized in one step as
    ''' in SearchMain. It first requires a mode and an all-or-part choice.
    ''' </summary>
    Private Function Search(ByVal intKind As Integer)
        Dim strItems As String = ""
        Dim rsSearch As New ADODB.Recordset
        Dim intHWidth As Integer = 0
        Dim sngSpace As Integer = -35
        Dim sngHWidth As Integer = 0
        Dim pnLine As New Pen(Color.Black, 1)
        Dim bmpPos As New Bitmap(120, 24)
        Dim gphPos As Graphics = Graphics.FromImage(bmpPos)
        Dim pnPos As New Pen(Color.White)
        Dim fntPos As New Font("Arial", 9)
        Dim fntTiny As New Font("Arial", 7.5)
        Dim intPColor As Integer = 0
        Dim strNP1 As String = ""
        Dim strNP2 As String = ""
        Dim strNP3 As String = ""
        Dim strNP4 As String = ""
        Dim strM As String = ""
        Dim strP As String = ""
        Dim strPos As String
        If Me.radDept.Checked = False And Me.radEmploy.Checked = False Then
            MsgBox("请选择‘按部门’或者‘按员工’！")
            Exit Function
        End If
        If Me.radAll.Checked = False And Me.radPart.Checked = False Then
            MsgBox("请选择‘全部’或者‘部分’！")
            Exit Function
        End If
        ' Items are quoted for the IN list with each single quote doubled, so x and a'b give
        ' 'x','a''b'.
        If Me.radAll.Checked = True Then
            If Me.lstAll.Items.Count <= 0 Then Exit Function
            For i As Integer = 0 To Me.lstAll.Items.Count - 1
                If strItems = "" Then
                    strItems = "'" & Replace(CStr(Me.lstAll.Items(i)), "'", "''") & "'"
                Else
                    strItems = strItems & ",'" & Replace(CStr(Me.lstAll.Items(i)), "'", "''") & "'"
                End If
            Next
        Else
            If Me.lstPart.Items.Count <= 0 Then Exit Function
            For i As Integer = 0 To Me.lstPart.Items.Count - 1
                If strItems = "" Then
                    strItems = "'" & Replace(CStr(Me.lstPart.Items(i)), "'", "''") & "'"
                Else
                    strItems = strItems & ",'" & Replace(CStr(Me.lstPart.Items(i)), "'", "''") & "'"
                End If
            Next
        End If
        Dim strSearch As String = "select InternalRedo.ID,InternalRedoDetail.DepartmentName,InternalRedoDetail.EmployeeName,InternalRedo.ReDoTime,FactureNo,BoxNo,InternalRedoDetail.TeethName,InternalRedoDetail.TeethCount,InternalRedoDetail.ProcessName,InternalRedoDetail.ProcessCount,InternalRedo.OrderID,InternalRedoDetail.ProcessID  from InternalRedo,InternalRedoDetail,Mechanic where InternalRedo.OrderID=Mechanic.ID and InternalRedo.ID=InternalRedoDetail.InternalRedoID " & _
          " and ReDoTime>='" & datStart & "' and ReDoTime<='" & datEnd & "'"
        ' intKind 1 filters by employee name; any other value filters by department.
        If intKind = 1 Then
            strSearch = strSearch & " and InternalRedoDetail.EmployeeName in (" & strItems & ")"
        Else
            strSearch = strSearch & " and InternalRedoDetail.DepartmentName in (" & strItems & ")"
        End If
        ' The facture number filter matches anywhere in the number, through LIKE with % on both
        ' sides.
        If Me.txtFNo.Text <> "" Then
            strSearch = strSearch & " and Mechanic.FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%'"
        End If
        rsSearch.Open(strSearch, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsSearch.RecordCount > 0 Then
            Me.listMID.Clear()
            rsSearch.MoveFirst()
            For i As Integer = 0 To rsSearch.RecordCount - 1
                ' listMID gets the order id of each row, in row order.
                Me.listMID.Add(rsSearch.Fields(10).Value)
                ' A DBNull field leaves its cell unchanged.
                If Not IsDBNull(rsSearch.Fields(1).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 1) = CType(rsSearch.Fields(1).Value, String)
                If Not IsDBNull(rsSearch.Fields(2).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 2) = CType(rsSearch.Fields(2).Value, String)
                If Not IsDBNull(rsSearch.Fields(3).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 3) = getDateAndTime(modGlobalFunction.[getType].type_MonthDayTime, CType(rsSearch.Fields(3).Value, Date), 1)
                If Not IsDBNull(rsSearch.Fields(4).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 4) = CType(rsSearch.Fields(4).Value, String)
                If Not IsDBNull(rsSearch.Fields(5).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 5) = CType(rsSearch.Fields(5).Value, String)
                If Not IsDBNull(rsSearch.Fields(6).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 6) = CType(rsSearch.Fields(6).Value, String)
                If Not IsDBNull(rsSearch.Fields(7).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 7) = CType(rsSearch.Fields(7).Value, String)
                If Not IsDBNull(rsSearch.Fields(8).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 8) = CType(rsSearch.Fields(8).Value, String)
                If Not IsDBNull(rsSearch.Fields(9).Value) = True Then Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 9) = CType(rsSearch.Fields(9).Value, String)
                strPos = ""
                strPos = GetFirstRecord("select Distinct TeethPosition from InternalRedoProduct where InternalRedoID=" & rsSearch.Fields(0).Value & " and TeethName='" & Replace(rsSearch.Fields(6).Value & "", "'", "''") & "' and OrderDetailID=" & rsSearch.Fields(10).Value & " Order by TeethPosition", 0, 1)
                '---------------------位置
                gphPos.FillRectangle(Brushes.White, 0, 0, bmpPos.Width, bmpPos.Height)

                ' With sngSpace at −35 and sngHWidth at 0, these lines draw a cross: a horizontal
                ' line from x 0 to x 100 just below the first text line, and a vertical line at x
                ' 50. Together they split the 120 by 24 bitmap into four quarters.
                gphPos.DrawLine(pnLine, sngSpace + 35, sngHWidth + fntPos.Height - 1, sngSpace + 135, sngHWidth + fntPos.Height - 1)
                gphPos.DrawLine(pnLine, sngSpace + 85, sngHWidth + fntPos.Height + 16, sngSpace + 85, sngHWidth + fntPos.Height - 11)
                Call ResetPos(CInt(rsSearch.Fields(10).Value), "", strPos)
                '结果
                Dim strPosTRsult1 As String = ""
                Dim strPosTRsult2 As String = ""
                Dim strPosTRsult3 As String = ""
                Dim strPosTRsult4 As String = ""
                Call ChrToPos(strPos, strNP1, strNP2, strNP3, strNP4, strM, strP, strPosTRsult1, strPosTRsult2, strPosTRsult3, strPosTRsult4, 0)
                ' The four strings from ChrToPos go into the four quarters: strNP1 upper left,
                ' strNP2 with strM upper right, strNP3 with strP lower right, strNP4 lower left.
                ' Left-side text starts 4 units further left per character, and right-side text 3
                ' units, so longer text stays near the cross.
                gphPos.DrawString(strNP1, fntTiny, Brushes.Black, sngSpace + 35 + 30 - strNP1.Length * 4, sngHWidth + fntPos.Height - CInt(fntTiny.Height * 3 / 2) + 5)
                gphPos.DrawString(strNP2 & strM, fntTiny, Brushes.Black, sngSpace + 35 + 75 - strNP2.Length * 3, sngHWidth + fntPos.Height - CInt(fntTiny.Height * 3 / 2) + 5)

                gphPos.DrawString(strNP3 & strP, fntTiny, Brushes.Black, sngSpace + 35 + 75 - strNP3.Length * 3, sngHWidth + fntPos.Height + CInt(fntTiny.Height / 2) - 7)
                gphPos.DrawString(strNP4, fntTiny, Brushes.Black, sngSpace + 35 + 30 - strNP4.Length * 4, sngHWidth + fntPos.Height + CInt(fntTiny.Height / 2) - 7)
                ' CellPicture applies to the current cell, so Row and Col are set first; a row
                ' height of 400 twips leaves room for the picture.
                Me.msgResult.Row = Me.msgResult.Rows - 1
                Me.msgResult.Col = 10
                Me.msgResult.RowHeight(Me.msgResult.Row) = 400
                ' The picture is placed only when column 10's header is the tooth-position header;
                ' the leading spaces push the position text to the right of the picture.
                If Me.msgResult.TextMatrix(0, Me.msgResult.Col) = "牙位" Then
                    Me.msgResult.CellPicture = bmpPos
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 10) = "                             " & strPos
                End If
                ' Column 11 takes the reason for this redo and department; column 12 takes the
                ' redo content.
                Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 11) = GetFirstRecord("select Distinct Reason from InternalRedoReason where InternalRedoID=" & rsSearch.Fields(0).Value & " and DepartmentName='" & Replace(rsSearch.Fields(1).Value & "", "'", "''") & "'", 0, 1) '内返原因
                Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 12) = GetFirstRecord("select RedoContent from InternalRedo where ID=" & rsSearch.Fields(0).Value, 0, 0)   '内返原因
                rsSearch.MoveNext()
                Me.msgResult.AddItem("")
            Next
        End If
        rsSearch.Close()
    End Function
    ''' <summary>
    ''' Fills the grid with one row for each distinct set of redo, reason department, responsible
    ''' person and tooth name, plus the matching process details. The grid is sized in one step as
    ''' header, data rows and a trailing empty row. Its parallel lists and strMRID drive
    ''' searchTNameAndPos and searchRdReason afterwards.
    ''' </summary>
    Private Function SearchMain()
        Dim strItems As String = ""
        Dim intI As Integer = 0
        Dim intJ As Integer = 0
        Dim rsSearch As New ADODB.Recordset
        ' Uses the same quoting as Search. An empty list leaves strItems empty, so no name filter
        ' is added and every record in the window is returned.
        If Me.radAll.Checked = True Then
            For intI = 0 To Me.lstAll.Items.Count - 1
                If strItems = "" Then
                    strItems = "'" & Replace(CStr(Me.lstAll.Items(intI)), "'", "''") & "'"
                Else
                    strItems = strItems & ",'" & Replace(CStr(Me.lstAll.Items(intI)), "'", "''") & "'"
                End If
            Next
        Else
            For intI = 0 To Me.lstPart.Items.Count - 1
                If strItems = "" Then
                    strItems = "'" & Replace(CStr(Me.lstPart.Items(intI)), "'", "''") & "'"
                Else
                    strItems = strItems & ",'" & Replace(CStr(Me.lstPart.Items(intI)), "'", "''") & "'"
                End If
            Next
        End If
        strMRID = ""
        ' The 14 output fields map in order to grid columns 1 to 12, then the redo ID and the
        ' order id. The literal 0 and the two empty strings hold places for the quantity, the
        ' tooth positions and the reason, which the two follow-up methods fill in.
        Dim strp1 As String = "select distinct  isnull(ird.DepartMentName,''),isnull(rp,''),isnull(rt,''),isnull(fno,'') fno,isnull(bn,''),isnull(tn,''),0,isnull(ird.ProcessName,''),isnull(ird.ProcessCount,0),'','',isnull(rc,''),isnull(miid,0),mid from"
        strp1 = strp1 & " (select distinct r.DepartmentName dn,r.ReasonPerson rp,i.RedoTime RT,m.FactureNo FNo,m.BoxNo bn,p.TeethName TN,"
        strp1 = strp1 & "i.RedoContent rc,i.ID miid,m.id mid "
        strp1 = strp1 & "from Mechanic m,InternalRedo i,InternalRedoReason r,InternalRedoProduct p "
        strp1 = strp1 & "where m.ID=i.OrderID and i.ID=r.InternalRedoID and i.ID=p.InternalRedoID and r.internalRedoID=p.InternalRedoID "
        If strItems <> "" Then
            If Me.radEmploy.Checked = True Then
                strp1 = strp1 & " and ReasonPerson in (" & strItems & ")"
            Else
                strp1 = strp1 & " and DepartmentName in (" & strItems & ")"
            End If
        End If
        If Me.txtFNo.Text <> "" Then strp1 = strp1 & " and FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%'"
        strp1 = strp1 & " and RedoTime>='" & datStart & "' and ReDoTime<='" & datEnd & "') mi "
        ' The left join keeps rows that have no matching detail. A detail must belong to the same
        ' redo, and its process name must equal the reason's department name; isnull turns missing
        ' process fields into empty text or 0.
        strp1 = strp1 & " left join InternalRedoDetail ird on mi.miid=ird.internalRedoID and ird.ProCessName=mi.dn "
        strp1 = strp1 & " order by fno"

        rsSearch.Open(strp1, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsSearch.RecordCount > 0 Then
            ' Header row, plus one row per record, plus the trailing empty row; 5 records give a
            ' 7-row grid, filled from row 1.
            Me.msgResult.Rows = rsSearch.RecordCount + 2
            For intI = 0 To rsSearch.RecordCount - 1
                intJ = 0
                For intJ = 0 To 11
                    Me.msgResult.TextMatrix(intI + 1, intJ + 1) = rsSearch.Fields(intJ).Value
                Next
                ' Every row's redo ID is appended, so an ID that spans several rows repeats in the
                ' list.
                If Me.strMRID = "" Then
                    Me.strMRID = rsSearch.Fields(12).Value
                Else
                    Me.strMRID = strMRID & "," & rsSearch.Fields(12).Value
                End If
                ' Relies on SearchItems having cleared these lists, which cmdSearch_Click ensures
                ' by calling it first.
                Me.listMID.Add(rsSearch.Fields(13).Value)
                Me.listMRID.Add(rsSearch.Fields(12).Value)
                ' The key is the redo ID immediately followed by the tooth name, matching the key
                ' that searchTNameAndPos builds from its own query.
                Me.listMRIDTName.Add(rsSearch.Fields(12).Value & rsSearch.Fields(5).Value)
                rsSearch.MoveNext()
            Next
        End If
        rsSearch.Close()
    End Function
    ''' <summary>
    ''' For each row, gathers all tooth positions of its redo and tooth name, and draws the position
    ''' cross into column 10. It sets column 7 to the number of positions and adds that number to
    ''' intRedoToothkind.
    ''' </summary>
    Private Function searchTNameAndPos(ByRef intRedoToothkind As Integer)
        If Me.strMRID = "" Then Exit Function
        Dim i As Integer = 0
        Dim tid As Integer = 0
        Dim tname As String = ""
        Dim lstTP As New ArrayList
        Dim tpos As String = ""
        Dim strSearchT As String = ""
        Dim rsT As New ADODB.Recordset
        Dim sngSpace As Integer = -35
        Dim sngHWidth As Integer = 0
        Dim pnLine As New Pen(Color.Black, 1)
        Dim bmpPos As New Bitmap(120, 24)
        Dim gphPos As Graphics = Graphics.FromImage(bmpPos)
        Dim pnPos As New Pen(Color.White)
        Dim fntPos As New Font("Arial", 9)
        Dim fntTiny As New Font("Arial", 7.5)
        Dim intPColor As Integer = 0
        Dim strNP1 As String = ""
        Dim strNP2 As String = ""
        Dim strNP3 As String = ""
        Dim strNP4 As String = ""
        Dim strM As String = ""
        Dim strP As String = ""
        ' lstTP runs parallel to listMRIDTName, so index i belongs to grid row i + 1.
        For i = 0 To Me.listMRIDTName.Count - 1
            lstTP.Add("")
        Next
        ' Ordering by redo ID and tooth name keeps each key's positions together, so they are
        ' appended in that order.
        strSearchT = "select InternalRedoID,TeethName,TeethPosition  from InternalRedoProduct where InternalRedoID in (" & Me.strMRID & ") order by InternalRedoID,TeethName"
        rsT.Open(strSearchT, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsT.RecordCount > 0 Then
            For i = 0 To rsT.RecordCount - 1
                tid = rsT.Fields(0).Value
                tname = rsT.Fields(1).Value
                tpos = rsT.Fields(2).Value
                ' The key is the redo ID followed directly by the tooth name, so ID 15 and name
                ' "A" give "15A", the same form SearchMain built. Every grid row with that key
                ' collects the positions.
                Dim intT As Integer = Me.listMRIDTName.IndexOf(tid & tname)
                Do While intT >= 0
                    If lstTP(intT) = "" Then
                        lstTP(intT) = tpos
                    Else
                        lstTP(intT) = lstTP(intT) & "," & tpos
                    End If
                    intT = Me.listMRIDTName.IndexOf(tid & tname, intT + 1)
                Loop
                rsT.MoveNext()
            Next
        End If
        rsT.Close()
        ' All drawing reuses one bitmap, so it is cleared and redrawn for each row before being
        ' assigned to that row's cell.
        For i = 0 To lstTP.Count - 1
            tpos = lstTP(i)
            gphPos.FillRectangle(Brushes.White, 0, 0, bmpPos.Width, bmpPos.Height)
            gphPos.DrawLine(pnLine, sngSpace + 35, sngHWidth + fntPos.Height - 1, sngSpace + 135, sngHWidth + fntPos.Height - 1)
            gphPos.DrawLine(pnLine, sngSpace + 85, sngHWidth + fntPos.Height + 16, sngSpace + 85, sngHWidth + fntPos.Height - 11)
            '结果
            Dim strPosTRsult1 As String = ""
            Dim strPosTRsult2 As String = ""
            Dim strPosTRsult3 As String = ""
            Dim strPosTRsult4 As String = ""
            Call ChrToPos(lstTP(i), strNP1, strNP2, strNP3, strNP4, strM, strP, strPosTRsult1, strPosTRsult2, strPosTRsult3, strPosTRsult4, 0)
            gphPos.DrawString(strNP1, fntTiny, Brushes.Black, sngSpace + 35 + 30 - strNP1.Length * 4, sngHWidth + fntPos.Height - CInt(fntTiny.Height * 3 / 2) + 5)
            gphPos.DrawString(strNP2 & strM, fntTiny, Brushes.Black, sngSpace + 35 + 75 - strNP2.Length * 3, sngHWidth + fntPos.Height - CInt(fntTiny.Height * 3 / 2) + 5)
            gphPos.DrawString(strNP3 & strP, fntTiny, Brushes.Black, sngSpace + 35 + 75 - strNP3.Length * 3, sngHWidth + fntPos.Height + CInt(fntTiny.Height / 2) - 7)
            gphPos.DrawString(strNP4, fntTiny, Brushes.Black, sngSpace + 35 + 30 - strNP4.Length * 4, sngHWidth + fntPos.Height + CInt(fntTiny.Height / 2) - 7)
            ' Row and Col select the cell that CellPicture writes to.
            Me.msgResult.Row = i + 1
            Me.msgResult.Col = 10
            Me.msgResult.CellPicture = bmpPos
            Me.msgResult.TextMatrix(i + 1, 10) = "                             " & lstTP(i)
            '内返数量
            Me.msgResult.TextMatrix(i + 1, 7) = tpos.Split(","c).Length
            intRedoToothkind += tpos.Split(","c).Length
        Next
        ' The drawing objects are created on each call and released once all rows are drawn.
        gphPos.Dispose()
        bmpPos.Dispose()
        pnLine.Dispose()
        pnPos.Dispose()
        fntPos.Dispose()
        fntTiny.Dispose()
    End Function
    ''' <summary>
    ''' Collects the distinct reasons of each redo and writes them, joined by commas, into column 11
    ''' of every row that carries that redo ID.
    ''' </summary>
    Private Function searchRdReason()
        If Me.strMRID = "" Then Exit Function
        Dim i As Integer = 0
        Dim intRow As Integer = 0
        Dim strSearchRR As String = ""
        Dim rsRR As New ADODB.Recordset
        ' Matching uses ArrayList.IndexOf, which compares with Equals, so the IDs from this query
        ' and from SearchMain must arrive with the same numeric type.
        strSearchRR = "select distinct InternalRedoID,Reason from InternalRedoReason where InternalRedoID in (" & Me.strMRID & ")"
        rsRR.Open(strSearchRR, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsRR.RecordCount > 0 Then
            For i = 0 To rsRR.RecordCount - 1
                ' listMRID is indexed by grid row minus one, hence the + 1. Every row with that ID
                ' gets the reason.
                intRow = Me.listMRID.IndexOf(rsRR.Fields(0).Value) + 1
                Do While intRow > 0
                    If Me.msgResult.TextMatrix(intRow, 11) = "" Then
                        Me.msgResult.TextMatrix(intRow, 11) = rsRR.Fields(1).Value
                    Else
                        Me.msgResult.TextMatrix(intRow, 11) = Me.msgResult.TextMatrix(intRow, 11) & "," & rsRR.Fields(1).Value
                    End If
                    ' With listMRID holding 7, 7, 9, ID 7 is found at index 0, which is row 1. The
                    ' next search starts at index 1 and finds row 2. The search from index 2 finds
                    ' none, IndexOf returns −1, the row becomes 0, and the loop ends.
                    intRow = Me.listMRID.IndexOf(rsRR.Fields(0).Value, intRow) + 1
                Loop
                rsRR.MoveNext()
            Next
        End If
        rsRR.Close()
    End Function
    ''' <summary>
    ''' Draws one page of the grid as a ruled table: the title on page 1, the header row just above
    ''' the top margin, then as many data rows as fit, and a page number at the bottom. Column
    ''' widths are the grid's twips divided by 15, which is pixels at 96 DPI. Columns 15 twips wide
    ''' or less are left out, so hidden columns take no space.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Dim intTableWidth As Integer
        Dim intColLeft As Integer
        Dim intRowTop As Integer
        Try
            Dim NewGraphic As Graphics = e.Graphics
            Dim pnPrint As New Pen(Color.Black, 1) '画笔定义
            Dim fntTitle As New Font("Arial", 20)
            Dim fntTitle1 As New Font("Arial", 9)
            Dim sngLeft As Integer = pdoc.DefaultPageSettings.Margins.Left
            Dim sngTop As Integer = pdoc.DefaultPageSettings.Margins.Top
            ' Printable height and width are the paper size minus the margins; landscape swaps
            ' them, because PaperSize keeps portrait dimensions.
            Dim sngHPHeight As Integer = pdoc.DefaultPageSettings.PaperSize.Height - pdoc.DefaultPageSettings.Margins.Top - pdoc.DefaultPageSettings.Margins.Bottom
            Dim sngHPwidth As Integer = pdoc.DefaultPageSettings.PaperSize.Width - pdoc.DefaultPageSettings.Margins.Left - pdoc.DefaultPageSettings.Margins.Right
            ' Row height is 1.5 font heights: a font 14 high gives rows 21 high, and the vertical
            ' text inset 14 / 4 = 3.5 rounds to 4 in the Integer.
            Dim sngHeight As Integer = fntTitle1.Height * 3 / 2
            Dim sngVSpace As Integer = fntTitle1.Height / 4
            ' intRow keeps this page's first row for the more-pages test at the end.
            Dim intRow As Integer = intCurrentRowNum
            If pdoc.DefaultPageSettings.Landscape = True Then
                Dim intP As Integer = sngHPHeight
                sngHPHeight = sngHPwidth
                sngHPwidth = intP
            End If
            ' Rows per page is the printable height divided by the row height, rounded to an
            ' Integer: an 1100-high page with margins of 120 and 100 gives 880, and 880 / 21 ≈
            ' 41.9 gives 42.
            Dim intPageRows As Integer = sngHPHeight / sngHeight
            For intI As Integer = 0 To Me.msgResult.Cols - 2
                If Me.msgResult.ColWidth(intI + 1) / 15 > 1 Then
                    intTableWidth = intTableWidth + Me.msgResult.ColWidth(intI + 1) / 15
                End If
            Next
            If intPageNum = 1 Then
                Dim strTitle As String = "内部返工清单"
                ' The title is centred by assuming 30 units per character.
                NewGraphic.DrawString(strTitle, fntTitle, Brushes.Black, sngLeft + (sngHPwidth - strTitle.Length * 30) / 2, 40)
            End If
            ' The header row sits in the band one row height above the top margin, so data rows
            ' start exactly at the margin.
            NewGraphic.DrawLine(pnPrint, sngLeft, sngTop - sngHeight, sngLeft + intTableWidth, sngTop - sngHeight)
            NewGraphic.DrawLine(pnPrint, sngLeft, sngTop - sngHeight, sngLeft, sngTop)
            For intJ As Integer = 0 To Me.msgResult.Cols - 2
                If Me.msgResult.ColWidth(intJ + 1) / 15 > 1 Then
                    NewGraphic.DrawString(Trim(Me.msgResult.TextMatrix(0, intJ + 1)), fntTitle1, Brushes.Black, New RectangleF(sngLeft + intColLeft + 1, sngTop - sngVSpace * 5, Me.msgResult.ColWidth(intJ + 1) / 15 + 3, fntTitle1.Height + 2))
                    intColLeft = intColLeft + Me.msgResult.ColWidth(intJ + 1) / 15
                    NewGraphic.DrawLine(pnPrint, sngLeft + intColLeft, sngTop - sngHeight, sngLeft + intColLeft, sngTop)
                End If
            Next
            intColLeft = 0
            NewGraphic.DrawLine(pnPrint, sngLeft, sngTop, sngLeft + intTableWidth, sngTop)
            For intI As Integer = 0 To intPageRows - 1
                NewGraphic.DrawLine(pnPrint, sngLeft, sngTop + intRowTop, sngLeft, sngTop + intRowTop + sngHeight)
                For intJ As Integer = 0 To Me.msgResult.Cols - 2
                    If Me.msgResult.ColWidth(intJ + 1) / 15 > 1 Then
                        NewGraphic.DrawString(Trim(Me.msgResult.TextMatrix(intCurrentRowNum, intJ + 1)), fntTitle1, Brushes.Black, New RectangleF(sngLeft + intColLeft + 1, sngTop + intRowTop + sngVSpace, Me.msgResult.ColWidth(intJ + 1) / 15 + 3, fntTitle1.Height + 2))
                        intColLeft = intColLeft + Me.msgResult.ColWidth(intJ + 1) / 15
                        NewGraphic.DrawLine(pnPrint, sngLeft + intColLeft, sngTop + intRowTop, sngLeft + intColLeft, sngTop + intRowTop + sngHeight)
                    End If
                Next
                intColLeft = 0
                intRowTop = intRowTop + sngHeight
                NewGraphic.DrawLine(pnPrint, sngLeft, sngTop + intRowTop, sngLeft + intTableWidth, sngTop + intRowTop)
                intCurrentRowNum = intCurrentRowNum + 1
                ' Stops before the trailing empty grid row, so that row is never printed.
                If intCurrentRowNum = Me.msgResult.Rows - 1 Then
                    Exit For
                End If
            Next
            Dim strPage As String = "第" & intPageNum & "页"
            ' The page number goes below the printable area.
            NewGraphic.DrawString(strPage, fntTitle1, Brushes.Black, sngLeft + (sngHPwidth - strPage.Length * 30) / 2, sngTop + fntTitle1.Height + sngHPHeight + 8)

            ' This is decided from the page's first row. With 52 rows, a start at 1 and 40 rows
            ' per page, 50 > 40, so another page follows from row 41. After the last page the
            ' counters return to page 1 and row 1 for the next print or preview.
            If Me.msgResult.Rows - 1 - intRow > intPageRows Then
                intPageNum = intPageNum + 1
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                intPageNum = 1
                intCurrentRowNum = 1
            End If
        Catch ex As Exception
            MessageBox.Show("系统执行时发生以下错误：" & vbLf & "错误源：" & ex.Source.ToString & vbLf & "错误信息：" & ex.Message.ToString & vbLf & vbLf & "请记录错误信息，并与管理员联系。", "系统提示")
        End Try
    End Sub
    ''' <summary>
    ''' Opens frmReason for the double-clicked row only when the row is within listID and its entry
    ''' is positive; row r uses index r − 1.
    ''' </summary>
    Private Sub msgResult_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msgResult.DblClick
        Try
            If Me.msgResult.Row <= 0 Then Exit Sub
            If Me.msgResult.Row > listID.Count Then Exit Sub
            If listID(Me.msgResult.Row - 1) <= 0 Then Exit Sub
            Dim frmShow As New frmReason
            frmShow.intKind = 2
            frmShow.intID = listID(Me.msgResult.Row - 1)
            frmShow.ShowDialog()
            frmShow.Dispose()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSPro", "msgResult_DblClick", Err.Description)
        End Try
    End Sub
    Private Sub radDept_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radDept.CheckedChanged
        Try
            SearchItems()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try
            ' SaveExcel receives the whole grid and the file name.
            SaveExcel(msgResult, "\SalesDayRpt.xls", 10, Nothing, 0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSPro", "cmdSave_Click", Err.Description)
        Finally
            ' Runs after every export attempt, whether or not it succeeded.
            GC.Collect()
        End Try
    End Sub
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Try

            ' Fewer than three rows means there is no search result to print.
            If Me.msgResult.Rows < 3 Then
                MsgBox("不能打印空结果！", MsgBoxStyle.OkOnly, 1)
                Exit Sub
            End If
            Me.pdoc.DocumentName = "内部返工清单打印"
            ' Margins are in hundredths of an inch; the top margin of 120 leaves room above it for
            ' the title and the header row that PrintPage draws there.
            Me.pdoc.DefaultPageSettings.Margins.Top = 120
            Me.pdoc.DefaultPageSettings.Margins.Bottom = 100
            Me.pdoc.DefaultPageSettings.Margins.Left = 20
            Me.pdoc.DefaultPageSettings.Margins.Right = 20

            ' Resetting both counters makes each print start at page 1, row 1, even if an earlier
            ' preview stopped partway.
            intPageNum = 1
            intCurrentRowNum = 1
            If printreport <> "" Then Me.pdoc.PrinterSettings.PrinterName = printreport
            ' Any other length, or a third character other than 1, prints directly.
            If strFValue3.Length = 3 Then
                '第三位是打印预览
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
            WriteErrLogFile("frmSearch", "cmdPrint_Click", Err.Description)
        End Try
    End Sub
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Try
            ' Comparing Nothing with "" is true in Visual Basic, so nothing happens without a
            ' selection; an item already in lstPart is not added a second time.
            If Me.lstAll.SelectedItem = "" Then Exit Sub
            If Me.lstPart.Items.IndexOf(Me.lstAll.SelectedItem) >= 0 Then Exit Sub
            Me.lstPart.Items.Add(Me.lstAll.SelectedItem)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
        Try
            ' Same rule for removal: with no selection, nothing changes.
            If Me.lstPart.SelectedItem = "" Then Exit Sub
            Me.lstPart.Items.Remove(Me.lstPart.SelectedItem)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgResult_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgResult.MouseUpEvent
        Try
            ' The context menu opens only on a right-button release (button 2), and only for users
            ' whose permission string has a non-zero character at zero-based position 40. The row
            ' must also be a data row with a facture number, after a search has filled listMID. A
            ' non-numeric permission character makes CDbl throw, which the Catch reports.
            If Not eventArgs.button = 2 Then Exit Sub
            If CDbl(gUserPurview.Substring(40, 1)) = 0 Then Exit Sub
            Dim intRow As Integer

            intRow = Me.msgResult.MouseRow
            If intRow < 1 Or intRow > Me.msgResult.Rows - 1 Then Exit Sub
            If Me.msgResult.TextMatrix(intRow, 4) = "" Or Me.listMID.Count <= 0 Then Exit Sub
            ' The mouse coordinates are relative to the grid, so the grid's position is added to
            ' place the menu on the form.
            Me.ctmMsg.Show(Me, (New System.Drawing.Point(eventArgs.x + Me.msgResult.Left, eventArgs.y + Me.msgResult.Top)))
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSearch", "msgResult_MouseUpEvent", Err.Description)
        End Try
    End Sub

    Private Sub mnuProc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProc.Click
        Try

            If Me.listMID.Count < Me.msgResult.Row - 1 Then Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub radEmploy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radEmploy.CheckedChanged

    End Sub

    Private Sub msgResult_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msgResult.Enter

    End Sub
End Class
