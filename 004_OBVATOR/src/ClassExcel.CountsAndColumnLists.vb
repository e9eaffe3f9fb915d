' Helpers for a partial class that builds Excel exports. They query order data through DataS and
' GetFirstRecord, set column widths on a worksheet, and write tooth-kind quantity blocks. They
' also turn jaw-position and date text into the chosen output style and supply fixed column-name
' lists that decide which exported columns are priced, summed, counted or merged. GetMaterial
' refills the shared listMatailName. The second toothkindSum places quantities by position in the
' shared listToothkind, starting at StarToothKindIndex, so that list and index must already be
' set.
Imports Model
Imports DentalLibrary

Partial Public Class ClassExcel

    ''' <summary>
    '''ToothKindAllCount 获取多个订单的产品明细总数
    ''' </summary>
    Private Function ToothKindAllCount(ByVal idstr As String) As Integer
        Dim sqlstr As String = ""
        Dim dt As New DataTable

        ' idstr is pasted verbatim as the IN list, so it must already be a comma-separated id list
        ' such as "3,7".
        sqlstr = "Select Count(md.id) from MDetail md Where md.MID in (" & idstr & ") "
        dt = DataS(sqlstr)
        ' A Count query without Group By yields one row, so the Else branch only covers an empty
        ' result table.
        If dt.Rows.Count > 0 Then
            Return CType(dt.Rows(0)(0), Integer)
        Else
            Return 0
        End If
    End Function
  
    ''' <summary>
    ''' Builds a fresh ClassAddControl on each call and returns whatever its GuiJin produces; unlike
    ''' the other helpers, idstr here is a single integer.
    ''' </summary>
    Private Function FillMatail(ByVal idstr As Integer, ByVal toothkind As String, ByVal mname As String) As String()
        Dim GuiJinList As New ClassAddControl()
        Return GuiJinList.GuiJin(idstr, toothkind, mname)
    End Function


    Private Sub SetColKind(ByVal Colkind As Decimal, ByVal worksheet As Excel.Worksheet, ByVal row As Integer, ByVal col As Integer, Optional ByVal row1 As Integer = 0, Optional ByVal col1 As Integer = 0)
        Try
            ' Zero for row1 or col1 means the range collapses to the single cell (row, col).
            If row1 = 0 Then row1 = row
            If col1 = 0 Then col1 = col
            Dim rangeHead As Excel.Range = worksheet.Range(worksheet.Cells(row, col), worksheet.Cells(row1, col1))
            ' A negative Colkind, which GetColKind returns when no width is stored, switches to
            ' auto-fitting the whole columns instead of a fixed wrapped width.
            If Colkind > -1 Then
                rangeHead.ColumnWidth = Colkind
                rangeHead.WrapText = True
            Else
                rangeHead.EntireColumn.AutoFit()
            End If
        Catch ex As Exception
            ' Errors are shown to the user and swallowed, so the export continues with default
            ' formatting.
            MsgBox(ex.Message & "| setcolkind ")
        End Try
    End Sub

    Private Function GetColKind(ByVal id As Integer) As Decimal
        ' isnull maps a missing width to -1, the value SetColKind treats as auto-fit.
        Dim sqlstr As String = "select isnull(colmunskind,-1) from excelformwork where id=" & id & ""
        Return Convert.ToDecimal(GetFirstRecord(sqlstr, 0, 0))
    End Function

    Private Sub GetMaterial(ByVal idstr As String)
        Dim sqlstr As String = "select distinct isnull(MName,'') MName from BInMaterial where MID in (" & idstr & ")"
        Dim dt As New DataTable
        Dim rowcount As Integer = 0
        dt = DataS(sqlstr)

        ' Cleared first so repeated calls replace rather than append; with distinct plus isnull,
        ' all null names collapse into one empty-string entry.
        listMatailName.Clear()
        For rowcount = 0 To dt.Rows.Count - 1
            listMatailName.Add(dt.Rows(rowcount)(0).ToString)
        Next
    End Sub
    ''' <summary>
    ''' IsPriceList  判断列名是否是要计算总价的列名
    ''' </summary>
    Private Function IsPriceList() As List(Of String)
        ' Matching against these names is exact, so entries like "samllsub" must be spelled as the
        ' data columns are; each call builds a new list.
        Dim listA As New List(Of String)
        listA.Add("pri")
        listA.Add("合计")
        listA.Add("samllsub")
        listA.Add("Rprice")
        listA.Add("Sub")
        Return listA
    End Function


    ''' <summary>
    ''' IsSumPriceList 判断列名是否是要统计金额的列
    ''' </summary>
    Private Function IsSumPriceList() As List(Of String)
        ' A subset of IsPriceList: only the subtotal and total columns, not unit prices.
        Dim listA As New List(Of String)
        listA.Add("合计")
        listA.Add("samllsub")
        listA.Add("Sub")
        Return listA
    End Function
    ''' <summary>
    ''' IsNumLst 判断列名是否要计算数量
    ''' </summary>
    Private Function IsNumLst() As List(Of String)
        ' The same entries as IsPriceList plus "num".
        Dim listA As New List(Of String)
        listA.Add("num")
        listA.Add("pri")
        listA.Add("合计")
        listA.Add("samllsub")
        listA.Add("Rprice")
        listA.Add("Sub")
        Return listA
    End Function
    Private Function Manexx(ByVal mid As Integer) As String
        Dim sqlstr As String = ""
        Dim dt As New DataTable
        Dim Count As Integer = 0
        sqlstr = "select isnull(Annex,'') from MAnnex where mid=" & mid & ""
        dt = DataS(sqlstr)
        ' The accumulator starts as one space so the final Remove always has a character to drop:
        ' rows "A","B" give " A,B," then " A,B", and no rows give " " then "". The leading space
        ' is kept here, unlike ToothCount.
        sqlstr = " "
        For Count = 0 To dt.Rows.Count - 1
            sqlstr = sqlstr & dt.Rows(Count)(0).ToString & ","
        Next
        Return sqlstr.Remove(sqlstr.Length - 1, 1)
    End Function
    ''' <summary>
    '''ToothCount  获取订单中的产品种类，以逗号分隔
    ''' </summary>
    Private Function ToothCount(ByVal Mid As Integer, Optional ByVal ForeignToothkind As Integer = 0) As String
        Dim sqlstr As String = ""
        Dim dt As New DataTable
        Dim Count As Integer = 0
        Dim WordStr As String = ""
        Try
            ' Mode 1 joins through the hospital's country to CountryP to fetch a per-country name
            ' for each tooth kind; WordStr selects which result column is read.
            If ForeignToothkind = 1 Then
                sqlstr = "select distinct md.ToothKind ,isnull( c.FName,'') fname" & _
                           " from Mechanic m " & _
                           " left join MDetail md on m.ID=md.MID" & _
                           " Left join Hospital h on m.HName=h.Name " & _
                           " left join CountryP c on h.HCountry =c.CName and c.PName =md.ToothKind" & _
                           " where m.id=" & Mid & ""
                WordStr = "fname"
            Else
                sqlstr = "select distinct toothkind from mdetail where mid=" & Mid & ""
                WordStr = "toothkind"
            End If
            dt = DataS(sqlstr)
            sqlstr = " "
            For Count = 0 To dt.Rows.Count - 1
                ' When no country name matched, the left join leaves fname empty, so the plain
                ' toothkind column, present in both queries, is used instead.
                If dt.Rows(Count)(WordStr).ToString = "" Then
                    sqlstr = sqlstr & dt.Rows(Count)("toothkind").ToString & ","
                Else
                    sqlstr = sqlstr & dt.Rows(Count)(WordStr).ToString & ","
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message & "| toothcount 合并产品时出错")
            ' Reset to one space so the Remove below still works and the method returns an empty
            ' string after an error.
            sqlstr = " "
        End Try
        ' Drops the trailing comma, then trims the leading space: " Crown,Bridge," becomes
        ' "Crown,Bridge".
        Return sqlstr.Remove(sqlstr.Length - 1).Trim
    End Function
    
    ''' <summary>
    ''' Writes a header pair, then one row per record below it, taking column 0 as the name and
    ''' column 1 as the count; with row 5 and col 2 the header fills (5,2) and (5,3), and the first
    ''' record goes to row 6.
    ''' </summary>
    Private Sub toothkindSum(ByVal dt As DataTable, ByVal row As Integer, ByVal col As Integer, ByVal worksheet As Excel.Worksheet, ByVal toothKindstr As String)
        Dim Count As Integer = 0
        worksheet.Cells(row, col) = toothKindstr
        worksheet.Cells(row, col + 1) = "数量"
        For Count = 0 To dt.Rows.Count - 1
            worksheet.Cells(row + Count + 1, col) = dt.Rows(Count)(0).ToString
            worksheet.Cells(row + Count + 1, col + 1) = dt.Rows(Count)(1).ToString
        Next
    End Sub

    ''' <summary>
    ''' Writes a single totals row aligned under the tooth-kind columns, which start at
    ''' StarToothKindIndex.
    ''' </summary>
    Private Sub toothkindSum(ByVal dt As DataTable, ByVal row As Integer, ByVal worksheet As Excel.Worksheet)
        Dim count As Integer = 0
        Dim col As Integer = -1
        ' The label goes one column left of the first tooth-kind column, and only when such a
        ' column exists.
        If StarToothKindIndex > 1 Then
            worksheet.Cells(row, StarToothKindIndex - 1) = "数量合计："
        End If

        For count = 0 To dt.Rows.Count - 1
            ' The kind's index in listToothkind is its column offset: with StarToothKindIndex 4
            ' and index 2, the value lands in column 6. Kinds missing from the list give -1 and
            ' are skipped.
            col = listToothkind.IndexOf(dt.Rows(count)("ToothKind").ToString)
            If col >= 0 Then
                worksheet.Cells(row, StarToothKindIndex + col) = dt.Rows(count)("num").ToString
            End If
        Next
    End Sub

    Private Function TposUL(ByVal isul As Integer, ByVal tposValue As String) As String
        Dim rVALUSE As String = tposValue
        ' 1 turns numeric codes and Chinese jaw words into the letters U and L. Any other value
        ' turns the numeric codes and the letters into the Chinese words. Numeric codes are
        ' replaced first in both branches, so "上颌" becomes "U" when isul is 1.
        If isul = 1 Then
            rVALUSE = rVALUSE.Replace("50", "U").Replace("59", "U").Replace("60", "L").Replace("69", "L")
            rVALUSE = rVALUSE.Replace("上颌", "U").Replace("下颌", "L")
        Else
            rVALUSE = rVALUSE.Replace("50", "上颌").Replace("59", "上颌").Replace("60", "下颌").Replace("69", "下颌")
            rVALUSE = rVALUSE.Replace("U", "上颌").Replace("L", "下颌")
        End If
        Return rVALUSE
    End Function
    Private Function TimeStyleStr(ByVal timeStyle As String, ByVal timeValue As String) As String
        Dim ListStyle As New ArrayList()
        Dim indexStyle As Integer = 0
        Dim newStyle As DateTime
        ListStyle.Add("YYYY-MM-DD")
        ListStyle.Add("YYYY-MM-DD 0:00:00")
        ListStyle.Add("MM-DD-YYYY")
        ListStyle.Add("YYYY-MM")
        ListStyle.Add("MM-DD")
        ListStyle.Add("YYYY/MM/DD")
        ListStyle.Add("YYYY年MM月DD日")
        ListStyle.Add("MM/DD/YYYY")
        ListStyle.Add("DD-MM-YYYY")
        ListStyle.Add("DD/MM/YYYY")
        ListStyle.Add("YYYYMMDD")
        ListStyle.Add("YYMMDD")

        ListStyle.Add("DD-英文月份-YYYY")
        ListStyle.Add("DD/英文月份/YYYY")
        ListStyle.Add("英文月份-DD-YYYY")
        ListStyle.Add("英文月份/DD/YYYY")

        ' An unknown style gives -1, no Case matches, and the original timeValue text is returned
        ' unchanged, although the parse below still runs.
        indexStyle = ListStyle.IndexOf(timeStyle)
        Dim formatProvider As System.IFormatProvider = New System.Globalization.CultureInfo("zh-CN", True)
        ' Parsed with zh-CN conventions; text that is not a date makes Convert.ToDateTime throw,
        ' and nothing here catches it.
        newStyle = Convert.ToDateTime(timeValue, formatProvider)

        Select Case indexStyle
            Case 0
                timeValue = newStyle.ToString("yyyy-MM-dd")
            Case 1
                timeValue = newStyle.ToString("yyyy-MM-dd HH:mm:ss")
            Case 2
                timeValue = newStyle.ToString("MM-dd-yyyy")
            Case 3
                timeValue = newStyle.ToString("yyyy-MM")
            Case 4
                timeValue = newStyle.ToString("MM-dd")
            Case 5
                ' In .NET custom formats "/" stands for the culture's date separator, so Replace
                ' forces a literal slash when the current culture uses "-".
                timeValue = newStyle.ToString("yyyy/MM/dd").Replace("-", "/")
            Case 6
                timeValue = newStyle.ToString("yyyy年MM月dd日")
            Case 7
                timeValue = newStyle.ToString("MM/dd/yyyy").Replace("-", "/")
            Case 8
                timeValue = newStyle.ToString("dd-MM-yyyy")
            Case 9
                timeValue = newStyle.ToString("dd/MM/yyyy").Replace("-", "/")
            Case 10
                timeValue = newStyle.ToString("yyyyMMdd")
            Case 11
                timeValue = newStyle.ToString("yyMMdd")

            Case 12
                ' Day and year are not zero-padded or shortened; day 5 of month 9 gives "5-Sept-"
                ' followed by the year.
                timeValue = newStyle.Day.ToString & "-" & CtoEn(newStyle.Month) & "-" & newStyle.Year.ToString
            Case 13
                timeValue = newStyle.Day.ToString & "/" & CtoEn(newStyle.Month) & "/" & newStyle.Year.ToString
            Case 14
                timeValue = CtoEn(newStyle.Month) & "-" & newStyle.Day.ToString & "-" & newStyle.Year.ToString
            Case 15
                timeValue = CtoEn(newStyle.Month) & "/" & newStyle.Day.ToString & "/" & newStyle.Year.ToString
        End Select
        Return timeValue
    End Function
    Private Function CtoEn(ByVal MM As Integer) As String
        ' Slot 0 is a placeholder so a month number 1 to 12 indexes its name directly; September
        ' is written "Sept".
        Dim textmm() As String = New String(12) {"0", "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sept", "Oct", "Nov", "Dec"}
        Return textmm(MM)
    End Function
    ''' <summary>
    '''IsMerge 要合并单元格的列名
    ''' </summary>
    Private Function IsMerge() As List(Of String)
        ' Entries are matched exactly, which is why both "remark" and "Remark" appear; the
        ' repeated "Rprice" has no effect on IndexOf lookups.
        Dim listA As New List(Of String)
        listA.Add("Sub")
        listA.Add("合计")
        listA.Add("factureno")
        listA.Add("Hname")
        listA.Add("Dname")
        listA.Add("Pname")
        listA.Add("AcceptDate")
        listA.Add("sendtiime")
        listA.Add("remark")
        listA.Add("area")
        listA.Add("CPayKind")
        listA.Add("ID")
        listA.Add("boxno")
        listA.Add("ReDoKind")
        listA.Add("DeliverDate")
        listA.Add("FinishDate")
        listA.Add("PAge")
        listA.Add("OldNum")
        listA.Add("MQuality")
        listA.Add("Instruction")
        listA.Add("CustomNum")
        listA.Add("Num")
        listA.Add("Rprice")
        listA.Add("Material")
        listA.Add("Rprice")
        listA.Add("BoxColor")
        listA.Add("订单状态")
        listA.Add("psex")
        listA.Add("ReDoProcedure")
        listA.Add("WasteNum")
        listA.Add("ProKind")
        listA.Add("Remark")
        listA.Add("Tel")
        listA.Add("Address")
        listA.Add("NameCode")
        listA.Add("PayKind")
        listA.Add("Salesman")
        listA.Add("工序")
        listA.Add("部门")
        listA.Add("当前工序英文")
        listA.Add("序号")

        Return listA
    End Function
    Public Function GetMerge(ByVal dt As DataTable) As List(Of String)
        Dim Count As Integer = 0
        Dim listA As New List(Of String)
        For Count = 0 To dt.Columns.Count - 1
            ' Keeps the DataTable's column order and returns only names found in IsMerge; IsMerge
            ' builds a new list for every column checked.
            If IsMerge.IndexOf(dt.Columns(Count).ColumnName) >= 0 Then
                listA.Add(dt.Columns(Count).ColumnName)
            End If
        Next
        Return listA
    End Function
End Class
