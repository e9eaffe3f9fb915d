' Loads the delivery-screen settings and case counts from the database, and prints the case cards
' listed in the msgResult grid. These members share state through form-level fields. getPar and
' ReadXML fill the card count, spacing, offsets and printer name, and the card print handler reads
' them. Before each card is drawn the handler clears the hospital, colour, date and item fields
' and then refills them. A print job walks the grid through the form-level intPRow cursor. The
' cursor moves one row per card and is reset to 1 when the job reaches the end of the grid.
Imports System.Drawing.Printing.PrinterSettings
Imports Model
Imports BLL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmFinished
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the shared fields strHospitalName, strAreaName, datFDate and strKind from the Mechanic
    ''' row with this ID. It then builds strKindAndCount as a comma-separated list of tooth
    ''' positions from MDetail. strTKind is pasted into an SQL IN (...) clause, so it must already
    ''' be a comma-separated list in SQL form.
    ''' </summary>
    Private Function getItemInfo_tkj(ByVal strTKind As String, ByVal intMID As Integer) As Object
        Dim sqlStr As String = ""
        Dim sqlContents As String = ""
        Dim intCount As Integer = 0
        Dim rd As New ADODB.Recordset

        strHospitalName = ""
        strAreaName = ""
        strKind = ""
        sqlStr = "select HName,DName,DeliverDate,FinishDate,PName from Mechanic where ID=" & intMID & ""
        rd.Open(sqlStr, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rd.RecordCount > 0 Then
            If Not IsDBNull(rd.Fields(0).Value) Then strHospitalName = rd.Fields(0).Value
            If Not IsDBNull(rd.Fields(1).Value) Then strAreaName = rd.Fields(1).Value
            ' FinishDate is preferred and DeliverDate is the fallback; if both are NULL, datFDate
            ' keeps whatever value it held before the call.
            If Not IsDBNull(rd.Fields(3).Value) Then
                datFDate = rd.Fields(3).Value
            Else
                If Not IsDBNull(rd.Fields(2).Value) Then datFDate = rd.Fields(2).Value
            End If
            If Not IsDBNull(rd.Fields(4).Value) Then strKind = rd.Fields(4).Value
        End If
        rd.Close()

        ' Cleared here so positions from an earlier case never carry over into this one.
        strKindAndCount = ""
        sqlStr = "select ToothKind,TPosition from MDetail where MID=" & intMID & " and ToothKind in (" & strTKind & ") order by ToothKind,TPosition"
        rd.Open(sqlStr, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rd.RecordCount > 0 Then
            For i As Integer = 0 To rd.RecordCount - 1
                If Not IsDBNull(rd.Fields(1).Value) Then
                    ' A position is appended only when its text is not already found anywhere in
                    ' the accumulated string, which keeps repeated rows from being listed twice.
                    If strKindAndCount.IndexOf(rd.Fields(1).Value) < 0 Then
                        If strKindAndCount = "" Then
                            strKindAndCount = rd.Fields(1).Value
                        Else
                            strKindAndCount = strKindAndCount & "," & rd.Fields(1).Value
                        End If
                    End If
                End If
                rd.MoveNext()
            Next i
        End If
        rd.Close()

    End Function


    ''' <summary>
    ''' Writes a one-line summary to lblContents built from three counts over the chosen date range.
    ''' The counts are cases to be shipped, those already inspected, and those already shipped,
    ''' followed by the number of rows currently shown.
    ''' </summary>
    Private Function GetCount() As Object
        lblContents.Text = ""
        Dim datStart As String = dtpStart.Text
        Dim datEnd As String = dtpEnd.Text
        Dim i As Integer
        Dim intF As Integer = 0
        Dim sqlStr As String

        ' strTimeKind names the date column to filter on, and gDatePar wraps each date literal.
        ' All three queries share the same base filter: TryState not 1 or 2, and not cancelled,
        ' with NULL IsCancel counted as not cancelled.
        sqlStr = "select count(id) from Mechanic where TryState<>1 and TryState<>2 and (IsCancel=0 or IsCancel is Null) and " & strTimeKind & ">=" & gDatePar & datStart & gDatePar & " and " & strTimeKind & "<=" & gDatePar & datEnd & gDatePar
        lblContents.Text = "共" & modDataBase.GetFirstRecord(sqlStr, 0, 0) & "份需发货"
        ' Inspected cases are those with Finished equal to 1 or 5; the third query narrows these
        ' further to NeedSend=2.
        sqlStr = "select count(id) from Mechanic where (Finished=1 or Finished=5) and TryState<>1 and TryState<>2 and (IsCancel=0 or IsCancel is Null) and " & strTimeKind & ">=" & gDatePar & datStart & gDatePar & " and " & strTimeKind & "<=" & gDatePar & datEnd & gDatePar
        lblContents.Text = lblContents.Text & "，其中已质检" & modDataBase.GetFirstRecord(sqlStr, 0, 0) & "份"
        sqlStr = "select count(id) from Mechanic where (Finished=1 or Finished=5) and NeedSend=2 and TryState<>1 and TryState<>2 and (IsCancel=0 or IsCancel is Null) and " & strTimeKind & ">=" & gDatePar & datStart & gDatePar & " and " & strTimeKind & "<=" & gDatePar & datEnd & gDatePar
        lblContents.Text = lblContents.Text & "，" & modDataBase.GetFirstRecord(sqlStr, 0, 0) & "份已发货"

        ' The displayed count covers only listID entries greater than zero, e.g. {5, 0, 7} gives
        ' 2.
        For i = 0 To listID.Count - 1
            If listID.Item(i) > 0 Then
                intF += 1
            End If
        Next
        lblContents.Text = lblContents.Text & "，显示" & intF & "份"
    End Function

    ''' <summary>
    ''' Loads print and workflow options from SystemSet into form fields. Most blocks act only when
    ''' exactly one row matches, so zero or several rows leave the field at its previous value. A
    ''' NULL value also leaves the field unchanged, while a non-numeric value falls back to the
    ''' default written beside it.
    ''' </summary>
    Private Function getPar() As Object
        Dim rdTemp As New ADODB.Recordset
        ' getContrast runs first, before any SystemSet value is read.
        getContrast()

        Dim strSQL As String = "select distinct Value1 from SystemSet where kind='SendFinishTime'"
        rdTemp.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rdTemp.RecordCount > 0 Then
            If Not IsDBNull(rdTemp.Fields(0).Value) Then SendFinishTime = rdTemp.Fields(0).Value
        End If
        rdTemp.Close()

        strSQL = "select Value1,Value2 from SystemSet where kind='ProPriceKind'"
        rdTemp.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rdTemp.RecordCount = 1 Then
            If Not IsDBNull(rdTemp.Fields(1).Value) Then
                If IsNumeric(rdTemp.Fields(1).Value) Then
                    intIsPrintPrice = rdTemp.Fields(1).Value
                End If
            End If
        End If
        rdTemp.Close()

        ' Non-numeric values fall back to 60.
        strSQL = "select Value1 from SystemSet where kind='ProSafeDate'"
        rdTemp.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rdTemp.RecordCount = 1 Then
            If Not IsDBNull(rdTemp.Fields(0).Value) Then
                If IsNumeric(rdTemp.Fields(0).Value) Then
                    intProSafeDate = rdTemp.Fields(0).Value
                Else
                    intProSafeDate = 60
                End If
            End If
        End If
        rdTemp.Close()

        ' Value1 is the number of cards per page (default 1) and Value2 is the vertical spacing
        ' between them (default 0), both used by pdocMDCard_PrintPage.
        strSQL = "select Value1,Value2 from SystemSet where kind='CardPrintCount'"
        rdTemp.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rdTemp.RecordCount = 1 Then
            If Not IsDBNull(rdTemp.Fields(0).Value) Then
                If IsNumeric(rdTemp.Fields(0).Value) Then
                    intCardCount = rdTemp.Fields(0).Value
                Else
                    intCardCount = 1
                End If
            End If
            If Not IsDBNull(rdTemp.Fields(1).Value) Then
                If IsNumeric(rdTemp.Fields(1).Value) Then
                    intCardInterv = rdTemp.Fields(1).Value
                Else
                    intCardInterv = 0
                End If
            End If
        End If
        rdTemp.Close()

        ' Value1 and Value2 give the left and top offsets of the first card, in the same units as
        ' the spacing and converted the same way when printing.
        strSQL = "select Value1,Value2 from SystemSet where kind='CardPrintLeftATop'"
        rdTemp.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rdTemp.RecordCount = 1 Then
            If Not IsDBNull(rdTemp.Fields(0).Value) Then
                If IsNumeric(rdTemp.Fields(0).Value) Then
                    intCardLeft = rdTemp.Fields(0).Value
                Else
                    intCardLeft = 1
                End If
            End If
            If Not IsDBNull(rdTemp.Fields(1).Value) Then
                If IsNumeric(rdTemp.Fields(1).Value) Then
                    intCardTop = rdTemp.Fields(1).Value
                Else
                    intCardTop = 0
                End If
            End If
        End If
        rdTemp.Close()

        If GetFirstRecord("select Value2 from SystemSet where kind='EmploysDept'", 0, 0) = "1" Then
            IsChangeFTime = 1
        Else
            IsChangeFTime = 0
        End If

        ' Isnull in the query turns a NULL Value2 into 0 before it reaches the field.
        isKindPostNum = GetFirstRecord("select Isnull(Value2,0) from SystemSet where kind='CorderKind'", 1, 0)
        strChangeTryState = GetFirstRecord("select Value2 from SystemSet where kind='TryMSet'", 0, 0)
        ' When TryMSet is not enabled, the checkbox is also unchecked, so a hidden option cannot
        ' stay switched on.
        If GetFirstRecord("select Value1 from SystemSet where kind='TryMSet'", 0, 0) <> "1" Then
            chkTryWithShelf.Visible = False
            chkTryWithShelf.Checked = False
        End If
    End Function


    ''' <summary>
    ''' Reads printer names and the card format from the local XML settings; CardPrint is read into
    ''' both strFValue5 and printcard.
    ''' </summary>
    Private Function ReadXML() As Object
        strFValue3 = ReadTheOneXmlNode("Remind", "BookingPrint", "")
        strFValue5 = ReadTheOneXmlNode("InPut", "CardPrint", "")
        strFValue6 = ReadTheOneXmlNode("InPut", "PerPrint", "")
        printcard = ReadTheOneXmlNode("InPut", "CardPrint", "")
        printper = ReadTheOneXmlNode("InPut", "PerPrint", "")
        printreport = ReadTheOneXmlNode("InPut", "ReportPrint", "")
        cboCard.Text = ReadTheOneXmlNode("InPut", "CardFormat", "")

        ' The card printer is changed only for a non-empty name, so an empty setting leaves
        ' pdocDefCard on its current printer.
        If strFValue5 <> "" Then pdocDefCard.PrinterSettings.PrinterName = strFValue5 '名片打印机
    End Function


    ''' <summary>
    ''' A single selected row with an empty column 1 shows only menu item 3; any other selection
    ''' shows all seven items. The permission checks below then hide the finish and send actions.
    ''' </summary>
    Private Sub ctmMsg_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmMsg.Popup
        Try
            If msgResult.TextMatrix(msgResult.Row, 1) = "" And msgResult.Row = msgResult.RowSel Then
                ctmMsg.MenuItems(0).Visible = False
                ctmMsg.MenuItems(1).Visible = False
                ctmMsg.MenuItems(2).Visible = False
                ctmMsg.MenuItems(3).Visible = True
                ctmMsg.MenuItems(4).Visible = False
                ctmMsg.MenuItems(5).Visible = False
                ctmMsg.MenuItems(6).Visible = False
            Else
                ctmMsg.MenuItems(0).Visible = True
                ctmMsg.MenuItems(1).Visible = True
                ctmMsg.MenuItems(2).Visible = True
                ctmMsg.MenuItems(3).Visible = True
                ctmMsg.MenuItems(4).Visible = True
                ctmMsg.MenuItems(5).Visible = True
                ctmMsg.MenuItems(6).Visible = True
            End If

            ' gUserPurview is a flag string read by position: a "0" at index 36 hides finishing
            ' and its undo, and a "0" at index 110 hides sending and its undo. A string shorter
            ' than 111 characters throws, and the Catch shows the message.
            If gUserPurview.Substring(36, 1) = "0" Then
                mnuFinished.Visible = False
                mnuBackFinish.Visible = False
            End If
            If gUserPurview.Substring(110, 1) = "0" Then
                mnuSend.Visible = False
                mnuBackSend.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints up to intCardCount cards per page, stacked vertically, starting at grid row intPRow
    ''' and moving down one row per card until the grid ends or only one card was requested.
    ''' </summary>
    Private Sub pdocMDCard_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocMDCard.PrintPage
        Dim p As New Pen(Color.Black, 0.1)
        Dim pTitle As New Pen(Color.Black, 1)
        Dim f As New System.Drawing.Font("黑体", 20, FontStyle.Bold)
        Dim f2 As New System.Drawing.Font("黑体", 9, FontStyle.Bold)
        Dim fSmall As New System.Drawing.Font("黑体", 7, FontStyle.Bold)
        Try
            Dim g As System.Drawing.Graphics = e.Graphics
            ' Settings are multiplied by 3.94 to turn millimetres into the printer's hundredths of
            ' an inch, e.g. a spacing of 50 gives 197 and a left offset of 10 gives 39 after
            ' Integer conversion.
            Dim intHSpan As Integer = intCardInterv * 3.94
            Dim intCardTop1 As Integer = intCardTop * 3.94
            Dim intCardLeft1 As Integer = intCardLeft * 3.94

            Dim strValue As String = ""



            Dim intR As Integer
            For intR = 0 To intCardCount - 1
                ' A row with an empty column 1 draws nothing, and the adjustment further down
                ' gives its slot back to the next row.
                If msgResult.TextMatrix(intPRow, 1) <> "" Then
                    strHospitalName = ""
                    strAreaName = ""
                    strItems = ""
                    strColor = ""
                    strKindAndCount = ""
                    listTKindP.Clear()

                    ' datFDate is set to today before getItemInfo, so the card shows today's date
                    ' unless that call overwrites it.
                    datFDate = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1) '获取年月日 
                    getItemInfo()

                    strItems = ""
                    If strHospitalName <> "" Then
                        strItems = "医院:" & strHospitalName
                    End If
                    g.DrawString(strItems, f2, System.Drawing.Brushes.Black, intCardLeft1, intCardTop1 + intR * intHSpan)
                    strItems = ""
                    If msgResult.TextMatrix(intPRow, 3) <> "" Then
                        strItems = "医生:" & msgResult.TextMatrix(intPRow, 3)
                    End If
                    g.DrawString(strItems, f2, System.Drawing.Brushes.Black, intCardLeft1 + f2.Height * 3 + 130, intCardTop1 + intR * intHSpan)
                    strItems = ""
                    If msgResult.TextMatrix(intPRow, 4) <> "" Then
                        strItems = "患者:" & msgResult.TextMatrix(intPRow, 4)
                    End If
                    ' Text lines step down by (5 + f2.Height) each, so line k sits at that step
                    ' times k below the card's top.
                    g.DrawString(strItems, f2, System.Drawing.Brushes.Black, intCardLeft1, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 1)
                    strItems = ""
                    If strColor <> "" Then
                        strItems = "颜色:" & strColor
                    End If
                    g.DrawString(strItems, f2, System.Drawing.Brushes.Black, intCardLeft1 + 100, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 1)
                    strItems = ""
                    strItems = "编号:" & msgResult.TextMatrix(intPRow, 1)
                    g.DrawString(strItems, f2, System.Drawing.Brushes.Black, intCardLeft1 + f2.Height * 3 + 130, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 1)
                    strItems = "交货日期:" & datFDate.Year & "年" & datFDate.Month & "月" & datFDate.Day & "日"
                    g.DrawString(strItems, f2, System.Drawing.Brushes.Black, intCardLeft1, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 2)
                    g.DrawString("牙位:", f2, System.Drawing.Brushes.Black, intCardLeft1, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 4 - 10)

                    ' These two lines draw the tooth-chart cross: a horizontal rule 100 units wide
                    ' and a short vertical rule through its middle at +55.
                    g.DrawLine(pTitle, intCardLeft1 + f2.Height * 3 + 5, intCardTop1 + intR * intHSpan + (5 + f2.Height) * (3) + 15, intCardLeft1 + f2.Height * 3 + 105, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 3 + 15)
                    g.DrawLine(pTitle, intCardLeft1 + f2.Height * 3 + 55, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 4 + 5 + 1, intCardLeft1 + f2.Height * 3 + 55, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 4 - 15 + 1)

                    Dim strUpLeft As String = ""
                    Dim strUpRight As String = ""
                    Dim strDownLeft As String = ""
                    Dim strDownRight As String = ""
                    Dim strUpLeft2 As String = ""
                    Dim strUpRight2 As String = ""

                    ' The tooth position text in the second-to-last grid column is split by
                    ' ChrToPos into quadrant strings that are drawn around the cross.
                    ChrToPos(Trim(msgResult.TextMatrix(intPRow, msgResult.Cols - 2)), strUpLeft, strUpRight, strDownLeft, strDownRight, strUpLeft2, strUpRight2, "", "", "", "", 0)

                    ' Each quadrant's x is moved left by 3 units per character, so longer text
                    ' grows away from the cross instead of over it.
                    If strUpLeft <> "" Then g.DrawString(strUpLeft, fSmall, System.Drawing.Brushes.Black, intCardLeft1 + f2.Height * 3 + 30 - strUpLeft.Length * 3, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 3 + 3)
                    If strUpRight & strUpLeft2 <> "" Then g.DrawString(strUpRight & strUpLeft2, fSmall, System.Drawing.Brushes.Black, intCardLeft1 + f2.Height * 3 + 80 - strUpRight.Length * 3, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 3 + 3)
                    If strDownLeft & strUpRight2 <> "" Then g.DrawString(strDownLeft & strUpRight2, fSmall, System.Drawing.Brushes.Black, intCardLeft1 + f2.Height * 3 + 80 - strDownLeft.Length * 3, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 3 + 5 + fSmall.Height)
                    If strDownRight <> "" Then g.DrawString(strDownRight, fSmall, System.Drawing.Brushes.Black, intCardLeft1 + f2.Height * 3 + 30 - strDownRight.Length * 3, intCardTop1 + intR * intHSpan + (5 + f2.Height) * 3 + 5 + fSmall.Height)

                    Dim coutInfo As Integer
                    For coutInfo = 0 To listTKindP.Count - 1
                        strValue = listTKindP.Item(coutInfo)
                        ' Only the text before "(" is printed; an item with no "(" makes Substring
                        ' throw, and the Catch shows the message.
                        strValue = strValue.Substring(0, strValue.IndexOf("("))
                        g.DrawString(strValue, f2, System.Drawing.Brushes.Black, intCardLeft1 + f2.Height * 3 + 125, intCardTop1 + intR * intHSpan + (5 + f2.Height) * (coutInfo + 2))
                    Next
                End If

                ' A single-card print stops after the first slot and leaves intPRow unchanged.
                If strPrintRange = "one" Then
                    e.HasMorePages = False
                    Exit Sub
                End If
                intPRow += 1
                ' The job stops at row Rows - 1 and resets intPRow to 1, so the next print job
                ' starts again from the first data row.
                If intPRow = msgResult.Rows - 1 Then
                    e.HasMorePages = False
                    intPRow = 1
                    Exit Sub
                End If

                ' When the row just passed had an empty column 1, intR is stepped back so the
                ' skipped row does not use up a card position on the page.
                If msgResult.TextMatrix(intPRow - 1, 1) = "" Then
                    intR -= 1
                End If

                ' Set on every pass so that, once this page's intCardCount slots are full and rows
                ' remain, the PrintPage event fires again for a new page.
                e.HasMorePages = True
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The pens and fonts are disposed here whether drawing finished, exited early or
            ' threw.
            p.Dispose()
            pTitle.Dispose()
            f.Dispose()
            f2.Dispose()
            fSmall.Dispose()
        End Try
    End Sub


End Class
