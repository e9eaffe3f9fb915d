' Writes one block of worksheet rows per order id in idlist. For each id it builds a SQL query
' from field and group, runs it through DataS, and inserts one worksheet row per result row,
' writing result column k into sheet column col(k). When product columns are present, it also
' reads the order's BInMaterial lines and writes them with prices net of the lost-fee rate. Tooth
' columns use one of six layouts chosen by kind, and sheet columns listed in ListProduct are
' merged over all rows of one id. ToothCol, NumCol, PriCol, SubCol, ListProduct, listToothkind and
' LastRow are read as shared state, not passed in.
Imports Microsoft.Office.Interop
Imports DentalLab.modDataBase
Imports DentalLab.modGlobalparameter
Partial Public Class ClassExcel
    ''' <summary>
    ''' col must hold a sheet column for every result column, since col(k) is indexed by result
    ''' column position. LostFee is a flag string: its first digit turns lost-fee lines on (1), and
    ''' its second digit, when 0, also calls InsertRow after each material line. Fid may carry a
    ''' "-n" suffix that sets startj. kind picks the tooth layout (1 to 6).
    ''' </summary>
    Private Sub fillExcelForhave(ByVal worksheet As Excel.Worksheet, ByVal row As Integer, ByVal col As List(Of Integer), ByVal field As String, ByVal idlist As List(Of Integer), ByVal kind As Integer, ByVal group As String, ByVal Systemset As String _
   , ByVal isPrice As Boolean, ByVal ForeignToothkind As Integer, ByVal LostFee As String, ByVal isUSA As Integer, ByVal tkind As Integer, ByVal isUL As Integer, ByVal Fid As String, Optional ByVal IsMater As Integer = 0, Optional ByVal IsPriceZero As Integer = 0, Optional ByVal MergeRow As Integer = 0, Optional ByVal IsNotShowMaterial As Integer = 0)
        Try
            Dim tooth, price As Integer
            Dim y As Decimal
            Dim dt, dt_product As New DataTable
            Dim i As Integer
            Dim fname As String

            Dim isFreeOrder As Boolean
            Dim lsttoothKind As List(Of String)
            Dim price_str_value As String
            Dim ctable As String = ""

            Dim start, tmp As Integer
            y = 0
            '除了fillexcel 中的idlist.count=1的条件之外，下面3个条件需要同时满足。
            start = 1
            isFreeOrder = False
            lsttoothKind = New List(Of String)
            fname = ""

            Dim startj As Integer = 1
            Dim lstcol As New ArrayList

            ' A one-character flag such as "1" becomes "10", so Substring(1, 1) further down has a
            ' second digit to read.
            If LostFee.Length < 2 Then
                LostFee = LostFee & "0"
            End If

            '设置起始行坐标的值
            tmp = Fid.IndexOf("-")

            ' For example, Fid "012-3" gives startj 3 and Fid "12". Without a dash, startj stays 1
            ' and Fid is left as it is. getTimeStyle later needs Fid as a plain integer.
            If tmp > -1 Then
                startj = CInt(Fid.Substring(tmp + 1))
                Fid = CStr(CInt(Fid.Substring(0, tmp)))
            End If

            ' The query gets a fname column only for tkind 0 with ForeignToothkind 1. Otherwise it
            ' selects null under the same name, so the later reads of "fname" and the group by
            ' work in both cases.
            If tkind = 0 And ForeignToothkind = 1 Then
                fname = ",isnull(fname,'') fname "
            Else
                fname = ",null fname "
            End If
            ' lstcol is filled once here and then handed unchanged to every InsertRow call.
            Notagincol(lstcol)

            ' Each id gets its own query, free-order flag and result table. Nothing carries over
            ' between ids except the sheet position and ctable.
            For i = 0 To idlist.Count - 1
                isFreeOrder = IsFree(idlist(i))
                ' The joins attach the order's details, materials, hospital, doctor, product,
                ' country price and send records to each mechanic row. The distinct select over
                ' field collapses duplicates that these one-to-many joins create.
                price_str_value = "select distinct " & field & " " & fname & " from mechanic left join mdetail on mechanic.id=mdetail.mid " _
                       & " left join BInMaterial on BInMaterial.MID=mechanic.ID  and BInMaterial.ProName =MDetail.ToothKind " _
                    & "  left join hospital on mechanic.hname=hospital.name left join " _
                    & " doctor on hospital.id=doctor.hid and doctor.name=mechanic.dname left join Product on Mdetail.toothkind=product.name " _
                    & " left join countryp on mdetail.ToothKind=countryp.pname and countryp.cname=hospital.hcountry" _
                    & " left join senddetail on senddetail.mid=mechanic.id " _
                    & " left join sendinfo on senddetail.siid = sendinfo.id "

                Dim paraTable As String = ""
                ' Keeps only the highest CertificateMaterial id per mid, material, Product and
                ' Color group, so repeated certificate entries count once.
                paraTable = "  and ID in ( Select Max(id) From CertificateMaterial Where MID =" & idlist(i) & " Group by  mid,material,Product,Color  ) "
                ' HeJin rows are materials listed under systemset kind 'UpLoadHeJin' or marked
                ' IsMetal = 1 in MaterialSet. CiFen rows use 'UpLoadCiFen' or IsMetal = 0, and
                ' must also match the detail's Color. field is the same for every id, so ctable is
                ' either rebuilt for each id or stays empty.
                If field.IndexOf("CiFen") > -1 Or field.IndexOf("HeJin") > -1 Then
                    ctable = " left join (select  mid,Material,CNum1,CNum2,Product from CertificateMaterial  where mid=" & idlist(i) & " and ( material in(select value1 from systemset where  kind='UpLoadHeJin')  Or exists(select Name  from MaterialSet where  IsMetal =1 and CertificateMaterial.Material =MaterialSet.Name ) ) " & paraTable & " ) HeJin on hejin.Product=mdetail.toothkind and hejin.mid=mdetail.mid" _
                    & " left join (select   mid,Material,CNum1,CNum2,Product,Color from CertificateMaterial  where mid=" & idlist(i) & " and ( material in(select value1 from systemset where  kind='UpLoadCiFen')  Or exists(select Name  from MaterialSet where  IsMetal =0 and CertificateMaterial.Material =MaterialSet.Name ) ) " & paraTable & ") CiFen on CiFen.Product=mdetail.toothkind and CiFen.mid=mdetail.mid and CiFen.Color=Mdetail.Color "

                ElseIf field.IndexOf("CertificateMaterial") > -1 Then
                    ' This branch is used when field reads CertificateMaterial columns but no
                    ' CiFen/HeJin columns. It joins certificate rows by product and order without
                    ' a color match.
                    ctable = " left join (select   mid,Material,CNum1,CNum2,Product,Provider from CertificateMaterial where mid=" & idlist(i) & "" & paraTable & " ) CertificateMaterial on CertificateMaterial.Product=mdetail.toothkind and CertificateMaterial.mid=mdetail.mid "
                End If

                ' The text in group is appended straight after the "toothkind,fname" GROUP BY
                ' list. It has to continue that clause in valid SQL, or be empty.
                price_str_value = price_str_value & ctable & " where mechanic.id=" & idlist(i) & " group by toothkind,fname " & group & ""
                ' This is a case-sensitive match on the text of field.
                If field.IndexOf("Toothkind") > -1 Then
                    price_str_value = price_str_value & " Order by toothkind "
                End If

                ' tooth counts the 牙位 cells written for this id. With one such column, result row
                ' j passes index j to Toothkind.
                tooth = 0
                Dim productname As String = ""
                ' MPrice is reset only per id. Once a 产品名称 result sets it to "--", it stays set
                ' for the remaining rows of that id.
                Dim MPrice As String = ""
                dt = DataS(price_str_value)
                '获取牙位信息，定义产品表

                For j As Integer = 0 To dt.Rows.Count - 1
                    ' The lost fee is a percentage. For example, GetLostFee returning "5" gives y
                    ' = 0.05, and the net price is the stored price divided by 1 + y.
                    y = CDbl(GetLostFee(idlist(i))) / 100
                    Dim r As Excel.Range
                    r = worksheet.Rows(row)
                    ' Inserting at `row` pushes the row that was there down to row+start, which is
                    ' where this pass writes. A fresh row stays at `row` for the next pass, so
                    ' later output ends up above earlier output.
                    r.Insert(Excel.XlDirection.xlDown, Excel.XlInsertFormatOrigin.xlFormatFromRightOrBelow)
                    ' Material lines are listed only when a tooth column is configured, the result
                    ' has a Toothkind or 产品名称 column, and neither IsMater nor IsNotShowMaterial is
                    ' set.
                    If ToothCol <> 0 And (dt.Columns.IndexOf("Toothkind") >= 0 Or dt.Columns.IndexOf("产品名称") >= 0) And IsMater = 0 And IsNotShowMaterial = 0 Then
                        If tkind <> 1 Then
                            If dt.Columns.IndexOf("产品名称") >= 0 Then
                                productname = dt.Rows(j).Item("产品名称").ToString
                                ' MPrice is spliced into the SQL just before the proname
                                ' condition. As "--" it turns that condition into an SQL comment,
                                ' so every material of the order is listed, not just those of this
                                ' product.
                                MPrice = "--"

                            Else
                                productname = dt.Rows(j).Item("toothkind").ToString
                            End If

                            ' pr is the per-unit price MSub / MCount, with a zero MCount treated
                            ' as 1 to avoid dividing by zero. Fname comes from CountryP for the
                            ' hospital's country.
                            price_str_value = "select distinct cast(MSub /(case when MCount=0 then 1 else  MCount end) as float) as pr, cast(MCount as float) MCount,cast(msub as float),MName,Fname from BInMaterial " _
                        & " left join Mechanic on Mechanic.ID=BInMaterial.MID " _
                        & " left join Hospital on Mechanic.HName=Hospital.Name left join CountryP on BInMaterial.MName=CountryP.PName " _
                        & "  and Hospital.HCountry=CountryP.CName where BInMaterial.MID=" & idlist(i) _
                        & "  and Hospital.Name =(Select HName from Mechanic where ID=" & idlist(i) & ") " & MPrice & " and proname='" & productname.Replace("'", "''") & "' "
                            dt_product = DataS(price_str_value)
                            If dt_product.Rows.Count > 0 Then
                                For j2 As Integer = 0 To dt_product.Rows.Count - 1
                                    ' When the first flag digit is 1, each material gets an extra
                                    ' lost-fee line written before its own line.
                                    If CInt(LostFee.Substring(0, 1)) = 1 Then
                                        If ToothCol > 0 Then
                                            If ForeignToothkind = 1 Then
                                                worksheet.Cells(row + start, ToothCol) = "Alloy Lost Fee"
                                            Else
                                                ' This is the local-language label matching "Alloy
                                                ' Lost Fee" above.
                                                worksheet.Cells(row + start, ToothCol) = "贵金损耗"
                                            End If
                                        End If
                                        If SubCol > 0 And isPrice And isFreeOrder = False Then
                                            ' This is the fee share of the subtotal. For example,
                                            ' pr 105, y 0.05 and MCount 2 give 105 / 1.05 × 0.05 ×
                                            ' 2 = 10.
                                            worksheet.Cells(row + start, SubCol) = getForiUnit(idlist(i)) & Math.Round(CDec(dt_product.Rows(j2).Item("pr")) / (1.0 + y) * y * CDec(dt_product.Rows(j2).Item("MCount")), 2)
                                        End If
                                        If CInt(LostFee.Substring(1, 1)) = 0 Then
                                            InsertRow(dt, row, start, i, j, col, lstcol, Fid, idlist(i), worksheet)
                                        End If
                                        ' Rows(row + start - 1) is Rows(row), so this insert
                                        ' pushes the finished line down and frees row+start for
                                        ' the next line.
                                        r = worksheet.Rows(row + start - 1)
                                        r.Insert(Excel.XlDirection.xlDown, Excel.XlInsertFormatOrigin.xlFormatFromRightOrBelow)
                                    End If

                                    ' The country-specific name is used only for foreign output
                                    ' when one exists. Otherwise the plain material name is
                                    ' written.
                                    If Not IsDBNull(dt_product.Rows(j2).Item("Fname")) And ForeignToothkind = 1 Then
                                        worksheet.Cells(row + start, ToothCol) = dt_product.Rows(j2).Item("Fname").ToString
                                    Else
                                        worksheet.Cells(row + start, ToothCol) = dt_product.Rows(j2).Item("Mname").ToString
                                    End If
                                    If NumCol <> 0 Then
                                        ' The count cell shows three decimals.
                                        worksheet.Range(worksheet.Cells(row + start, NumCol), worksheet.Cells(row + start, NumCol)).NumberFormatLocal = "0.000"
                                        worksheet.Cells(row + start, NumCol) = dt_product.Rows(j2).Item("MCount").ToString
                                    End If
                                    If PriCol <> 0 And isPrice And isFreeOrder = False Then
                                        ' This writes the net unit price, e.g. 105 / 1.05 = 100.
                                        ' Free orders and non-price exports leave the cell empty.
                                        worksheet.Cells(row + start, PriCol) = getForiUnit(idlist(i)) & Math.Round(CDec(dt_product.Rows(j2).Item("pr")) / (1.0 + y), 2)
                                    End If
                                    If SubCol <> 0 And isPrice And isFreeOrder = False Then
                                        ' This writes the net subtotal, e.g. 100 × 2 = 200.
                                        ' Together with the lost-fee line, it adds back up to pr ×
                                        ' MCount.
                                        worksheet.Cells(row + start, SubCol) = getForiUnit(idlist(i)) & Math.Round(CDec(dt_product.Rows(j2).Item("pr")) / (1.0 + y) * CDec(dt_product.Rows(j2).Item("MCount")), 2)
                                    End If
                                    If CInt(LostFee.Substring(1, 1)) = 0 Then
                                        InsertRow(dt, row, start, i, j, col, lstcol, Fid, idlist(i), worksheet)
                                    End If
                                    r = worksheet.Rows(row + start - 1)
                                    r.Insert(Excel.XlDirection.xlDown, Excel.XlInsertFormatOrigin.xlFormatFromRightOrBelow)
                                Next
                            End If

                        Else

                        End If
                    End If


                    ' The two-row tooth layout of kind 2 also writes at row+start+1, so one more
                    ' row is opened first.
                    If kind = 2 And (dt.Columns.IndexOf("牙位") > -1 Or dt.Columns.IndexOf("牙位合计") > -1) Then
                        r = worksheet.Rows(row + start - 1)
                        r.Insert(Excel.XlDirection.xlDown, Excel.XlInsertFormatOrigin.xlFormatFromRightOrBelow)

                    End If
                    ' This loop walks every result column and writes it into sheet column col(k).
                    For k = 0 To dt.Columns.Count - 1
                        ' fname is used only as the source for the Toothkind text and gets no cell
                        ' of its own.
                        If dt.Columns(k).ColumnName = "fname" Then
                        ElseIf dt.Columns(k).ColumnName = "牙位" Then
                            worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).HorizontalAlignment = Excel.Constants.xlCenter
                            Select Case kind
                                ' Kind 2 places the four TposKind parts in a two-by-two block.
                                ' Parts 0 and 3 go in the left column, aligned right, and parts 1
                                ' and 2 go in the right column, aligned left.
                                Case 2
                                    lsttoothKind = TposKind(2, idlist(i), Toothkind(tooth, idlist(i)), isUSA)
                                    worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).HorizontalAlignment = Excel.Constants.xlRight
                                    worksheet.Range(worksheet.Cells(row + start, col(k) + 1), worksheet.Cells(row + start, col(k) + 1)).HorizontalAlignment = Excel.Constants.xlLeft
                                    worksheet.Range(worksheet.Cells(row + start + 1, col(k) + 1), worksheet.Cells(row + start + 1, col(k) + 1)).HorizontalAlignment = Excel.Constants.xlLeft
                                    worksheet.Range(worksheet.Cells(row + start + 1, col(k)), worksheet.Cells(row + start + 1, col(k))).HorizontalAlignment = Excel.Constants.xlRight
                                    worksheet.Cells(row + start, col(k)) = lsttoothKind(0)
                                    worksheet.Cells(row + start, col(k) + 1) = TposUL(isUL, lsttoothKind(1))
                                    worksheet.Cells(row + start + 1, col(k) + 1) = TposUL(isUL, lsttoothKind(2))
                                    worksheet.Cells(row + start + 1, col(k)) = lsttoothKind(3)

                                ' Kind 3 puts the same four parts on one row in the order 0, 1, 3,
                                ' 2.
                                Case 3
                                    lsttoothKind = TposKind(2, idlist(i), Toothkind(tooth, idlist(i)), isUSA)
                                    worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k) + 3)).HorizontalAlignment = Excel.Constants.xlCenter
                                    worksheet.Cells(row + start, col(k)) = lsttoothKind(0)
                                    worksheet.Cells(row + start, col(k) + 1) = TposUL(isUL, lsttoothKind(1))
                                    worksheet.Cells(row + start, col(k) + 2) = lsttoothKind(3)
                                    worksheet.Cells(row + start, col(k) + 3) = TposUL(isUL, lsttoothKind(2))

                                Case 4
                                    ' Kind 4 combines the four parts into a single cell through
                                    ' Fourkind.
                                    worksheet.Cells(row + start, col(k)) = TposUL(isUL, Fourkind(TposKind(2, idlist(i), Toothkind(tooth, idlist(i)), isUSA)))

                                Case 1
                                    lsttoothKind = TposKind(1, idlist(i), Toothkind(tooth, idlist(i)), isUSA)
                                    If lsttoothKind(0).Length > 0 Then
                                        ' The last character of the first part is cut off before
                                        ' TposUL is applied. An empty part leaves the cell
                                        ' untouched.
                                        worksheet.Cells(row + start, col(k)) = TposUL(isUL, lsttoothKind(0)).Remove(TposUL(isUL, lsttoothKind(0)).Length - 1)
                                    End If
                                Case 5
                                    Dim m As String = TposKind(1, idlist(i), Toothkind(tooth, idlist(i)), isUSA)(0)
                                    If m.Length > 0 Then
                                        ' Kind 5 trims the last character in the same way and adds
                                        ' a leading "#".
                                        m = "#" & m.Remove(m.Length - 1)
                                        worksheet.Cells(row + start, col(k)) = TposUL(isUL, m)
                                    End If
                                Case 6
                                    Dim m As String = TposKind(1, idlist(i), Toothkind(tooth, idlist(i)), isUSA)(0)
                                    If m.Length > 0 Then
                                        m = m.Remove(m.Length - 1)
                                        ' Kind 6 trims the last character and turns commas into
                                        ' slashes. For example, "11,12," becomes "11,12", then
                                        ' "11/12". That splits into 2 parts, so it gets a leading
                                        ' space and becomes " 11/12". With one part or four or
                                        ' more, no space is added.
                                        m = m.Replace(",", "/")
                                        Dim b() As String = m.Split("/"c)
                                        If b.Length = 2 Or b.Length = 3 Then
                                            m = " " & m
                                        End If
                                        worksheet.Cells(row + start, col(k)) = TposUL(isUL, m)
                                    End If
                            End Select
                            ' This advances to the next tooth entry for the next 牙位 cell of this
                            ' id.
                            tooth = tooth + 1
                        ElseIf dt.Columns(k).ColumnName = "牙位合计" Then
                            worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).HorizontalAlignment = Excel.Constants.xlCenter

                            If kind = 2 Then
                                ' 牙位合计 uses TposCount for the whole order instead of one tooth
                                ' entry, but lays it out the same way as 牙位 for kinds 2 to 4.
                                lsttoothKind = TposCount(idlist(i), 2, 0)
                                worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).HorizontalAlignment = Excel.Constants.xlRight
                                worksheet.Range(worksheet.Cells(row + start, col(k) + 1), worksheet.Cells(row + start, col(k) + 1)).HorizontalAlignment = Excel.Constants.xlLeft
                                worksheet.Range(worksheet.Cells(row + start + 1, col(k) + 1), worksheet.Cells(row + start + 1, col(k) + 1)).HorizontalAlignment = Excel.Constants.xlLeft
                                worksheet.Range(worksheet.Cells(row + start + 1, col(k)), worksheet.Cells(row + start + 1, col(k))).HorizontalAlignment = Excel.Constants.xlRight
                                worksheet.Cells(row + start, col(k)) = lsttoothKind(0)
                                worksheet.Cells(row + start, col(k) + 1) = TposUL(isUL, lsttoothKind(1))
                                worksheet.Cells(row + start + 1, col(k) + 1) = TposUL(isUL, lsttoothKind(2))
                                worksheet.Cells(row + start + 1, col(k)) = lsttoothKind(3)
                            ElseIf kind = 3 Then
                                lsttoothKind = TposCount(idlist(i), 2, 0)
                                worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k) + 3)).HorizontalAlignment = Excel.Constants.xlCenter
                                worksheet.Cells(row + start, col(k)) = lsttoothKind(0)
                                worksheet.Cells(row + start, col(k) + 1) = TposUL(isUL, lsttoothKind(1))
                                worksheet.Cells(row + start, col(k) + 2) = lsttoothKind(3)
                                worksheet.Cells(row + start, col(k) + 3) = TposUL(isUL, lsttoothKind(2))
                            ElseIf kind = 4 Then
                                ' Only this layout passes isUSA to TposCount. The other layouts
                                ' pass 0.
                                worksheet.Cells(row + start, col(k)) = Fourkind(TposCount(idlist(i), 2, isUSA))
                            Else
                                Dim m As String
                                ' Kinds 1, 5, 6 and any other value take the first TposCount part
                                ' without trimming its last character. Kind 5 adds "#", and kind 6
                                ' uses the same slash and space rule as above.
                                m = TposCount(idlist(i), 1, 0)(0)
                                If kind = 5 Then
                                    m = "#" & m
                                End If
                                If kind = 6 Then
                                    m = m.Replace(",", "/")
                                    Dim b() As String = m.Split("/"c)
                                    If b.Length = 2 Or b.Length = 3 Then
                                        m = " " & m
                                    End If
                                End If
                                worksheet.Cells(row + start, col(k)) = TposUL(isUL, m)

                            End If

                        ElseIf dt.Columns(k).ColumnName = "系统操作员" Then
                            ' The operator column shows the current user, not a database value.
                            worksheet.Cells(row + start, col(k)) = gUserName
                        Else
                            If kind = 2 And (dt.Columns.IndexOf("牙位") > -1 Or dt.Columns.IndexOf("牙位合计") > -1) Then
                                ' Under the two-row tooth layout, each plain column is passed to
                                ' merge so it lines up with the taller tooth cells.
                                merge(row + start, col(k), 1, worksheet, 2, 0, 0)
                            End If
                            If dt.Columns(k).ColumnName = "Toothkind" Then

                                ' Foreign output shows the fname translation when the query
                                ' returned one. Otherwise it shows the raw Toothkind.
                                If Not IsDBNull(dt.Rows(j).Item("fname")) And Not IsNothing(dt.Rows(j).Item("fname")) And ForeignToothkind = 1 Then
                                    worksheet.Cells(row + start, col(k)) = dt.Rows(j).Item("fname").ToString
                                Else
                                    worksheet.Cells(row + start, col(k)) = dt.Rows(j).Item("Toothkind").ToString
                                End If
                            ElseIf ListProduct.IndexOf(col(k)) >= 0 Then
                                ' Columns in ListProduct are written once per id, on its last
                                ' result row, and merged over all dt.Rows.Count rows. The fifth
                                ' merge argument is 2 for kind 2 and 1 otherwise. Earlier rows
                                ' leave these cells empty.
                                If j = dt.Rows.Count - 1 Then
                                    Dim product_count As Integer = dt.Rows.Count
                                    merge(row + start, col(k), product_count, worksheet, CInt(IIf(kind = 2, 2, 1)), 0, MergeRow)

                                    If dt.Columns(k).ColumnName = "序号" Then
                                        ' The sequence number counts down by id index. For
                                        ' example, LastRow 5 gives 5 for the first id and 4 for
                                        ' the second.
                                        worksheet.Cells(row + start, col(k)) = LastRow - i
                                    ElseIf dt.Columns(k).ColumnName = "SendKind" Then
                                        worksheet.Cells(row + start, col(k)) = PrintKind(Convert.ToInt16(dt.Rows(j).Item("SendKind")))
                                    ElseIf dt.Columns(k).ColumnName = "随单附件" Then
                                        worksheet.Cells(row + start, col(k)) = Manexx(idlist(i))
                                    ElseIf String.Equals(dt.Columns(k).ColumnName, "FactureNo", StringComparison.InvariantCultureIgnoreCase) Or dt.Columns(k).ColumnName = "CustomNum" Then
                                        ' The text format keeps invoice and customer numbers
                                        ' exactly as stored, including leading zeros.
                                        worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).NumberFormatLocal = "@"
                                        worksheet.Cells(row + start, col(k)) = Convert.ToString(dt.Rows(j).Item(k))
                                    ElseIf dt.Columns(k).ColumnName = "颜色" Then
                                        worksheet.Cells(row + start, col(k)) = GetToothkindColor(idlist(i), CStr(dt.Rows(j).Item(k)))
                                    ElseIf dt.Columns(k).ColumnName.ToLower.IndexOf("date") >= 0 Or dt.Columns(k).ColumnName.ToLower.IndexOf("time") >= 0 Then
                                        worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).NumberFormatLocal = "@"
                                        If Not IsNothing(dt.Rows(j).Item(k)) And Not IsDBNull(dt.Rows(j).Item(k)) Then
                                            ' Any column whose name contains "date" or "time" is
                                            ' formatted as text and reformatted with the style
                                            ' configured for this column and Fid. Null values
                                            ' leave the cell blank.
                                            worksheet.Cells(row + start, col(k)) = TimeStyleStr(CStr(getTimeStyle(dt.Columns(k).ColumnName, CInt(Fid), 0)), CStr(dt.Rows(j).Item(k)))
                                        End If
                                    ElseIf ForeignToothkind = 1 And IsPriceList().IndexOf(dt.Columns(k).ColumnName) > -1 Then
                                        If dt.Columns(k).ColumnName = "pri" And IsPriceZero = 1 Then
                                            ' For "pri" with IsPriceZero 1, free orders show 0.
                                            ' Other price columns show 0 only if IsSumPriceList
                                            ' lists them. Foreign output prefixes the text from
                                            ' getForiUnit.
                                            worksheet.Cells(row + start, col(k)) = getForiUnit(idlist(i)) & IIf(isFreeOrder, 0, dt.Rows(j).Item(k))
                                        Else
                                            worksheet.Cells(row + start, col(k)) = getForiUnit(idlist(i)) & IIf(isFreeOrder And IsSumPriceList().IndexOf(dt.Columns(k).ColumnName) > -1, 0, dt.Rows(j).Item(k))
                                        End If
                                    ElseIf IsNumLst().IndexOf((dt.Columns(k).ColumnName)) > -1 Then
                                        If dt.Columns(k).ColumnName = "pri" And IsPriceZero = 1 Then
                                            worksheet.Cells(row + start, col(k)) = IIf(isFreeOrder, 0, dt.Rows(j).Item(k))
                                        Else
                                            worksheet.Cells(row + start, col(k)) = IIf(isFreeOrder And IsSumPriceList().IndexOf(dt.Columns(k).ColumnName) > -1, 0, dt.Rows(j).Item(k))
                                        End If
                                    Else
                                        ' Numeric values get a leading apostrophe, so Excel stores
                                        ' them as text rather than numbers.
                                        worksheet.Cells(row + start, col(k)) = IIf(IsNumeric(dt.Rows(j).Item(k)), "'" & dt.Rows(j).Item(k), Convert.ToString(dt.Rows(j).Item(k)))
                                    End If
                                End If
                            Else
                                If dt.Columns(k).ColumnName = "序号" Then
                                    worksheet.Cells(row + start, col(k)) = LastRow - i

                                ElseIf dt.Columns(k).ColumnName = "SendKind" Then
                                    worksheet.Cells(row + start, col(k)) = PrintKind(Convert.ToInt16(dt.Rows(j).Item("SendKind")))
                                ElseIf IsPriceList().IndexOf(dt.Columns(k).ColumnName) >= 0 And (isPrice = False Or (startj = 1 And isFreeOrder)) Then
                                    worksheet.Cells(row + start, col(k)) = ""
                                ElseIf dt.Columns(k).ColumnName = "随单附件" Then
                                    worksheet.Cells(row + start, col(k)) = Manexx(idlist(i))
                                ElseIf dt.Columns(k).ColumnName = "产品名称" Then
                                    If tkind = 1 Then
                                        Dim lsttooth As New ArrayList
                                        Dim lsttoothnum As New ArrayList
                                        Dim s As Integer = 0
                                        ' For tkind 1, each tooth kind of the order found in
                                        ' listToothkind has its count written at ToothCol plus
                                        ' that kind's index, so each product gets its own column.
                                        GetToothKindAndNum(idlist(i), lsttooth, lsttoothnum)
                                        For s = 0 To lsttooth.Count - 1
                                            If listToothkind.IndexOf(CStr(lsttooth(s))) > -1 Then
                                                worksheet.Cells(row + start, ToothCol + listToothkind.IndexOf(CStr(lsttooth(s)))) = lsttoothnum(s)
                                            End If
                                        Next
                                    Else
                                        worksheet.Cells(row + start, col(k)) = ToothCount(idlist(i), ForeignToothkind)
                                    End If
                                ElseIf dt.Columns(k).ColumnName = "数量" Then
                                    worksheet.Cells(row + start, col(k)) = GetToothkindNum(idlist(i))
                                ElseIf dt.Columns(k).ColumnName = "颜色" Then
                                    ' Unlike the merged branch, the color lookup gets an empty
                                    ' string instead of the cell value.
                                    worksheet.Cells(row + start, col(k)) = GetToothkindColor(idlist(i), "")
                                ElseIf String.Equals(dt.Columns(k).ColumnName, "FactureNo", StringComparison.InvariantCultureIgnoreCase) Or dt.Columns(k).ColumnName = "CustomNum" Then
                                    worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).NumberFormatLocal = "@"
                                    worksheet.Cells(row + start, col(k)) = Convert.ToString(dt.Rows(j).Item(k))
                                ElseIf dt.Columns(k).ColumnName.ToLower.IndexOf("date") >= 0 Or dt.Columns(k).ColumnName.ToLower.IndexOf("time") >= 0 Then
                                    worksheet.Range(worksheet.Cells(row + start, col(k)), worksheet.Cells(row + start, col(k))).NumberFormatLocal = "@"
                                    If Not IsNothing(dt.Rows(j).Item(k)) And Not IsDBNull(dt.Rows(j).Item(k)) Then
                                        worksheet.Cells(row + start, col(k)) = TimeStyleStr(CStr(getTimeStyle(dt.Columns(k).ColumnName, CInt(Fid), 0)), CStr(dt.Rows(j).Item(k)))
                                    End If
                                ElseIf ForeignToothkind = 1 And IsPriceList().IndexOf(dt.Columns(k).ColumnName) > -1 Then
                                    If dt.Columns(k).ColumnName = "pri" And IsPriceZero = 1 Then
                                        worksheet.Cells(row + start, col(k)) = getForiUnit(idlist(i)) & IIf(isFreeOrder, 0, dt.Rows(j).Item(k))
                                    Else
                                        worksheet.Cells(row + start, col(k)) = getForiUnit(idlist(i)) & IIf(isFreeOrder And IsSumPriceList().IndexOf(dt.Columns(k).ColumnName) > -1, 0, dt.Rows(j).Item(k))
                                    End If
                                ElseIf IsNumLst().IndexOf((dt.Columns(k).ColumnName)) > -1 Then
                                    If dt.Columns(k).ColumnName = "pri" And IsPriceZero = 1 Then
                                        worksheet.Cells(row + start, col(k)) = IIf(isFreeOrder, 0, dt.Rows(j).Item(k))
                                    Else
                                        worksheet.Cells(row + start, col(k)) = IIf(isFreeOrder And IsSumPriceList().IndexOf(dt.Columns(k).ColumnName) > -1, 0, dt.Rows(j).Item(k))
                                    End If
                                Else
                                    worksheet.Cells(row + start, col(k)) = IIf(IsNumeric(dt.Rows(j).Item(k)), "'" & dt.Rows(j).Item(k), Convert.ToString(dt.Rows(j).Item(k)))
                                End If
                            End If
                        End If
                    Next
                Next
            Next
            ' After the loop, i equals idlist.Count, so this tests LastRow <= idlist.Count. For
            ' example, LastRow 3 with 3 ids gives 0, and the spare row left at `row` is deleted
            ' across columns 1 to 255.
            If LastRow - i < 1 Then
                worksheet.Range(worksheet.Cells(row + start - 1, 1), worksheet.Cells(row + start - 1, 255)).Delete(Excel.XlDirection.xlUp)
            End If

        Catch ex As Exception
            ' Errors are only reported. Rows already inserted and written stay in the sheet.
            MsgBox(ex.Message & "| fillExcelForhave")
        End Try
    End Sub

End Class
