' Fills an Excel worksheet with one block of rows per case id, starting at row 2. For each id it
' builds a SQL query from a caller-supplied select list and grouping, runs it through DataS, and
' writes each result row across the sheet. Tooth-position columns expand into one, two or four
' cells depending on tpos. After each data row it can append the product's material rows and a
' loss-fee row, and with IsNoMergeRow set it merges repeated columns down the case block. The
' running sheet row s1 and column offset j are carried through every step and finally size the
' column formatting, bottom block and borders.
Imports Microsoft.Office.Interop

Partial Public Class ClassExcel

    ''' <summary>
    ''' LastSql is spliced in as the select list and GroupBy is appended after "group by
    ''' toothkind,fname", so GroupBy must be empty or begin with a comma. tpos chooses the
    ''' tooth-position layout. FID may carry a "-provider" suffix, and whatever remains must convert
    ''' with CInt because date columns pass it to getTimeStyle. Any exception ends the whole fill
    ''' and is reported in a message box.
    ''' </summary>
    Private Sub NewFillRow(ByVal GroupBy As String, ByVal LastSql As String, ByVal idlist As List(Of Integer), ByVal worksheet As Excel.Worksheet, ByVal tpos As Integer, ByVal Colkind As Decimal, ByVal ishavebottom As Integer, ByVal isHaveline As Integer, ByVal isPrice As Boolean, ByVal ForeignToothkind As Integer, ByVal LostFee As Integer, ByVal isUSA As Integer, ByVal isUl As Integer, ByVal FID As String, Optional ByVal tkind As Integer = 0, Optional flag_material As Boolean = True, Optional ByVal IsPriceZero As Integer = 0, Optional ByVal IsNoMergeRow As Integer = 0, Optional ByVal IsNotShowMaterial As Integer = 0)
        Dim index As Integer = 0
        Try
            Dim dt As DataTable
            Dim colIdx As Integer
            Dim j As Integer
            Dim tepp As Integer = 0
            ' s1 is the next sheet row to write. It starts at 2, so row 1 stays free for a header,
            ' and it keeps growing across every id.
            Dim s1 As Integer = 2
            Dim ksn As Integer = 2
            Dim iSfn As Integer = 0
            Dim sqln As String = ""
            Dim lostFeePrice As Decimal = 0
            Dim isLastLine As Integer = 0
            Dim sqlm As String = ""
            dt = New DataTable
            Dim dm As DataTable = New DataTable
            Dim toothkindstr As String = ""
            Dim forestr As String = ""
            Dim free As Boolean = False
            Dim fnamestr As String = ""
            Dim CertificateMaterialstr As String = ""
            Dim providerID As Integer = 0

            Dim newx As Integer = 0
            ' The fname column comes from countryp only for foreign output with tkind 0. Otherwise
            ' a null fname is selected so the fixed "group by toothkind,fname" still has a column
            ' to group on.
            If ForeignToothkind = 1 And tkind = 0 Then
                fnamestr = ",isnull(fname,'') fname "
            Else
                fnamestr = ",null fname "
            End If


            ' A suffixed FID such as "012-1" yields providerID 1 and FID "12", because the
            ' CInt/CStr round trip drops leading zeros. Without a dash, providerID stays 0 and FID
            ' is used unchanged.
            newx = FID.IndexOf("-")
            If newx > -1 Then

                providerID = CInt(FID.Substring(newx + 1))
                FID = CStr(CInt(FID.Substring(0, newx)))


            End If
            ProductList()

            ' Each id is one case. Its rows continue directly below the previous case's rows,
            ' because s1 is never reset.
            For index = 0 To idlist.Count - 1


                ' mlist is rebuilt per case, so merged ranges never span two cases.
                Dim mlist As List(Of MergeList) = New List(Of MergeList)
                ' GetLostFee is taken as a percentage. For example, 10 becomes 0.10, which is
                ' later used to split material prices into base and loss parts.
                lostFeePrice = CDbl(GetLostFee(idlist(index))) / 100
                ' The senddetail join keeps only the row with the highest siid for the case, so
                ' each case matches at most one send record.
                sqln = "select  distinct " & LastSql & " " & fnamestr _
                         & " from mechanic left join mdetail on mechanic.id=mdetail.mid " _
                          & " Left join hospital on mechanic.hname=hospital.name" _
                            & " left join  doctor on hospital.id=doctor.hid and doctor.name=mechanic.dname" _
                              & " left join product on mdetail.toothkind=product.name " _
                                 & " left join countryp on mdetail.ToothKind=countryp.pname and countryp.cname=hospital.hcountry " _
                                       & " left join senddetail on senddetail.mid=mechanic.id and senddetail.siid=(select max(siid) from senddetail where mid=mechanic.id) " _
                                           & " left join sendinfo on senddetail.siid = sendinfo.id " _
                                         & " left join BInMaterial on BInMaterial.MID=mechanic.ID  and BInMaterial.ProName =MDetail.ToothKind "
                Dim tempID As String = ""
                ' This restricts CertificateMaterial to the newest id within each
                ' mid/material/Product/Color group, so duplicate certificate entries do not
                ' multiply the result rows.
                tempID = "  and ID in ( Select Max(id) From CertificateMaterial Where MID =" & CStr(idlist(index)) & " Group by  mid,material,Product,Color  ) "
                ' HeJin and CiFen are two filtered views of the same certificate table. Metal
                ' materials (IsMetal 1 or listed under UpLoadHeJin) go to HeJin, and the rest
                ' (IsMetal 0 or UpLoadCiFen) go to CiFen. CiFen also matches on colour.
                If LastSql.IndexOf("CiFen") > -1 Or LastSql.IndexOf("HeJin") > -1 Then
                    CertificateMaterialstr = " left join (select  mid,Material,CNum1,CNum2,Product from CertificateMaterial " _
                    & " where   ( material in(select value1 from systemset where  kind='UpLoadHeJin')  Or exists(select Name  from MaterialSet where  IsMetal =1 and CertificateMaterial.Material =MaterialSet.Name ) ) " _
                    & " " & tempID _
                    & " ) HeJin on hejin.Product=mdetail.toothkind and hejin.mid=mdetail.mid" _
                    & " left join (select   mid,Material,CNum1,CNum2,Product,Color from CertificateMaterial " _
                    & " where  ( material in(select value1 from systemset where  kind='UpLoadCiFen')  Or exists(select Name  from MaterialSet where  IsMetal =0 and CertificateMaterial.Material =MaterialSet.Name ) ) " _
                    & " " & tempID _
                    & " ) CiFen on CiFen.Product=mdetail.toothkind and CiFen.mid=mdetail.mid and CiFen.Color=Mdetail.Color "
                ElseIf LastSql.IndexOf("CertificateMaterial") > -1 Then
                    ' This single join is used only when the select list names CertificateMaterial
                    ' but neither HeJin nor CiFen. Because LastSql does not change, the same
                    ' choice holds for every id in the call.
                    CertificateMaterialstr = " left join (select mid,Material,CNum1,CNum2,Product,Provider from CertificateMaterial where  mid >0 " _
                                                  & " " & tempID & " " _
                                                  & " ) CertificateMaterial on CertificateMaterial.Product=mdetail.toothkind and CertificateMaterial.mid=mdetail.mid "
                End If
                sqln = sqln & CertificateMaterialstr _
                        & " where mechanic.id=" & idlist(index) _
                            & " group by toothkind,fname" & GroupBy

                ' The IndexOf test is case-sensitive, so rows are ordered only when the select
                ' list contains exactly "Toothkind".
                If LastSql.IndexOf("Toothkind") > -1 Then
                    sqln = sqln & " Order by toothkind "
                End If
                free = IsFree(idlist(index))
                dt = DataS(sqln)
                ' An empty result for an id skips that case, and the later ids, the bottom
                ' block, column formatting and borders are still written.
                If dt.Rows.Count = 0 Then Continue For

                ' iSfn counts 牙位 cells written for this case. Row f is passed index f to
                ' Toothkind, so the nth result row shows the nth tooth position.
                iSfn = 0


                Dim merlist As List(Of String) = GetMerge(dt)

                For f As Integer = 0 To dt.Rows.Count - 1
                    ' j is the zero-based sheet column, so each value lands in column j + 1. Some
                    ' columns advance j by more than one, so sheet columns do not line up
                    ' one-to-one with dt columns.
                    j = 0
                    For colIdx = 0 To dt.Columns.Count - 1
                        ' fname is never written as a column of its own and does not advance j. It
                        ' is only read when the Toothkind column is filled.
                        If dt.Columns(colIdx).ColumnName = "fname" Then

                        Else
                            ' For columns named by GetMerge, only the case's first row is written
                            ' and its position is recorded. Later rows just skip the cell, leaving
                            ' blanks that the merge after the row loop covers.
                            If IsNoMergeRow = 1 AndAlso merlist.IndexOf(dt.Columns(colIdx).ColumnName) >= 0 Then
                                If mlist.Find(Function(m) m.ColumnName = dt.Columns(colIdx).ColumnName) Is Nothing Then
                                    'merge 
                                    Dim model As New MergeList
                                    model.ColumnName = dt.Columns(colIdx).ColumnName
                                    model.Row = s1
                                    model.Col = j + 1
                                    mlist.Add(model)
                                Else
                                    j += 1
                                    Continue For
                                End If
                            End If

                            ' 牙位 takes a different width per layout: one cell for tpos 1, 4, 5 and
                            ' 6, a two-by-two block for tpos 2, and four cells in a row for tpos
                            ' 3. Any other tpos writes nothing and leaves j unchanged.
                            If dt.Columns(colIdx).ColumnName = "牙位" Then

                                worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).HorizontalAlignment = Excel.Constants.xlCenter
                                Dim zp As String = Toothkind(iSfn, idlist(index))
                                If tpos = 1 Or tpos = 5 Or tpos = 6 Then
                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).NumberFormatLocal = "@"
                                    Dim stringzp As String = TposKind(1, idlist(index), zp, isUSA)(0)
                                    If tpos = 5 Then stringzp = "#" & stringzp
                                    If tpos = 6 Then stringzp = stringzp.Replace(",", "/")
                                    If stringzp.Length > 0 Then
                                        stringzp = TposUL(isUl, stringzp)
                                        ' The last character of the text is dropped before
                                        ' writing, so "11,12," becomes "11,12". When splitting on
                                        ' "/" gives two or three parts, a leading space is added
                                        ' first.
                                        Dim stringArr() As String = stringzp.Split("/"c)
                                        If stringArr.Length = 2 Or stringArr.Length = 3 Then
                                            stringzp = " " & stringzp
                                        End If
                                        worksheet.Cells(s1, j + 1) = stringzp.Remove(stringzp.Length - 1)
                                    End If
                                    SetColKind(Colkind, worksheet, s1, j + 1, 0, 0)
                                    j += 1
                                End If
                                ' The four parts are placed as a grid: parts 0 and 1 in the top
                                ' row, part 3 and part 2 below them. This is why the row loop
                                ' moves s1 down two rows for tpos 2.
                                If tpos = 2 Then

                                    Dim arrs As List(Of String) = TposKind(2, idlist(index), zp, isUSA)

                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).HorizontalAlignment = Excel.Constants.xlRight
                                    worksheet.Range(worksheet.Cells(s1, j + 2), worksheet.Cells(s1, j + 2)).HorizontalAlignment = Excel.Constants.xlLeft
                                    worksheet.Range(worksheet.Cells(s1 + 1, j + 2), worksheet.Cells(s1 + 1, j + 2)).HorizontalAlignment = Excel.Constants.xlLeft
                                    worksheet.Range(worksheet.Cells(s1 + 1, j + 1), worksheet.Cells(s1 + 1, j + 1)).HorizontalAlignment = Excel.Constants.xlRight

                                    worksheet.Cells(s1, j + 1) = arrs(0)
                                    worksheet.Cells(s1, j + 2) = TposUL(isUl, arrs(1))
                                    worksheet.Cells(s1 + 1, j + 2) = TposUL(isUl, arrs(2))
                                    worksheet.Cells(s1 + 1, j + 1) = arrs(3)
                                    j = j + 2
                                End If
                                ' Here the four parts go across one row in the order 0, 1, 3, 2,
                                ' so the sheet reads the top pair followed by the bottom pair
                                ' reversed.
                                If tpos = 3 Then

                                    Dim arrs As List(Of String) = TposKind(2, idlist(index), zp, isUSA)
                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 4)).HorizontalAlignment = Excel.Constants.xlCenter
                                    worksheet.Cells(s1, j + 1) = arrs(0)
                                    worksheet.Cells(s1, j + 2) = TposUL(isUl, arrs(1))
                                    worksheet.Cells(s1, j + 4) = arrs(2)
                                    worksheet.Cells(s1, j + 3) = TposUL(isUl, arrs(3))
                                    j = j + 4
                                End If
                                ' Fourkind collapses the four parts into one string, so this
                                ' layout needs only one column.
                                If tpos = 4 Then

                                    Dim arrs As String = Fourkind(TposKind(2, idlist(index), zp, isUSA))
                                    worksheet.Cells(s1, j + 1) = TposUL(isUl, arrs)
                                    SetColKind(Colkind, worksheet, s1, j + 1, 0, 0)
                                    j = j + 1

                                End If

                                ' iSfn advances even when no layout branch matched, so the tooth
                                ' index stays tied to the row number.
                                iSfn = iSfn + 1

                            ElseIf dt.Columns(colIdx).ColumnName = "牙位合计" Then
                                worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).HorizontalAlignment = Excel.Constants.xlCenter
                                ' 牙位合计 shows the whole case's positions from TposCount rather than
                                ' the current row's. A trailing comma is stripped here, before "#"
                                ' or "/" is applied, instead of cutting the last character as 牙位
                                ' does.
                                If tpos = 1 Or tpos = 5 Or tpos = 6 Then
                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).NumberFormatLocal = "@"
                                    Dim stringzp As String = TposCount(idlist(index), 1, isUSA)(0)
                                    If stringzp.Length > 0 Then
                                        If stringzp.LastIndexOf(",") = stringzp.Length - 1 Then
                                            stringzp = stringzp.Remove(stringzp.Length - 1)
                                        End If
                                    End If
                                    If tpos = 5 Then stringzp = "#" & stringzp
                                    If tpos = 6 Then stringzp = stringzp.Replace(",", "/")
                                    If stringzp.Length > 0 Then
                                        stringzp = TposUL(isUl, stringzp)
                                        worksheet.Cells(s1, j + 1) = stringzp
                                    End If
                                    SetColKind(Colkind, worksheet, s1, j + 1, 0, 0)
                                    j += 1
                                End If
                                If tpos = 2 Then

                                    ' For tpos 2, 3 and 4, tpos itself is passed as the TposCount
                                    ' kind, while layouts 1, 5 and 6 all request kind 1.
                                    Dim arrs As List(Of String) = TposCount(idlist(index), tpos, isUSA)

                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).HorizontalAlignment = Excel.Constants.xlRight
                                    worksheet.Range(worksheet.Cells(s1, j + 2), worksheet.Cells(s1, j + 2)).HorizontalAlignment = Excel.Constants.xlLeft
                                    worksheet.Range(worksheet.Cells(s1 + 1, j + 2), worksheet.Cells(s1 + 1, j + 2)).HorizontalAlignment = Excel.Constants.xlLeft
                                    worksheet.Range(worksheet.Cells(s1 + 1, j + 1), worksheet.Cells(s1 + 1, j + 1)).HorizontalAlignment = Excel.Constants.xlRight

                                    worksheet.Cells(s1, j + 1) = arrs(0)
                                    worksheet.Cells(s1, j + 2) = TposUL(isUl, arrs(1))
                                    worksheet.Cells(s1 + 1, j + 2) = TposUL(isUl, arrs(2))
                                    worksheet.Cells(s1 + 1, j + 1) = arrs(3)
                                    j = j + 2
                                End If
                                If tpos = 3 Then
                                    Dim arrs As List(Of String) = TposCount(idlist(index), tpos, isUSA)
                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 4)).HorizontalAlignment = Excel.Constants.xlCenter
                                    worksheet.Cells(s1, j + 1) = arrs(0)
                                    worksheet.Cells(s1, j + 2) = TposUL(isUl, arrs(1))
                                    worksheet.Cells(s1, j + 4) = arrs(2)
                                    worksheet.Cells(s1, j + 3) = TposUL(isUl, arrs(3))
                                    j = j + 4
                                End If
                                If tpos = 4 Then
                                    worksheet.Cells(s1, j + 1) = TposUL(isUl, (Fourkind(TposCount(idlist(index), tpos, isUSA))))
                                    SetColKind(Colkind, worksheet, s1, j + 1, 0, 0)
                                    j = j + 1
                                End If

                            ElseIf dt.Columns(colIdx).ColumnName = "系统操作员" Then
                                worksheet.Cells(s1, j + 1) = gUserName
                                j = j + 1
                            Else

                                ' This merge call is made only for tpos 2, where every data row
                                ' occupies two sheet rows.
                                If tpos = 2 Then
                                    merge(s1, j + 1, 1, worksheet, 2, 0, 0)
                                End If

                                SetColKind(Colkind, worksheet, s1, j + 1, 0, 0)
                                If dt.Columns(colIdx).ColumnName = "序号" Then
                                    ' With tpos 2 or row merging, 序号 numbers cases (index + 1).
                                    ' Otherwise it is s1 − 1: the row at sheet row 4 shows 3, and
                                    ' material rows written earlier also push the number up.
                                    If tpos = 2 Or IsNoMergeRow = 1 Then
                                        worksheet.Cells(s1, j + 1) = index + 1
                                    Else
                                        worksheet.Cells(s1, j + 1) = s1 - 1
                                    End If

                                    j += 1
                                ElseIf dt.Columns(colIdx).ColumnName.ToLower.IndexOf("date") >= 0 Or dt.Columns(colIdx).ColumnName.ToLower.IndexOf("time") >= 0 Then

                                    ' Date and time columns are matched by name, ignoring case,
                                    ' and written as text. The formatting comes from getTimeStyle
                                    ' for this column and the numeric FID, and null values leave
                                    ' the cell empty.
                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).NumberFormatLocal = "@"
                                    If Not IsNothing(dt.Rows(f)(colIdx)) And Not IsDBNull(dt.Rows(f)(colIdx)) Then
                                        worksheet.Cells(s1, j + 1) = TimeStyleStr(CStr(getTimeStyle(dt.Columns(colIdx).ColumnName, CInt(FID), 0)), CStr(dt.Rows(f)(colIdx)))
                                    End If
                                    j += 1
                                ElseIf dt.Columns(colIdx).ColumnName = "随单附件" Then

                                    worksheet.Cells(s1, j + 1) = Manexx(idlist(index))
                                    j += 1
                                ElseIf String.Equals(dt.Columns(colIdx).ColumnName, "FactureNo", StringComparison.InvariantCultureIgnoreCase) Or dt.Columns(colIdx).ColumnName = "CustomNum" Then

                                    ' The text format keeps these numbers exactly as stored, for
                                    ' example with leading zeros, rather than letting Excel
                                    ' convert them.
                                    worksheet.Range(worksheet.Cells(s1, j + 1), worksheet.Cells(s1, j + 1)).NumberFormatLocal = "@"
                                    worksheet.Cells(s1, j + 1) = dt.Rows(f)(colIdx).ToString
                                    j += 1

                                Else
                                    ' Price columns listed in IsPriceList are blanked when isPrice
                                    ' is false, or when providerID is 1 and the case is free. And
                                    ' binds tighter than Or, so isPrice True, providerID 1 and
                                    ' free True gives a blank. toothkindstr keeps the last product
                                    ' name for the material query below.
                                    If dt.Columns(colIdx).ColumnName = "Toothkind" Then

                                        toothkindstr = dt.Rows(f)("toothkind").ToString
                                        If Not IsNothing(dt.Rows(f)("fname")) And Not IsDBNull(dt.Rows(f)("fname")) And ForeignToothkind = 1 Then
                                            If dt.Rows(f)("fname") <> "" Then
                                                worksheet.Cells(s1, j + 1) = dt.Rows(f)("fname").ToString
                                            Else
                                                worksheet.Cells(s1, j + 1) = dt.Rows(f)("toothkind").ToString
                                            End If
                                        Else
                                            worksheet.Cells(s1, j + 1) = dt.Rows(f)("toothkind").ToString
                                        End If
                                    ElseIf dt.Columns(colIdx).ColumnName = "产品名称" Then
                                        ' Setting forestr to "--" turns the rest of the material
                                        ' query into a SQL comment, dropping its proname filter.
                                        ' From then on every material of the case is listed.
                                        ' forestr is never reset within the call.
                                        toothkindstr = dt.Rows(f)("产品名称").ToString
                                        worksheet.Cells(s1, j + 1) = ToothCount(idlist(index), ForeignToothkind)
                                        forestr = "--"
                                        j = j + 1
                                        ' j has already been advanced, so Continue For skips the
                                        ' shared increment at the end of the chain.
                                        Continue For
                                    ElseIf dt.Columns(colIdx).ColumnName = "数量" Then
                                        worksheet.Cells(s1, j + 1) = GetToothkindNum(idlist(index))
                                        j += 1
                                        Continue For
                                    ElseIf dt.Columns(colIdx).ColumnName = "颜色" Then
                                        ' The 产品名称 column must be present in the same result,
                                        ' otherwise this lookup throws and ends the fill through
                                        ' the catch block.
                                        worksheet.Cells(s1, j + 1) = GetToothkindColor(idlist(index), dt.Rows(f)("产品名称").ToString)
                                        j += 1
                                        Continue For
                                    ElseIf dt.Columns(colIdx).ColumnName = "SendKind" Then

                                        If Convert.ToString(dt.Rows(f)("SendKind")) = "" Then
                                            worksheet.Cells(s1, j + 1) = " "
                                        Else
                                            worksheet.Cells(s1, j + 1) = PrintKind(Convert.ToInt16(dt.Rows(f)("SendKind")))
                                        End If

                                    ElseIf (Not isPrice Or providerID = 1 And free) And IsPriceList.IndexOf(dt.Columns(colIdx).ColumnName) >= 0 Then
                                        '若没有权限看见单价的情况下， 但还是有看单价权限的人，就看不见单价了
                                        worksheet.Cells(s1, j + 1) = " "
                                    ElseIf IsPriceList.IndexOf(dt.Columns(colIdx).ColumnName) >= 0 And ForeignToothkind = 1 Then

                                        ' Foreign output prefixes the value with the case's unit
                                        ' from getForiUnit. With IsPriceZero 1, a free case shows
                                        ' 0 for pri. Otherwise only columns in IsSumPriceList are
                                        ' zeroed for free cases.
                                        If dt.Columns(colIdx).ColumnName = "pri" And IsPriceZero = 1 Then
                                            worksheet.Cells(s1, j + 1) = getForiUnit(idlist(index)) & IIf(free, 0, dt.Rows(f)(colIdx))
                                        Else
                                            worksheet.Cells(s1, j + 1) = getForiUnit(idlist(index)) & IIf(free And IsSumPriceList.IndexOf(dt.Columns(colIdx).ColumnName) > -1, 0, dt.Rows(f)(colIdx))
                                        End If

                                    Else

                                        ' These are the same zeroing rules as the foreign branch,
                                        ' without the unit prefix.
                                        If dt.Columns(colIdx).ColumnName = "pri" And IsPriceZero = 1 Then
                                            worksheet.Cells(s1, j + 1) = IIf(free, 0, dt.Rows(f)(colIdx))
                                        Else
                                            worksheet.Cells(s1, j + 1) = IIf(free And IsSumPriceList.IndexOf(dt.Columns(colIdx).ColumnName) > -1, 0, dt.Rows(f)(colIdx))
                                        End If
                                    End If
                                    j += 1
                                End If
                            End If
                        End If
                    Next
                    ' The row step matches the height of the row just written: two rows for the
                    ' tpos 2 grid, one otherwise.
                    If tpos = 2 Then
                        s1 += tpos
                    Else
                        s1 += 1
                    End If


                    ' Material rows go straight below the data row, and only when the material
                    ' column ToothCol is set. NumCol, PriCol and SubCol are each skipped when
                    ' zero.
                    If flag_material And IsNotShowMaterial = 0 Then
                        If ToothCol <> 0 Then
                            ' pr is the unit price MSub / MCount, with a zero count treated as 1
                            ' to avoid division by zero. Rows are limited to this case, its
                            ' hospital and, unless forestr has cut it off, the current product,
                            ' with quotes doubled in the name.
                            sqlm = "select distinct cast(MSub /(case when MCount=0 then 1 else  MCount end) as float) as pr,cast(MCount as decimal(10,3)) MCount,msub,MName,CountryP.FName from BInMaterial " _
                                                & " left join Mechanic on Mechanic.ID=BInMaterial.MID" _
                                                & " left join Hospital on Mechanic.HName=Hospital.Name" _
                                                & " left join CountryP on BInMaterial.MName=CountryP.PName " _
                                                & " and Hospital.HCountry=CountryP.CName" _
                                                & " where" _
                                                & " BInMaterial.MID=" & idlist(index) _
                                                & " and Hospital.Name =(Select HName from Mechanic where ID=" & idlist(index) & ") " & forestr _
                                                & " and BInMaterial.proname='" & toothkindstr.Replace("'", "''") & "'"
                            dm = DataS(sqlm)
                            If dm.Rows.Count > 0 Then
                                For k As Integer = 0 To dm.Rows.Count - 1
                                    ' A non-null FName from CountryP replaces the material name
                                    ' only for foreign output.
                                    If Not IsDBNull(dm.Rows(k)("Fname")) And ForeignToothkind = 1 Then
                                        worksheet.Cells(s1, ToothCol) = dm.Rows(k)("Fname").ToString
                                    Else
                                        worksheet.Cells(s1, ToothCol) = dm.Rows(k)("Mname").ToString
                                    End If
                                    If Not NumCol = 0 Then
                                        worksheet.Range(worksheet.Cells(s1, NumCol), worksheet.Cells(s1, NumCol)).NumberFormatLocal = "0.000"
                                        worksheet.Cells(s1, NumCol) = dm.Rows(k)("MCount").ToString
                                    End If

                                    If Not PriCol = 0 And isPrice And Not free Then
                                        worksheet.Range(worksheet.Cells(s1, PriCol), worksheet.Cells(s1, PriCol)).NumberFormatLocal = "0.00"
                                        ' pr includes the loss fee, so it is divided back out. For
                                        ' example, pr 110 with lostFeePrice 0.10 shows 100.
                                        worksheet.Cells(s1, PriCol) = (CDec(dm.Rows(k)("pr")) / (1.0 + lostFeePrice)).ToString
                                    End If
                                    If Not SubCol = 0 And isPrice And Not free Then
                                        worksheet.Range(worksheet.Cells(s1, SubCol), worksheet.Cells(s1, SubCol)).NumberFormatLocal = "0.00"
                                        ' The subtotal is the base price times the count, rounded
                                        ' to 2 places. For example, 100 × 2 = 200.
                                        worksheet.Cells(s1, SubCol) = Math.Round(CDec(dm.Rows(k)("pr")) / (1.0 + lostFeePrice) * CDec(dm.Rows(k)("MCount")), 2)
                                    End If

                                    s1 += 1
                                    ' The loss row shows only the fee part. With pr 110,
                                    ' lostFeePrice 0.10 and MCount 2, that is 100 × 0.10 × 2 = 20.
                                    ' Each material gets its own loss row, so s1 advances twice
                                    ' per material.
                                    If LostFee = 1 Then
                                        If ToothCol > 0 Then
                                            If ForeignToothkind = 1 Then
                                                worksheet.Cells(s1, ToothCol) = "Alloy Lost Fee"
                                            Else
                                                worksheet.Cells(s1, ToothCol) = "贵金损耗"
                                            End If
                                        End If
                                        If SubCol > 0 And isPrice And Not free Then
                                            worksheet.Range(worksheet.Cells(s1, SubCol), worksheet.Cells(s1, SubCol)).NumberFormatLocal = "0.00"
                                            worksheet.Cells(s1, SubCol) = Math.Round(CDec(dm.Rows(k)("pr")) / (1.0 + lostFeePrice) * lostFeePrice * CDec(dm.Rows(k)("MCount")), 2)
                                        End If
                                        s1 += 1
                                    End If
                                Next
                            End If
                        End If

                    End If

                Next

                ' Each recorded column is merged from its first row down to the row before s1, so
                ' the span includes material rows. A column starting at row 2 with s1 at 5 covers
                ' 3 rows.
                If IsNoMergeRow = 1 Then
                    For Each m As MergeList In mlist
                        merge(m.Row, m.Col, s1 - m.Row, worksheet, 1, 0, 1)
                    Next
                End If
            Next
            ' j here is the column width of the last row written. If every id returned no rows, j
            ' stays 0.
            SetColKind(Colkind, worksheet, 2, 1, s1 + 1, j)
            If ishavebottom > 0 Then
                ' The bottom block starts one row below the next free row, leaving a blank row
                ' after the data.
                NewFforBottom(worksheet, idlist, s1 + 1, isPrice, ishavebottom)
            End If
            If isHaveline = 1 Then
                ' Borders cover the header row down to s1, across the same width j used for the
                ' column formatting.
                Dim r As Excel.Range = worksheet.Range(worksheet.Cells(1, 1), worksheet.Cells(s1, j))
                Drawline(r)
            End If

        Catch ex As Exception
            ' index reaches idlist.Count once the loop completes, so errors raised after the loop
            ' are reported without an id instead of failing on the lookup.
            MsgBox(ex.Message & "  " & If(index < idlist.Count, CStr(idlist(index)), "") & " | NewFillRow")
        End Try

    End Sub
End Class
