' Builds a default XML settings file, exports a DataGridView to a new Excel workbook through COM
' automation, turns tooth-position codes into text groups, merges sheet cells, and produces a
' tooth-position bitmap from database rows. The export walks the grid's visible columns and rows,
' writing text directly and pasting image cells through the clipboard. The position helpers read
' from SQL: one splits the output of a scalar function into four digit strings, the other joins
' query results into slash-separated strings for a library renderer. The methods share no module
' state.
Partial Module modGlobalFunction
    ''' <summary>
    ''' Writes an XML declaration and one root "item" holding settings elements in a fixed order,
    ''' most of them empty, and saves it; nothing is returned, so callers receive Nothing.
    ''' </summary>
    Private Function Create_Regedit(ByVal FileURL As String, ByVal FileName As String)
        Dim xmldoc As New Xml.XmlDocument
        Dim node As Xml.XmlNode
        Dim xml6, xml7, xml9, xml15 As Xml.XmlElement
        node = xmldoc.CreateXmlDeclaration("1.0", "utf-8", "")
        xmldoc.AppendChild(node)
        Dim book, chapter1, chapter1_1, chapter1_2, chapter1_3, chapter1_4, chapter1_5, chapter1_6, chapter1_8 As Xml.XmlElement
        book = xmldoc.CreateElement("item")
        xmldoc.AppendChild(book)
        chapter1 = xmldoc.CreateElement("HardID")
        chapter1.InnerText = ""
        book.AppendChild(chapter1)
        chapter1_1 = xmldoc.CreateElement("User")
        chapter1_1.InnerText = ""
        book.AppendChild(chapter1_1)
        chapter1_2 = xmldoc.CreateElement("Pass")
        chapter1_2.InnerText = ""
        book.AppendChild(chapter1_2)
        chapter1_3 = xmldoc.CreateElement("IsShow")
        chapter1_3.InnerText = "Yes"
        book.AppendChild(chapter1_3)
        chapter1_4 = xmldoc.CreateElement("IsSave")
        chapter1_4.InnerText = "No"
        book.AppendChild(chapter1_4)
        chapter1_5 = xmldoc.CreateElement("Code")
        chapter1_5.InnerText = "DraraVo"
        book.AppendChild(chapter1_5)
        chapter1_6 = xmldoc.CreateElement("PassWord")
        chapter1_6.InnerText = ""
        book.AppendChild(chapter1_6)
        chapter1_8 = xmldoc.CreateElement("DBKind")
        chapter1_8.InnerText = "Client"
        book.AppendChild(chapter1_8)
        xml15 = xmldoc.CreateElement("SName")
        xml15.InnerText = ""
        book.AppendChild(xml15)

        xml6 = xmldoc.CreateElement("DBName")
        xml6.InnerText = ""
        book.AppendChild(xml6)
        xml7 = xmldoc.CreateElement("DBUser")
        xml7.InnerText = ""
        book.AppendChild(xml7)
        xml9 = xmldoc.CreateElement("DBPass")
        xml9.InnerText = ""
        book.AppendChild(xml9)
        ' The path is plain concatenation, so FileURL must already end with a separator; Save
        ' overwrites any existing file.
        xmldoc.Save(FileURL & FileName)
    End Function
    Public Sub ExcelOutToExcel(ByVal Dgw As DataGridView)
        ' The row loop stops at Count - 2, so the last grid row is never exported; with fewer than
        ' two rows there is nothing to write.
        If Dgw.Rows.Count < 2 Then Exit Sub
        Dim i, j, k As Integer
        k = 0
        j = 0
        i = 0
        ' CreatedSort(n) holds the grid column index written to Excel column n + 1; for example,
        ' with column 0 hidden and columns 1 and 2 shown, it becomes {1, 2} and the headers land
        ' in A1 and B1.
        Dim CreatedSort As New System.Collections.ArrayList
        ' Counts pasted pictures so the matching shape name "Picture N" can be built, which relies
        ' on Excel numbering pasted pictures in order within this new workbook.
        Dim CreatedExcel As Integer = 0
        Dim NewExcel As Excel.Application = New Excel.Application
        Dim NewWorks As Excel.Workbook
        Dim NewRange As Excel.Range
        Dim MyWorksheet As Excel.Worksheet
        Try

        NewWorks = NewExcel.Workbooks.Add
        MyWorksheet = NewWorks.Worksheets(1)
        NewExcel.Visible = False
        MyWorksheet.Activate()

        For j = 0 To Dgw.Columns.Count - 1
            ' Columns that are hidden or at most 5 pixels wide are left out of the sheet.
            If Dgw.Columns(j).Width <= 5 Or Dgw.Columns(j).Visible = False Then Continue For
            CreatedSort.Add(j)
            i += 1
            NewExcel.Cells(1, i) = Dgw.Columns(j).HeaderText
        Next
        ' Grid row k goes to sheet row k + 2 because row 1 holds the headers.
        For k = 0 To Dgw.Rows.Count - 2
            For i = 0 To CreatedSort.Count - 1
                ' The first exported column and the column with this header get a leading
                ' apostrophe, so Excel stores the value as text and does not reinterpret it as a
                ' number.
                If i = 0 Or Dgw.Columns(CreatedSort(i)).HeaderText = "订单号" Then
                    NewExcel.Cells(k + 1 + 1, i + 1) = "'" & Dgw.Rows(k).Cells(CreatedSort(i)).Value
                Else
                    If Dgw.Columns(CreatedSort(i)).HeaderText = "牙位" Then
                        ' For the image column, the cell value is put on the clipboard and pasted
                        ' into its cell; empty or DBNull cells are skipped and do not advance the
                        ' picture count.
                        If Not IsNothing(Dgw.Rows(k).Cells(CreatedSort(i)).Value) And Not IsDBNull(Dgw.Rows(k).Cells(CreatedSort(i)).Value) Then
                            CreatedExcel += 1
                            Clipboard.SetDataObject(Dgw.Rows(k).Cells(CreatedSort(i)).Value, True)
                            NewRange = MyWorksheet.Range(NewExcel.Cells(k + 1 + 1, i + 1), NewExcel.Cells(k + 1 + 1, i + 1))
                            MyWorksheet.Paste(NewRange)
                            ' Selects the picture just pasted by its generated name and nudges it
                            ' 2 points right and 1 point down, away from the cell border.
                            NewExcel.ActiveSheet.Shapes("Picture " & CreatedExcel.ToString).Select()
                            NewExcel.Selection.ShapeRange.IncrementLeft(2)
                            NewExcel.Selection.ShapeRange.IncrementTop(1)
                            ' Clears any text left in the cell and sizes it for the image: row
                            ' height 20, column width 15.
                            NewExcel.Cells(k + 1 + 1, i + 1).FormulaR1C1 = ""
                            NewExcel.Cells(k + 1 + 1, i + 1).RowHeight = 20
                            NewExcel.Cells(k + 1 + 1, i + 1).ColumnWidth = 15
                            Clipboard.Clear()
                        End If
                    Else
                        If Dgw.Rows(k).Cells(CreatedSort(i)).Value Is Nothing = False Then
                            ' A value containing "=" is prefixed with an apostrophe, so "=A1"
                            ' stays literal text instead of becoming a formula.
                            If Dgw.Rows(k).Cells(CreatedSort(i)).Value.ToString.IndexOf("=") > -1 Then
                                NewExcel.Cells(k + 1 + 1, i + 1) = "'" & Dgw.Rows(k).Cells(CreatedSort(i)).Value.ToString
                            Else
                                NewExcel.Cells(k + 1 + 1, i + 1) = Dgw.Rows(k).Cells(CreatedSort(i)).Value.ToString
                            End If
                        End If
                    End If
                End If
            Next
            ' Pumps UI messages after each row so the form keeps responding during a long export.
            Application.DoEvents()
        Next
        Catch
            ' On any failure, Excel quits without prompting to save and the original exception is
            ' rethrown to the caller.
            NewExcel.DisplayAlerts = False
            NewExcel.Quit()
            Throw
        End Try
        ' On success, Excel is shown maximized and left running for the user; the references are
        ' dropped and GC.Collect is called so the COM wrappers can be released.
        NewExcel.WindowState = Excel.XlWindowState.xlMaximized
        NewExcel.Visible = True
        NewExcel = Nothing
        NewWorks = Nothing
        MyWorksheet = Nothing
        GC.Collect()
    End Sub 'Excel All In One
    ''' <summary>
    ''' Splits dbo.getPos output into two-digit codes and groups them. For each code c, c \ 10 - 1
    ''' chooses the group and c Mod 10 is appended. For example, "11,12,21,35," gives "12", "1",
    ''' "5", "". Codes in the 50s and 60s append fixed text to the second and third groups, and
    ''' other codes are ignored. On error a message is shown and Nothing is returned.
    ''' </summary>
    Private Function TposCount(ByVal ID As Integer) As List(Of String)
        Try
            Dim ListInfo As New List(Of String)
            Dim QQ, QQi, QQa, QQx As String
            Dim sSql, Pos() As String
            Dim iTxt As Integer
            QQ = ""
            QQi = ""
            QQa = ""
            QQx = ""
            ' An ID of 0 equals Nothing here, so it yields four empty strings without querying.
            If ID = Nothing Then
            Else
                sSql = "select dbo.getPos(" & ID & ")"
                sSql = GetFirstRecord(sSql, 0, 0)
                ' Drops the trailing separator; an empty result makes Remove throw, which the
                ' Catch below handles.
                sSql = sSql.Remove(sSql.Length - 1)

                Pos = sSql.Split(",")
                For iTxt = 0 To Pos.Length - 1
                    Select Case CInt(Pos(iTxt)) \ 10 - 1
                        Case 0
                            QQ &= CInt(Pos(iTxt)) Mod 10
                        Case 1
                            QQi &= CInt(Pos(iTxt)) Mod 10
                        Case 2
                            QQa &= CInt(Pos(iTxt)) Mod 10
                        Case 3
                            QQx &= CInt(Pos(iTxt)) Mod 10
                        Case 4
                            QQi &= "上颌"
                        Case 5
                            QQa &= "下颌"
                    End Select
                Next
            End If
            ListInfo.Add(QQ) '1.上
            ListInfo.Add(QQi)
            ListInfo.Add(QQa)
            ListInfo.Add(QQx)
            TposCount = ListInfo
        Catch ex As Exception
            MsgBox(ex.Message & "| TposCount")
        End Try
    End Function 'Postion Number to String
    ''' <summary>
    ''' Merges 2 * count rows of one column starting at row; for example, row 3 with count 2 merges
    ''' rows 3 to 6.
    ''' </summary>
    Private Sub merge(ByVal row As Integer, ByVal col As Integer, ByVal count As Integer, _
                    ByVal worksheet As Excel.Worksheet)
        Dim range As Excel.Range = worksheet.Range(worksheet.Cells(row, col), worksheet.Cells(row + count * 2 - 1, col))
        range.Merge(range.MergeCells)
    End Sub
    ''' <summary>
    ''' Builds three slash-separated strings for getToothPositionBmp: all TPosition values of the
    ''' order; then, only when ProName is given, the kind 1 Start values for that product and the
    ''' kind 0 Start,PosEnd pairs, each converted by ExchangePos. On error a message is shown and
    ''' Nothing is returned.
    ''' </summary>
    Public Function Create_OutBmp(ByVal MID As Integer, Optional ByVal ProName As String = "")
        Try
            Dim sSql As String = ""
            Dim QQ As New DataTable
            Dim QQi As New DataTable
            Dim QQa As New DataTable
            Dim rd As New ADODB.Recordset
            Dim iTxt As Integer = 0
            Dim QueryQQ As String = ""
            Dim QueryQi As String = ""
            Dim QueryQa As String = ""

            sSql = "select TPosition from mdetail where mid=" & MID & ""

            QQ = modDataBase.DataS(sSql)
            For iTxt = 0 To QQ.Rows.Count - 1
                If QueryQQ = "" Then
                    ' CStr throws on a DBNull position, which ends in the Catch below.
                    QueryQQ = CStr(QQ.Rows(iTxt)(0))
                Else
                    QueryQQ &= "/" & QQ.Rows(iTxt)(0)
                End If
            Next
            If ProName <> "" Then
                ' ProName has its quotes doubled to form a SQL literal; MID is an Integer, so it
                ' is concatenated directly.
                sSql = "select Start from Bridgeandlost where mid=" & MID & " and proname='" & ProName.Replace("'", "''") & "' and kind=1"
                QQi = modDataBase.DataS(sSql)
                For iTxt = 0 To QQi.Rows.Count - 1
                    If QueryQi = "" Then
                        QueryQi = CStr(QQi.Rows(iTxt)(0))
                    Else
                        QueryQi &= "/" & QQi.Rows(iTxt)(0)
                    End If
                Next
                ' This query is not filtered by ProName, so every kind 0 span of the order is
                ' included.
                sSql = "select Start,PosEnd from Bridgeandlost where mid=" & MID & " and kind=0"
                QQa = modDataBase.DataS(sSql)
                For iTxt = 0 To QQa.Rows.Count - 1
                    If QueryQa = "" Then
                        ' Each row becomes "start,end", and rows are joined by "/", for example
                        ' "a,b/c,d".
                        QueryQa = ExchangePos(CStr(QQa.Rows(iTxt)(0)), 1) & "," & ExchangePos(CStr(QQa.Rows(iTxt)(1)), 1)
                    Else
                        QueryQa &= "/" & ExchangePos(CStr(QQa.Rows(iTxt)(0)), 1) & "," & ExchangePos(CStr(QQa.Rows(iTxt)(1)), 1)
                    End If

                Next
            End If
            Dim ms As New IO.MemoryStream
            Dim oPos As New DentalLibrary.print.ToothPosition
            Return oPos.getToothPositionBmp(QueryQQ, QueryQi, QueryQa)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
End Module
