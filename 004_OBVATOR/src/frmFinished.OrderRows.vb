' Fills the msgResult grid with one block of rows per order from the Mechanic table. SearchByID
' turns a comma-separated ID list into a query, writes each order's header fields into the grid's
' current last row, then calls getDetail. getDetail adds one row per tooth kind and one per
' BInMaterial entry, and draws a tooth-position diagram into column 7. Both methods share listID:
' SearchByID checks it to skip orders already shown, and both methods extend it as rows are added.
' Every write targets Rows - 1, so that row is expected to be the blank one left by the previous
' order.
Imports adodb
Imports ACRPTENGINELib
Imports System.Drawing.Text
Imports System.Drawing.Font
Imports ChatBoxProject
Imports ReworkManage

Partial Public Class frmFinished
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared with no return type and never assigns a result, so callers get nothing back; its
    ''' effect is the rows it adds to msgResult and the IDs it adds to listID.
    ''' </summary>
    Private Function SearchByID(ByVal strFNo As String)
        ' Blank input returns before any query is built.
        If Trim(strFNo) = "" Then Exit Function
        Dim iRow As Integer = 0
        Dim rIDList As New ADODB.Recordset
        Dim idParts As New System.Collections.Generic.List(Of String)
        ' Only tokens that parse as integers are kept, re-emitted in invariant form, so the IN
        ' list holds just numbers and commas; e.g. "12, 7,abc" becomes "12,7".
        For Each part As String In strFNo.Split(","c)
            Dim id As Integer
            If Integer.TryParse(Trim(part), id) Then
                idParts.Add(id.ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        ' If no token parses, nothing is queried and the grid is untouched.
        If idParts.Count = 0 Then Exit Function
        Dim SQL As String = "select * from Mechanic where ID in (" & String.Join(",", idParts) & ")"
        rIDList.Open(SQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rIDList.RecordCount > 0 Then
            Dim iRow1 As Integer = 0
            Dim strHName As String = ""
            Dim i As Integer = 0
            For i = 0 To rIDList.RecordCount - 1
                ' Orders already in listID are skipped, so repeating a search or passing the same
                ' ID twice adds no second block; MoveNext still runs for skipped records.
                If listID.IndexOf(rIDList.Fields("ID").Value) < 0 Then
                    listID.Add(rIDList.Fields("ID").Value)
                    ' iRow keeps the first row of this order's block, since getDetail may append
                    ' more rows before SelectRow needs the range.
                    iRow = Me.msgResult.Rows - 1
                    If Not IsDBNull(rIDList.Fields("FactureNO").Value) Then
                        If Not IsDBNull(rIDList.Fields("Finished").Value) Then
                            ' Finished values 1 or 5 colour the invoice number red; any other
                            ' value, or null, leaves it black. Row and Col are set first because
                            ' CellForeColor acts on the current cell.
                            If rIDList.Fields("Finished").Value = 1 Or rIDList.Fields("Finished").Value = 5 Then
                                Me.msgResult.Row = Me.msgResult.Rows - 1
                                Me.msgResult.Col = 1
                                msgResult.CellForeColor = Color.Red
                            Else
                                Me.msgResult.Row = Me.msgResult.Rows - 1
                                Me.msgResult.Col = 1
                                msgResult.CellForeColor = Color.Black
                            End If
                        Else
                            Me.msgResult.Row = Me.msgResult.Rows - 1
                            Me.msgResult.Col = 1
                            msgResult.CellForeColor = Color.Black
                        End If
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 1) = rIDList.Fields("FactureNO").Value
                    End If
                    If Not IsDBNull(rIDList.Fields("HName").Value) Then
                        ' The hospital code is looked up by name, with single quotes doubled. It
                        ' replaces the name only when character 105 of gUserPurview is "1" and the
                        ' code is not blank.
                        strHName = GetFirstRecord("Select NameCode from hospital where name ='" & Replace(rIDList.Fields("HName").Value, "'", "''") & "' ", 0, 0)
                        If gUserPurview.Substring(105, 1) = "1" And (Trim(strHName) <> "") Then
                            Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 2) = Trim(strHName)
                        Else
                            Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 2) = rIDList.Fields("HName").Value
                        End If

                    End If
                    If Not IsDBNull(rIDList.Fields("DName").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 3) = rIDList.Fields("DName").Value
                    End If
                    If Not IsDBNull(rIDList.Fields("PName").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 4) = rIDList.Fields("PName").Value
                    End If
                    If Not IsDBNull(rIDList.Fields("AcceptDate").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 5) = CDate(rIDList.Fields("AcceptDate").Value).ToShortDateString
                    End If
                    If Not IsDBNull(rIDList.Fields("Remark").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 6) = rIDList.Fields("Remark").Value
                    End If
                    ' The total appears only while the print-price box is ticked, with one decimal
                    ' place; e.g. 120 shows as "￥120.0".
                    If Not IsDBNull(rIDList.Fields("Sub").Value) And Me.chkPrintPrice.Checked Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 11) = "￥" & Format(rIDList.Fields("Sub").Value, "##0.0")
                    End If
                    ' Column 12 is written for every order, from GetFirstRecord over this order's
                    ' MAnnex rows with arguments 0 and 1.
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 12) = GetFirstRecord("select Distinct Annex from MAnnex where MID =" & rIDList.Fields("ID").Value, 0, 1)
                    If Not IsDBNull(rIDList.Fields("DeliverDate").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 13) = CDate(rIDList.Fields("DeliverDate").Value).ToShortDateString
                    End If
                    If Not IsDBNull(rIDList.Fields("FinishDate").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 14) = CDate(rIDList.Fields("FinishDate").Value).ToShortDateString
                    End If
                    If Not IsDBNull(rIDList.Fields("Area").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 15) = rIDList.Fields("Area").Value
                    End If
                    If Not IsDBNull(rIDList.Fields("SendMan").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 16) = rIDList.Fields("SendMan").Value
                    End If
                    If Not IsDBNull(rIDList.Fields("CustomNum").Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 17) = rIDList.Fields("CustomNum").Value
                    End If
                    ' getDetail may append rows, so after this call Rows - 1 is the order's last
                    ' detail row, not its header row.
                    getDetail(rIDList.Fields("ID").Value)
                    ' The appended empty row, 400 high, becomes the target of the next order's
                    ' header fields.
                    Me.msgResult.AddItem("")
                    Me.msgResult.RowHeight(Me.msgResult.Rows - 1) = 400
                    If Not IsDBNull(rIDList.Fields("NeedSend").Value) Then
                        If rIDList.Fields("NeedSend").Value = 2 Then
                            ' NeedSend 2 selects from the order's first row to Rows - 2, its last
                            ' filled row, leaving the new empty row out.
                            SelectRow(Me.msgResult, iRow, Me.msgResult.Rows - 2, 0, 1, False)
                        End If
                    End If
                End If
                rIDList.MoveNext()
            Next
        End If
        rIDList.Close()

    End Function
    ''' <summary>
    ''' Writes this order's detail rows and returns how many rows it filled or added. Each tooth
    ''' kind counts once and each material row counts once; e.g. two kinds and three materials
    ''' return 5, with the first kind reusing the header row.
    ''' </summary>
    Private Function getDetail(ByVal intMID As Integer) As Integer
        Dim rsGetDetail As New ADODB.Recordset
        Dim sysType As New System.Collections.ArrayList
        Dim i As Integer = 0
        Dim intCard As Integer
        Dim intCount As Integer = 0
        Dim f10 As Double = 0
        Dim strSQL, str12, str21, str34, str43, str3, str4, Position1, Position2, Position3, Position4 As String
        Dim strTPosition As String = ""
        Dim BackImage As Bitmap
        Dim gs As Graphics
        Dim px, py As Integer
        Dim myf As Font
        Dim myf8 As Font
        Dim min As Integer
        Dim blackPen As System.Drawing.Pen
        Dim whitePen As Pen
        Dim j As Integer
        ' With min at -35, min + 35 is 0, so the diagram starts at the left edge of the 120 by 24
        ' bitmap. The bitmap and its Graphics are reused for every tooth kind.
        min = -35
        py = 0
        blackPen = New System.Drawing.Pen(Color.Black, 1)
        BackImage = New Bitmap(120, 24)
        gs = Graphics.FromImage(BackImage)
        whitePen = New System.Drawing.Pen(Color.White)
        myf = New Font("Arial", 9)
        myf8 = New Font("Arial", 7.5)
        str12 = ""
        str21 = ""
        str34 = ""
        str43 = ""
        str3 = ""
        str4 = ""
        strSQL = "Select distinct ToothKind from MDetail where MID=" & intMID
        rsGetDetail.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rsGetDetail.RecordCount > 0 Then    '读到MDetail表里已定义生成的各修复项目
            ' Only non-null kinds are kept, so a null ToothKind adds no row.
            For j = 0 To rsGetDetail.RecordCount - 1
                If Not IsDBNull(rsGetDetail.Fields(0).Value) Then
                    sysType.Add(rsGetDetail.Fields(0).Value)
                End If
                rsGetDetail.MoveNext()
            Next
        End If
        rsGetDetail.Close()
        For i = 0 To sysType.Count - 1  '根据MDetail表里各种生成的类型 i 循环
            intCount = intCount + 1
            ' The first kind shares the order's header row. Each later kind gets a row of its own
            ' and a 0 in listID, so listID grows by one per added row.
            If intCount > 1 Then
                Me.msgResult.AddItem("")
                Me.msgResult.RowHeight(Me.msgResult.Rows - 1) = 400
                listID.Add(0)
            End If
            Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 8) = sysType(i)
            strTPosition = ""
            intCard = 0
            ' Only the first returned record's IsCard and Price are read; they stand for the whole
            ' kind.
            strSQL = "Select TPosition,Price,IsCard from MDetail where MID=" & intMID & " and ToothKind='" & Replace(CStr(sysType(i)), "'", "''") & "'"
            rsGetDetail.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rsGetDetail.RecordCount > 0 Then   ' 同一修复材料（种类），再循环显示各牙齿和各自的价格等内容
                If Not IsDBNull(rsGetDetail.Fields("IsCard").Value) Then
                    intCard = rsGetDetail.Fields("IsCard").Value
                Else
                    intCard = 0
                End If
                ' Column 9 is the number of MDetail records for this kind, i.e. the tooth count.
                Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 9) = rsGetDetail.RecordCount
                If Not IsDBNull(rsGetDetail.Fields("Price").Value) And Me.chkPrintPrice.Checked Then
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 10) = "￥" & Format(rsGetDetail.Fields("Price").Value, "##0.0")
                End If
                ' A non-zero IsCard skips the positions and diagram, leaving column 7 empty for
                ' this kind.
                If intCard = 0 Then
                    For j = 0 To rsGetDetail.RecordCount - 1
                        If Not IsDBNull(rsGetDetail.Fields("TPosition").Value) Then
                            If strTPosition = "" Then
                                strTPosition = rsGetDetail.Fields("TPosition").Value
                            Else
                                strTPosition = strTPosition & "," & rsGetDetail.Fields("TPosition").Value
                            End If
                        End If
                        rsGetDetail.MoveNext()
                    Next
                    ' Clears the previous kind's drawing before this one is drawn.
                    gs.FillRectangle(Brushes.White, 0, 0, BackImage.Width, BackImage.Height)
                    ' The horizontal line runs from x 0 to 100 just under the first text line. The
                    ' vertical line at x 50 crosses it above and below, giving four quadrants.
                    gs.DrawLine(blackPen, min + 35, py + myf.Height - 1, min + 135, py + myf.Height - 1)
                    gs.DrawLine(blackPen, min + 85, py + myf.Height + 16, min + 85, py + myf.Height - 11)
                    ResetPos(intMID, sysType(i), strTPosition)
                    Position1 = ""
                    Position2 = ""
                    Position3 = ""
                    Position4 = ""
                    ' Position1 to Position4 are reset for each kind. ChrToPos splits the joined
                    ' positions into the quadrant strings drawn below.
                    ChrToPos(strTPosition, str12, str21, str34, str43, str3, str4, Position1, Position2, Position3, Position4, 0)
                    '根据修复各牙号，提取屏幕上需显示的内容
                    If str12 <> "" Then  '替换屏幕上显示的牙位图例内容
                        ' Upper-left text ends near x 30 by moving left 4 pixels per character;
                        ' e.g. a 3-character string starts at x 18.
                        gs.DrawString(str12, myf8, Brushes.Black, min + 35 + 30 - str12.Length * 4, py + myf.Height - CInt(myf8.Height * 3 / 2) + 5)
                    End If
                    If str21 & str3 <> "" Then
                        ' Right-hand text starts at 75 minus 3 pixels per character of str21
                        ' alone; str3 is appended without shifting the start.
                        gs.DrawString(str21 & str3, myf8, Brushes.Black, min + 35 + 75 - str21.Length * 3, py + myf.Height - CInt(myf8.Height * 3 / 2) + 5)
                    End If
                    If str34 & str4 <> "" Then
                        ' The lower quadrants are drawn below the horizontal line, using str34 and
                        ' str43 with the same x rules as the upper ones.
                        gs.DrawString(str34 & str4, myf8, Brushes.Black, min + 35 + 75 - str34.Length * 3, py + myf.Height + CInt(myf8.Height / 2) - 7)
                    End If
                    If str43 <> "" Then
                        gs.DrawString(str43, myf8, Brushes.Black, min + 35 + 30 - str43.Length * 4, py + myf.Height + CInt(myf8.Height / 2) - 7)
                    End If
                    '在msgresult语法修复情况中（同一行里）通过设置格高填入屏幕牙位图中
                    Me.msgResult.Row = Me.msgResult.Rows - 1
                    Me.msgResult.Col = 7
                    Me.msgResult.RowHeight(Me.msgResult.Rows - 1) = 400
                    ' The picture is placed only when the column 7 header reads 牙位. The 29 leading
                    ' spaces push the position text to the right of the image.
                    If Me.msgResult.TextMatrix(0, Me.msgResult.Col) = "牙位" Then
                        Me.msgResult.CellPicture = BackImage
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 7) = "                             " & strTPosition
                    End If
                End If
            End If
            rsGetDetail.Close()
        Next i
            ' Material rows are always appended as new rows, even when there are no tooth kinds,
            ' in which case the header row keeps no detail.
            rsGetDetail.Open("Select MName,MCount,MSub from BInMaterial where MID=" & intMID, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rsGetDetail.RecordCount > 0 Then
                For j = 0 To rsGetDetail.RecordCount - 1
                    Me.msgResult.AddItem("")
                    Me.msgResult.RowHeight(Me.msgResult.Rows - 1) = 400
                    listID.Add(0)
                    intCount = intCount + 1
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 8) = rsGetDetail.Fields(0).Value
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 9) = CDbl(rsGetDetail.Fields(1).Value) & "g"
                    '原价格为用量价格，单价为每克价格故做除
                    If Not IsDBNull(rsGetDetail.Fields(2).Value) And Me.chkPrintPrice.Checked Then
                        f10 = CDbl(rsGetDetail.Fields(2).Value)
                        ' The unit price is MSub divided by MCount when MCount is above zero; e.g.
                        ' 30 over 2.5 shows "￥12". A zero or negative count shows MSub unchanged,
                        ' and neither case is rounded.
                        If rsGetDetail.Fields(1).Value > 0 Then
                            f10 = f10 / rsGetDetail.Fields(1).Value
                        End If
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 10) = "￥" & f10
                    End If
                    rsGetDetail.MoveNext()
                Next
            End If
            rsGetDetail.Close()
        ' The drawing objects are released only after both loops, since every kind reuses them.
        gs.Dispose()
        BackImage.Dispose()
        blackPen.Dispose()
        whitePen.Dispose()
        myf.Dispose()
        myf8.Dispose()
        ' SearchByID ignores this count and reads the row position from Rows instead.
        getDetail = intCount
    End Function

End Class
