' Writes order records into an Excel worksheet row by row. NewFillRowForTooth builds a SQL query
' over mechanic and its joined detail, hospital, doctor, send and certificate-material tables,
' then walks each result column and picks a writer by column name. Product and material columns
' expand into a fixed run of cells whose order comes from listToothkind and listMatailName, so
' those lists must be loaded first (listToothkind through ReadExcelCellToothKind or FillT). Output
' starts two rows below LastRow, and each record takes one row, or two when tpos is 2. The smaller
' helpers each query one mechanic id and either return a value or write cells.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Runtime.InteropServices

Partial Public Class ClassExcel
    ''' <summary>
    ''' Ordered product names. A name's index is its column offset from the first product cell, and
    ''' the list's count sets how many columns the product block takes in every row.
    ''' </summary>
    Dim listToothkind As New List(Of String)
    ''' <summary>
    ''' First column of the product-count block, set again by each FillToothKind call.
    ''' </summary>
    Dim StarToothKindIndex As Integer
    ''' <summary>
    ''' Ordered material names, playing the same role for FillMaterial that listToothkind plays for
    ''' product counts.
    ''' </summary>
    Dim listMatailName As New List(Of String)
    ''' <summary>
    ''' NewFillRowForTooth starts writing at LastRow + 2, leaving one blank row.
    ''' </summary>
    Dim LastRow As Integer

    ''' <summary>
    ''' Finds the field's xmid by matching the text after the first '.' in XMdata among lxid 1, 2, 5
    ''' and 6; for example 'x.SendDate' matches 'SendDate'. It then reads the Dtimestyle stored for
    ''' that field in template FID with FieldKind Kind. Quotes in fieldname are doubled so the name
    ''' stays inside the SQL literal.
    ''' </summary>
    Private Function getTimeStyle(fieldname As String, FID As Integer, Optional ByVal Kind As Integer = 0)
        Dim FieldID As Integer = GetFirstRecord("select xmid from tb_xm where substring(XMdata,charindex('.',XMdata)+1,len(XMdata))='" & Replace(fieldname, "'", "''") & "' and lxid in (1,2,5,6)", 1, 0)
        Return GetFirstRecord("select Dtimestyle from ExcelFormworkDetail where FID =" & FID & "and FieldKind =" & Kind & " and FieldID =" & FieldID, 0, 0)
    End Function

    ''' <summary>
    ''' Goes from mechanic id to hospital name to hospital country, then returns Value2 of the
    ''' Currency row whose Value1 is that country. A null Value2 comes back as an empty string.
    ''' </summary>
    Private Function getForiUnit(MID As Integer) As String
        Return GetFirstRecord("Select Isnull(Value2,'')  from SystemSet  where kind='Currency' and  Value1 =(select top 1 HCountry  from Hospital where Name =(select Hname from mechanic Where id =" & MID & ") ) ", 0, 0)
    End Function

    ''' <summary>
    ''' Runs one query per id in idlist, or a single query for all ids when IsAllSql is 1, and
    ''' writes each result row across the sheet. Because col advances by the width each column
    ''' writer uses, where a value lands depends on every column before it. FID may carry a suffix
    ''' such as "12-1": the part before the dash is the template id for date styles, and a suffix of
    ''' 1 enables blanking price columns on free orders. Any exception shows a message box and stops
    ''' filling, while cells already written stay.
    ''' </summary>
    Private Sub NewFillRowForTooth(GroupBy As String, LastSql As String, idlist As List(Of Integer), worksheet As Excel.Worksheet, tpos As Integer, colkind As Decimal, ishavebottom As Integer, _
                                   isHaveline As Integer, isPrice As Boolean, isUSA As Integer, isUL As Integer, FID As String, Optional ByVal IsAllSql As Integer = 0)
        Try

            Dim SqlStr As String = ""
            Dim dt As New DataTable
            Dim col As Integer = 1
            Dim temprow As Integer = LastRow + 2


            Dim pos As Integer = 0
            Dim j As Integer = 0 'Table Row
            Dim k As Integer = 0 'Table Col
            Dim IsF As Boolean = False

            Dim newmid As Integer = 0

            Dim hn As Integer = 0
            Dim HName As String = ""

            Dim ffby As String = ""
            Dim s As String = ""
            Dim x As Integer = 0
            Dim sopid As Integer = 0
            Dim nopid As Integer = 0

            pos = FID.IndexOf("-")
            If pos > -1 Then
                x = CInt(FID.Substring(pos + 1))
                FID = CInt(FID.Substring(0, pos))
            End If

            ' Mode 1 orders by hospital name and mode 2 by hospital, then doctor. Other values
            ' leave the order unset.
            If IsAllSql = 1 Then
                ffby = " Order by mechanic.HName "
            ElseIf IsAllSql = 2 Then
                ffby = " Order by mechanic.HName,mechanic.Dname "
            End If


            For pos = 0 To idlist.Count - 1
                ' MID is selected only in mode 1, where one result holds rows for many ids and
                ' each row must carry its own id.
                SqlStr = "select distinct " & LastSql & IIf(IsAllSql = 1, ", mechanic.id MID ", "") & " from mechanic left join mdetail on mechanic.id=mdetail.mid " & _
                    " left join hospital on mechanic.hname=hospital.name left join " & _
                    " doctor on hospital.id=doctor.hid and doctor.name=mechanic.dname " & _
                    " left join senddetail on senddetail.mid=mechanic.id " & _
                    " left join sendinfo on senddetail.siid = sendinfo.id "
                Dim moidfirst As String = ""
                ' Keeps only the highest CertificateMaterial id for each mid, material, product
                ' and color, so the joins see just the latest certificate row per combination. In
                ' mode 1 this spans every id in idlist.
                moidfirst = "  and ID in ( Select Max(id) From CertificateMaterial Where MID " & If(IsAllSql = 1, "In (" & idListStr(idlist) & ")", "=" & idlist(pos)) & " Group by  mid,material,Product,Color  ) "
                ' The joined material tables depend on what LastSql names. HeJin and CiFen split
                ' certificate rows by the SystemSet upload lists or the MaterialSet IsMetal flag
                ' (1 for HeJin, 0 for CiFen), and CiFen is also matched on color. Otherwise a
                ' single CertificateMaterial table is joined, and only when LastSql refers to it.
                If LastSql.IndexOf("CiFen") > -1 Or LastSql.IndexOf("HeJin") > -1 Then
                    s = " left join (select   mid,Material,CNum1,CNum2,Product from CertificateMaterial  where   ( material in(select value1 from systemset where  kind='UpLoadHeJin')  Or exists(select Name  from MaterialSet where  IsMetal =1 and CertificateMaterial.Material =MaterialSet.Name ) )  " & moidfirst & " ) HeJin on hejin.Product=mdetail.toothkind and hejin.mid=mdetail.mid " & _
                        "left join (select  mid,Material,CNum1,CNum2,Product,Color from CertificateMaterial  where   ( material in(select value1 from systemset where  kind='UpLoadCiFen')  Or exists(select Name  from MaterialSet where  IsMetal =0 and CertificateMaterial.Material =MaterialSet.Name ) )  " & moidfirst & " ) CiFen on CiFen.Product=mdetail.toothkind and CiFen.mid=mdetail.mid and CiFen.Color=Mdetail.Color "
                ElseIf LastSql.IndexOf("CertificateMaterial") > -1 Then
                    s = " left join (select   mid,Material,CNum1,CNum2,Product,Provider from CertificateMaterial where mid >0  " & moidfirst & "  ) CertificateMaterial on CertificateMaterial.Product=mdetail.toothkind and CertificateMaterial.mid=mdetail.mid "
                End If

                SqlStr += s
                ' In mode 1 the loop exits after its first pass, so the id filter and the extra
                ' mechanic.id grouping are added once per call.
                If IsAllSql = 1 Then
                    SqlStr += " where mechanic.id In (" & idListStr(idlist) & ")"
                    GroupBy += ",mechanic.id"
                Else
                    SqlStr += " where mechanic.id=" & idlist(pos)
                End If

                ' A non-empty GroupBy is appended directly after 'group by toothkind', so it must
                ' start with a comma, e.g. ',mechanic.hname'.
                If IsNothing(GroupBy) OrElse GroupBy.Trim = "" Then
                    SqlStr += ffby
                Else
                    SqlStr += "  group by toothkind " & GroupBy & ffby
                End If
                dt = DataS(SqlStr)

                For j = 0 To dt.Rows.Count - 1
                    col = 0
                    If IsAllSql = 1 Then
                        newmid = dt.Rows(j)("MID")
                    Else
                        newmid = CInt(idlist(pos))
                    End If
                    IsF = IsFree(CInt(newmid))


                    ''HName
                    hn = 0
                    ' Finds the Hname column and writes a header row whenever the hospital
                    ' changes. HName persists across rows and ids, so consecutive orders from one
                    ' hospital share a single header. The header goes in the column equal to
                    ' Hname's zero-based index, or in column 1 when that index is 0.
                    If IsAllSql = 1 Then
                        For hn = 0 To dt.Columns.Count - 1
                            If dt.Columns(hn).ColumnName = "Hname" Then
                                sopid = hn
                            End If


                        Next

                        If hn > -1 Then
                            If HName <> dt.Rows(j)(sopid).ToString Then
                                worksheet.Cells(temprow, IIf(sopid > 0, sopid, sopid + 1)) = dt.Rows(j)(sopid).ToString
                                temprow = temprow + 1
                                HName = dt.Rows(j)(sopid).ToString
                            End If
                        End If
                    ElseIf IsAllSql = 2 Then
                        ' Mode 2 keys the header on hospital plus doctor, written as
                        ' 'hospital·doctor'. HName is not reset between ids, so the comparison
                        ' spans the separate per-id queries.
                        For hn = 0 To dt.Columns.Count - 1
                            If dt.Columns(hn).ColumnName = "Hname" Then
                                sopid = hn
                            End If
                            If dt.Columns(hn).ColumnName.IndexOf("Dname") > -1 Then
                                nopid = hn
                            End If

                        Next

                        If hn > -1 Then
                            If HName <> dt.Rows(j)(sopid).ToString & dt.Rows(j)(nopid).ToString Then
                                worksheet.Cells(temprow, IIf(sopid > 0, sopid, sopid + 1)) = dt.Rows(j)(sopid).ToString & "·" & dt.Rows(j)(nopid).ToString
                                temprow = temprow + 1
                                HName = dt.Rows(j)(sopid).ToString & dt.Rows(j)(nopid).ToString
                            End If
                        End If
                    End If


                    ' col restarts at 0 for each row. Every branch writes at col + 1 and then
                    ' moves col on by the number of cells it filled.
                    For k = 0 To dt.Columns.Count - 1
                        ' MID only identifies rows in mode 1 and takes no column.
                        If dt.Columns(k).ColumnName = "MID" Then
                            Continue For
                        End If

                        If dt.Columns(k).ColumnName = "牙位" Or dt.Columns(k).ColumnName = "牙位合计" Then
                            worksheet.Range(worksheet.Cells(temprow, col + 1), worksheet.Cells(temprow, col + 1)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                            ' In these modes the last character of the text is dropped before
                            ' writing. Text that splits into two or three parts on '/' also gets a
                            ' leading space.
                            If tpos = 1 Or tpos = 5 Or tpos = 6 Then '仅仅数量
                                Dim str As String = TposCount(CInt(newmid), 1, isUSA)(0)
                                If tpos = 5 Then
                                    str = "#" & str
                                End If
                                If tpos = 6 Then
                                    str = str.Replace(",", "/")
                                End If
                                If str.Length > 0 Then
                                    str = TposUL(isUL, str)
                                    Dim arrstr = str.Split("/")
                                    If arrstr.Length = 2 Or arrstr.Length = 3 Then
                                        str = " " & str
                                    End If
                                    worksheet.Cells(temprow, col + 1) = str.Remove((str.Length - 1))
                                End If
                                SetColKind(colkind, worksheet, temprow, col + 1, 0, 0)
                                col = col + 1
                            End If

                            ' Fills a 2x2 block over this row and the next: entry 0 top-left, 1
                            ' top-right, 2 bottom-right, 3 bottom-left. The left cells are
                            ' right-aligned and the right cells left-aligned so the halves meet in
                            ' the middle. TposCount must return at least four entries here.
                            If tpos = 2 Then '牙位、P位
                                Dim arrstr As List(Of String) = TposCount(CInt(newmid), tpos, isUSA)
                                Dim range As Excel.Range
                                range = worksheet.Range(worksheet.Cells(temprow, col + 1), worksheet.Cells(temprow, col + 1))
                                range.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                range = worksheet.Range(worksheet.Cells(temprow, col + 2), worksheet.Cells(temprow, col + 2))
                                range.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                                range = worksheet.Range(worksheet.Cells(temprow + 1, col + 2), worksheet.Cells(temprow + 1, col + 2))
                                range.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                                range = worksheet.Range(worksheet.Cells(temprow + 1, col + 1), worksheet.Cells(temprow + 1, col + 1))
                                range.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                worksheet.Cells(temprow, col + 1) = arrstr(0)
                                worksheet.Cells(temprow, col + 2) = TposUL(isUL, arrstr(1))
                                worksheet.Cells(temprow + 1, col + 2) = TposUL(isUL, arrstr(2))
                                worksheet.Cells(temprow + 1, col + 1) = arrstr(3)
                                col = col + 2
                            End If

                            ' Writes four cells in one row, with entries 2 and 3 swapped so entry
                            ' 3 lands in the third cell and entry 2 in the fourth.
                            If tpos = 3 Then '牙位、P位、颜色
                                Dim arrstr As List(Of String) = TposCount(CInt(newmid), tpos, isUSA)
                                Dim range As Excel.Range
                                range = worksheet.Range(worksheet.Cells(temprow, col + 1), worksheet.Cells(temprow, col + 4))
                                range.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                                worksheet.Cells(temprow, col + 1) = arrstr(0)
                                worksheet.Cells(temprow, col + 2) = TposUL(isUL, arrstr(1))
                                worksheet.Cells(temprow, col + 4) = arrstr(2)
                                worksheet.Cells(temprow, col + 3) = TposUL(isUL, arrstr(3))
                                col = col + 4
                            End If

                            ' Takes the kind-2 entries, the same four parts used by the 2x2
                            ' layout, and Fourkind combines them into one cell.
                            If tpos = 4 Then '牙位数量
                                worksheet.Cells(temprow, col + 1) = TposUL(isUL, Fourkind(TposCount(CInt(newmid), 2, isUSA)))
                                SetColKind(colkind, worksheet, temprow, col + 1, 0, 0)
                                col = col + 1
                            End If

                        ElseIf dt.Columns(k).ColumnName = "产品名称" Or dt.Columns(k).ColumnName = "Toothkind" Or dt.Columns(k).ColumnName = "产品别名" Then
                            ' Product counts fill listToothkind.Count cells, and material counts
                            ' fill listMatailName.Count cells after them. col advances by these
                            ' counts even when an order has none, which keeps every row aligned
                            ' with the header. For example, three product names and two material
                            ' names make this column occupy five cells.
                            FillToothKind(CInt(newmid), col + 1, temprow, worksheet, tpos, dt.Columns(k).ColumnName)
                            col = col + listToothkind.Count

                            FillMaterial(CInt(newmid), col + 1, temprow, worksheet)
                            col = col + listMatailName.Count

                        ElseIf dt.Columns(k).ColumnName = "颜色" Then
                            worksheet.Cells(temprow, col + 1) = GetToothkindColor(CInt(newmid), "")
                            col = col + 1

                        Else

                            ' With tpos 2 each record spans two rows, so each plain column is
                            ' passed to merge with 2 to match.
                            If tpos = 2 Then
                                merge(temprow, col + 1, 1, worksheet, 2, 0, 0)
                            End If
                            SetColKind(colkind, worksheet, temprow, col + 1, 0, 0)
                            If dt.Columns(k).ColumnName = "序号" Then
                                ' Numbered by position in idlist, or by result row when one query covers all ids.
                                worksheet.Cells(temprow, col + 1) = IIf(IsAllSql = 1, j + 1, pos + 1)
                                col = col + 1
                            ElseIf dt.Columns(k).ColumnName.ToLower.IndexOf("date") > -1 Or dt.Columns(k).ColumnName.ToLower.IndexOf("time") > -1 Then
                                ' The text format stops Excel from reparsing the formatted date
                                ' string. A DBNull value is replaced with a fixed placeholder
                                ' timestamp before TimeStyleStr applies the style that
                                ' getTimeStyle finds for this column name and template FID.
                                worksheet.Range(worksheet.Cells(temprow, col + 1), worksheet.Cells(temprow, col + 1)).NumberFormatLocal = "@"
                                worksheet.Cells(temprow, col + 1) = TimeStyleStr(getTimeStyle(dt.Columns(k).ColumnName, CInt(FID)), IIf(IsDBNull(dt.Rows(j)(k)), "9990-09-09 00:00:00.000", dt.Rows(j)(k)))

                                col = col + 1
                            ElseIf dt.Columns(k).ColumnName = "随单附件" Then
                                worksheet.Cells(temprow, col + 1) = Manexx(CInt(newmid))

                                col = col + 1
                            ElseIf dt.Columns(k).ColumnName = "factureno" Or dt.Columns(k).ColumnName = "CustomNum" Then
                                ' These identifiers are stored as text so Excel keeps them exactly
                                ' as read, including leading zeros.
                                worksheet.Range(worksheet.Cells(temprow, col + 1), worksheet.Cells(temprow, col + 1)).NumberFormatLocal = "@"
                                worksheet.Cells(temprow, col + 1) = dt.Rows(j)(k).ToString
                                col = col + 1
                            ElseIf dt.Columns(k).ColumnName = "SendKind" Then
                                worksheet.Cells(temprow, col + 1) = PrintKind(Convert.ToInt16(dt.Rows(j)("SendKind")))
                                col = col + 1
                            Else
                                ' A price column is blanked with a single space when prices are
                                ' off, or when the FID suffix is 1 and the order is free. Numeric
                                ' columns are written as values, except that sum-price columns
                                ' become 0 on free orders. Everything else gets a leading
                                ' apostrophe so Excel stores it as text.
                                If IsPriceList().IndexOf(dt.Columns(k).ColumnName) >= 0 And ((x = 1 And IsF) Or (Not isPrice)) Then

                                    worksheet.Cells(temprow, col + 1) = " "
                                Else
                                    If IsNumLst().IndexOf(dt.Columns(k).ColumnName) > -1 Then

                                        worksheet.Cells(temprow, col + 1) = IIf(IsF And IsSumPriceList().IndexOf(dt.Columns(k).ColumnName) > -1, 0, dt.Rows(j)(k))
                                    Else
                                        worksheet.Cells(temprow, col + 1) = "'" & Convert.ToString(dt.Rows(j)(k))
                                    End If
                                End If
                                col = col + 1
                            End If

                        End If

                    Next
                    ' A tpos 2 record uses two rows, matching the 2x2 block above.
                    If tpos = 2 Then
                        temprow = temprow + 2
                    Else
                        temprow = temprow + 1
                    End If
                Next

                If IsAllSql = 1 Then
                    Exit For
                End If

            Next

            ' The bottom block starts one row below the last record, leaving a blank row in
            ' between.
            If ishavebottom > 0 Then
                NewFforBottom(worksheet, idlist, temprow + 1, isPrice, ishavebottom)
                LastRow += 1
            End If

            If isHaveline = 1 Then
                Dim range As Excel.Range
                ' col still holds the width of the last row written, or 1 if every query returned
                ' nothing. The border therefore runs from A1 to that width at the last used row.
                range = worksheet.Range(worksheet.Cells(1, 1), worksheet.Cells(temprow, col))
                Drawline(range)
            End If

            ' Applied from row 2 through the row after the data, across the same width.
            SetColKind(colkind, worksheet, 2, 1, temprow + 1, col)
        Catch ex As Exception
            MsgBox(ex.Message & "| NewFillRowForTooth ")
        End Try
    End Sub

    ''' <summary>
    ''' Counts MDetail rows per product for one order and writes each count at col plus that
    ''' product's index in listToothkind; products not in the list are skipped. With 产品别名, Othername
    ''' (or ToothKind when Othername is empty) is aliased ToothKind, so matching uses the alias.
    ''' Example: with list {A, B, C}, col 5 and three B rows, 3 goes into column 6.
    ''' </summary>
    Private Sub FillToothKind(id As Integer, col As Integer, row As Integer, worksheet As Excel.Worksheet, Optional ByVal Kind As Integer = 0, Optional ByVal OtherName As String = "")
        Dim i As Integer = 0, j As Integer = 0
        Dim SqlStr As String = ""
        Dim dt As New DataTable
        Dim lp As Integer = -1
        Dim OtherNameStr As String = ""
        Try
            If OtherName = "产品别名" Then
                OtherNameStr = " (Case when Isnull(Othername,'')='' then ToothKind else Othername end ) "
            End If
            SqlStr = "select distinct COUNT(ToothKind) num," & OtherNameStr & " ToothKind from MDetail left join Product on ToothKind=Name where MID =" & id & " group by ToothKind,Othername "
            dt = DataS(SqlStr)

            StarToothKindIndex = col
            For i = 0 To dt.Rows.Count - 1
                lp = listToothkind.IndexOf(dt.Rows(i)("ToothKind").ToString)
                If lp >= 0 Then
                    worksheet.Cells(row, col + lp) = dt.Rows(i)("num").ToString
                End If

            Next
            ' 叠加产品 转置正面 后面两列
            If Kind = 2 Then
                For i = 0 To listToothkind.Count - 1
                    ' Each product cell is passed to merge with 2 so it spans the record's two
                    ' rows.
                    merge(row, col + i, 1, worksheet, 2, 0, 0)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " | FillToothKind")
        End Try

    End Sub

    ''' <summary>
    ''' Writes each MCount from BInMaterial at col plus the material's index in listMatailName, as
    ''' text through a leading apostrophe. Materials missing from the list are skipped.
    ''' </summary>
    Private Sub FillMaterial(id As Integer, col As Integer, row As Integer, worksheet As Excel.Worksheet)
        Dim SqlStr As String = "select MCount,MName from BInMaterial where MID= " & id & ""
        Dim dt As New DataTable
        Dim i As Int16
        Dim lp As Int16
        dt = DataS(SqlStr)
        For i = 0 To dt.Rows.Count - 1
            lp = listMatailName.IndexOf(dt.Rows(i)("MName").ToString)
            If lp >= 0 Then
                worksheet.Cells(row, col + lp) = "'" & dt.Rows(i)("MCount").ToString
            End If

        Next
    End Sub

    ''' <summary>
    ''' Number of MDetail rows for the order, returned through GetFirstRecord as text.
    ''' </summary>
    Private Function GetToothkindNum(mid As Integer) As String
        Dim SqlStr As String = ""
        SqlStr = "select count(id) from mdetail where mid=" & mid & ""
        Return GetFirstRecord(SqlStr, 0, 0)
    End Function

    ''' <summary>
    ''' Collects colors in row order and skips any already present as a whole '/'-separated token,
    ''' so A1, B2, A1 gives "A1/B2". An empty first color leaves str empty, and the next color then
    ''' starts the list. A non-empty Toothkind limits the rows to that product.
    ''' </summary>
    Private Function GetToothkindColor(mid As Integer, Optional ByVal Toothkind As String = "") As String
        Dim SqlStr As String = ""
        Dim dt As New DataTable
        Dim i As Int16
        Dim str As String = ""
        SqlStr = "select color from mdetail where mid=" & mid & ""
        If Toothkind <> "" Then
            SqlStr += " And Toothkind='" & Replace(Toothkind, "'", "''") & "'"
        End If
        dt = DataS(SqlStr)
        str = ""
        For i = 0 To dt.Rows.Count - 1
            If str = "" Then
                str = dt.Rows(i)(0)
            ElseIf Array.IndexOf(str.Split("/"c), dt.Rows(i)(0).ToString) < 0 Then
                str = str & "/" & dt.Rows(i)(0)
            End If
        Next
        Return str
    End Function

    ''' <summary>
    ''' Reloads listToothkind from the displayed text of the header cells to the right of (row,
    ''' col). It stops at the first empty cell or after 257 cells, and the order read becomes the
    ''' column offsets FillToothKind uses.
    ''' </summary>
    Private Sub ReadExcelCellToothKind(worksheet As Excel.Worksheet, row As Integer, col As Integer)
        Dim j As Integer = 0
        listToothkind.Clear()
        For j = 0 To 256
            If worksheet.Cells(row, col + j).text.ToString = "" Then
                Exit For
            Else
                listToothkind.Add(worksheet.Cells(row, col + j).text)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads listToothkind from the first column of dt in row order, replacing the previous list.
    ''' </summary>
    Private Sub FillT(dt As DataTable)
        Try
            Dim i As Integer = 0
            listToothkind.Clear()
            For i = 0 To dt.Rows.Count - 1
                listToothkind.Add(dt.Rows(i)(0).ToString)
            Next
        Catch ex As Exception
            MsgBox(ex.Message & "| TillT")
        End Try
    End Sub

End Class
