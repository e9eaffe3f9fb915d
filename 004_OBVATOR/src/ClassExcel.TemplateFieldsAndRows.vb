' Fills Excel worksheets from database query results, laid out by templates stored in the
' ExcelFormwork and ExcelFormworkDetail tables. GetFormFill reads a template's row items
' (FieldKind 0) and turns each one into a select-list expression, a group-by fragment and a target
' column. It returns these with the template flags in a positional ArrayList, and stores the
' product, count, price and subtotal columns in shared fields. Notagincol later gathers those
' fields so that InsertRow skips those columns when it writes a data row. GetFormTop reads the
' single-value items (FieldKind 1) and passes each one to TopAndBottom, which appends a computed
' value to the cell's existing text. TimeDate must be set before a query-period item is rendered.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports OBVATOR.ModCommon
Imports System.Text
Partial Public Class ClassExcel
    ''' <summary>
    ''' Item names whose position in this list selects the Select Case branch in GetFormFill and
    ''' GetFormTop, so reordering it changes which SQL each template item produces; both methods
    ''' call FillNo just before consulting it.
    ''' </summary>
    Private orderList As New List(Of String)
    ''' <summary>
    ''' Columns returned by GetToothSet for the current template; InsertRow leaves any sheet column
    ''' in this list untouched.
    ''' </summary>
    Private ListProduct As New List(Of Integer)
    ''' <summary>
    ''' Sheet columns of the product name, count, unit price and subtotal items, set by GetFormFill
    ''' only when the matching item is present; zero means unset, and Notagincol ignores zero.
    ''' </summary>
    Private ToothCol As Integer, NumCol As Integer, PriCol As Integer, SubCol As Integer
    ''' <summary>
    ''' Query period text, expected as start and end joined by "—", which TopAndBottom splits and
    ''' reformats for the "null 查询时间段" item.
    ''' </summary>
    Public TimeDate As String


#Region "导出到excel"
    ''' <summary>
    ''' Writes dt to the sheet with column names in row 1 and data from row 2, then adds a total row
    ''' summing the last column. Example: 3 rows by 4 columns puts data in rows 2–4 and the total in
    ''' row 5, column 4.
    ''' </summary>
    Private Sub SummarySheet(ByVal worksheet As Excel.Worksheet, ByVal dt As DataTable)
        Dim RowI As Integer
        Dim ColI As Integer
        Dim sub2 As Double = 0

        worksheet.Name = "汇总"
        For ColI = 0 To dt.Columns.Count - 1
            worksheet.Cells(1, ColI + 1) = dt.Columns(ColI).ColumnName
        Next


        For RowI = 0 To dt.Rows.Count - 1
            For ColI = 0 To dt.Columns.Count - 1
                worksheet.Cells(RowI + 2, ColI + 1) = dt.Rows(RowI)(ColI)
            Next
            ' The running total always comes from the last column of dt, whatever its name.
            sub2 = sub2 + dt.Rows(RowI)(dt.Columns.Count - 1)
        Next

        ' After the loop RowI equals dt.Rows.Count, so RowI + 2 is the row just below the last
        ' data row (row 2 when dt is empty).
        worksheet.Cells(RowI + 2, 1) = "合计："
        ' ColI is left at dt.Columns.Count by the column loops, so the sum lands under the last
        ' column.
        worksheet.Cells(RowI + 2, ColI) = sub2
        ' Covers the full written block, from the header cell at 1,1 to the total row and last
        ' column.
        SetColKind(-1, worksheet, 1, 1, RowI + 2, ColI)
    End Sub


    ''' <summary>
    ''' Opens a new workbook based on the template file mbname in the application's startup folder
    ''' and returns its first sheet; on any failure it closes Excel, shows the error and returns
    ''' Nothing.
    ''' </summary>
    Private Function OpenXls(ByVal mbname As String) As Excel.Worksheet
        Dim xlApp As Excel.ApplicationClass = Nothing
        Try


            xlApp = New Excel.ApplicationClass
            ' The template path is built as StartupPath\mbname, so mbname is a file name relative
            ' to the executable's folder.
            Dim xlBook As Excel.Workbook = xlApp.Workbooks.Add("" & Application.StartupPath & "\" & mbname & "")
            Dim worksheet As Excel.Worksheet = DirectCast(xlBook.Worksheets(1), Excel.Worksheet)
            ' The Excel window is shown to the user and is not closed here; the returned sheet
            ' stays tied to this running instance.
            xlApp.Visible = True '将表格显示出来
            Return worksheet
        Catch ex As Exception
            ' Only quits if the Excel instance was created before the error, so a failure in the
            ' constructor itself has nothing to close.
            If xlApp IsNot Nothing Then xlApp.Quit()
            MsgBox(ex.Message & "| OpenXls")
        End Try
    End Function

    ''' <summary>
    ''' Builds the row query pieces for template mbid and returns them by position: 0 row of the
    ''' last item, 1 target columns, 2 select list, 3 tposkind, 4 group-by fragment, 5 three-part
    ''' field, 6 ForeignToothkind, 7 LostFee, 8 IsUsa, 9 ToothKind, 10 IsUl, 11 "mbid-timestyle", 12
    ''' precious flag, 13 product column. Callers read items by index, so the order must not change.
    ''' It returns Nothing when no select columns result or on error.
    ''' </summary>
    Private Function GetFormFill(ByVal mbid As Integer) As ArrayList
        Try
            Dim lst As New ArrayList
            Dim m As Integer
            Dim n As Integer, y As Integer
            Dim lstCol As New List(Of Integer)
            Dim dt As New DataTable
            Dim tposKind As Integer
            Dim strc As String, sqlplus As String, Field As String = "", ForeignToothkind As Integer = 0, LostFee As Integer = 0, ToothKind As Integer = 0, IsUsa As Integer = 0
            Dim firstT As String = "", secendT As String = "", Field1 As String, TimeS As Integer = 0, IsUl As Integer = 0, IsZg As Integer = 0, i As Integer
            ' isnull defaults every flag to 0 when the template column is empty, and the flags
            ' keep their 0 defaults if the template row does not exist.
            strc = "select isnull(ForeignToothkind,0) ForeignToothkind,isnull(LostFee,0) LostFee,isnull(toothkind,0) toothkind,isnull(isusa,0) isusa,isnull(isul,0) isul ,isnull(timestyle,0) timestyle from ExcelFormwork where id=" & mbid & ""
            dt = DataS(strc)
            If dt.Rows.Count > 0 Then
                ForeignToothkind = dt.Rows(0)("ForeignToothkind")
                LostFee = dt.Rows(0)("LostFee")
                ToothKind = dt.Rows(0)("toothkind")
                IsUsa = dt.Rows(0)("isusa")
                IsUl = dt.Rows(0)("isul")
                ' TimeS is 1 only when timestyle is 1; any other value leaves it 0, so item 11
                ' becomes, for example, "12-1" or "12-0" for template 12.
                If CInt(dt.Rows(0)("timestyle")) = 1 Then TimeS = dt.Rows(0)("timestyle")
            End If
            tposKind = GetFirstRecord("select tposkind from excelformwork where id=" & mbid & "", 1, 0)
            ' Row items (FieldKind 0) with their source expression xmdata and position X (row), Y
            ' (column).
            strc = "select xmname,XMdata,X,Y from ExcelFormworkDetail join tb_xm on FieldID=XMID where FID=" & mbid & " and FieldKind=0"
            dt = DataS(strc)
            FillNo()
            sqlplus = ""
            For i = 0 To dt.Rows.Count - 1
                n = dt.Rows(i).Item("x")
                y = dt.Rows(i).Item("Y")
                ' m is the item's position in orderList and chooses the branch below; -1 means the
                ' item's xmdata is used as a plain column expression.
                m = orderList.IndexOf(dt.Rows(i).Item("xmname").ToString)
                ' The product name column is recorded whether or not the name appears in
                ' orderList.
                If dt.Rows(i).Item("xmname").ToString = "产品名称" Then
                    ToothCol = y
                End If
                If dt.Rows(i).Item("xmname").ToString.IndexOf("贵重") > -1 Then IsZg = 1
                ' Each branch appends a select expression ending in a comma to sqlplus and, when
                ' the value must be grouped on, a fragment starting with a comma to Field.
                ' Positions 11, 12, 13, 19 and 28 fall through without adding a select column or a
                ' target column.
                If m > -1 Then
                    Select Case m
                        Case 0
                            sqlplus = sqlplus & "FactureNo,"
                            Field = Field & ",factureno"
                            lstCol.Add(y)
                        Case 1
                            sqlplus = sqlplus & "getdate() printtime,"
                            lstCol.Add(y)
                        Case 2
                            sqlplus = sqlplus & " null 系统操作员 ,"
                            lstCol.Add(y)
                        Case 3
                            ' When ToothKind is 2 the count column is selected as null, yet
                            ' mdetail.toothkind is still added to the group-by list.
                            If ToothKind = 2 Then
                                sqlplus = sqlplus & "null 数量,"
                            Else
                                sqlplus = sqlplus & "count(distinct mdetail.id) num,"
                            End If
                            Field = Field & ",mdetail.toothkind"
                            lstCol.Add(y)
                            NumCol = y
                        Case 4
                            sqlplus = sqlplus & "cast(sum(mdetail.price) as float ) samllsub,"
                            ' The check keeps mdetail.toothkind from being added a second time
                            ' when an earlier branch already put it in the group-by list.
                            If Field.IndexOf("mdetail.toothkind") < 0 Then
                                Field = Field & ",mdetail.toothkind"
                            End If
                            lstCol.Add(y)
                            SubCol = y
                        Case 5
                            sqlplus = sqlplus & "mechanic.priced 合计,"
                            Field = Field & ",mechanic.priced "
                            lstCol.Add(y)
                        Case 6
                            sqlplus = sqlplus & " cast ( SUM(mdetail.Price)/COUNT(distinct MDetail.ID)  as float )pri,"
                            Field = Field & ",mdetail.toothkind"
                            lstCol.Add(y)
                            PriCol = y
                        Case 7
                            sqlplus = sqlplus & "null 牙位,"
                            lstCol.Add(y)
                        Case 8
                            sqlplus = sqlplus & "null 牙位合计,"
                            lstCol.Add(y)
                        Case 9
                            sqlplus = sqlplus & "null 大写金额,"
                            lstCol.Add(y)
                        Case 10
                            sqlplus = sqlplus & " doctor.remark,"
                            Field = Field & ",doctor.remark"
                            lstCol.Add(y)
                        Case 14
                            sqlplus = sqlplus & " cast(Mechanic.Instruction as varchar(100)) Instruction,"
                            Field = Field & ",cast(Mechanic.Instruction as varchar(100)) "
                            lstCol.Add(y)
                        Case 15
                            sqlplus = sqlplus & " null 质检工号,"
                            lstCol.Add(y)
                        Case 16
                            sqlplus = sqlplus & "null 序号,"
                            lstCol.Add(y)
                        Case 17
                            ' Finished orders (Finished 1 or 5) show an empty step; otherwise the
                            ' latest MProcedure row for the order supplies it, which needs
                            ' mechanic.id and finished in the group-by list.
                            sqlplus = sqlplus & " ( case when isnull(mechanic.Finished,0) in(1,5) then '' else (select top 1 DProcedure from MProcedure where MProcedure.MID=mechanic.id order by ID DESC) end ) 工序,"
                            Field = Field & " ,mechanic.id,mechanic.finished"
                            lstCol.Add(y)
                        Case 18
                            sqlplus = sqlplus & "null 随单附件,"
                            lstCol.Add(y)
                        Case 20
                            sqlplus = sqlplus & " ( case when isnull(mechanic.Finished,0) in(1,5) then '' else (select top 1 DName from MProcedure where MProcedure.MID=mechanic.id order by ID DESC) end ) 部门,"
                            Field = Field & " ,mechanic.id,mechanic.finished"
                            lstCol.Add(y)
                        Case 21
                            sqlplus = sqlplus & " cast ( SUM(mdetail.RPrice) as float ) as sumRPrice,"
                            If Field.IndexOf("mdetail.toothkind") < 0 Then
                                Field = Field & ",mdetail.toothkind"
                            End If
                            lstCol.Add(y)
                            SubCol = y
                        Case 22
                            sqlplus = sqlplus & "null 查询时间段,"
                            lstCol.Add(y)
                        Case 23
                            sqlplus = sqlplus & "(select top 1 RegisterNo from PJ where Name =CertificateMaterial.Material) 批准文号,"
                            Field = Field & " ,CertificateMaterial.Material"
                            lstCol.Add(y)
                        Case 24
                            sqlplus = sqlplus & " (select top 1 EName from BookingInLog Where mid =mechanic.id order by id desc) 录单员,"
                            Field = Field & " ,mechanic.id"
                            lstCol.Add(y)
                        Case 25
                            sqlplus = sqlplus & " (Case Mechanic.ReDoKind when 0 then '返修' when 1 then '重做' else ''  end) 外返类别,"
                            Field = Field & " ,mechanic.ReDoKind"
                            lstCol.Add(y)
                        Case 26
                            sqlplus = sqlplus & " (select top 1 (select top 1 FName from dept where Name =DProcedure and isnull(IsExist,0)=0) from MProcedure where MProcedure.MID=mechanic.id order by ID DESC) 当前工序英文,"
                            Field = Field & " ,mechanic.id"
                            lstCol.Add(y)
                        Case 27
                            sqlplus = sqlplus & " ( case when isnull(mechanic.Finished,0) in(1,5) then '' else (select top 1 OTime from MProcedure where MProcedure.MID=mechanic.id order by ID DESC) end ) 工序扫描时间,"
                            Field = Field & " ,mechanic.id,mechanic.finished"
                            lstCol.Add(y)
                        Case 29
                            sqlplus = sqlplus & " (select  top 1 isnull(pv.POtherName,'') POtherName from PValue pv Where pv.hid =Hospital.ID and pv.PID=Product.ID) 医院客户产品别名 ,"
                            If Field.IndexOf("mdetail.toothkind") < 0 Then
                                Field = Field & ",mdetail.toothkind"
                            End If
                            Field = Field & " ,Hospital.ID,Product.ID"
                            lstCol.Add(y)
                    End Select
                Else
                    ' Items that are not in orderList use xmdata as a table.column expression.
                    firstT = dt.Rows(i)("xmdata").ToString
                    ' A three-part xmdata reserves its column in lstCol but adds nothing to the
                    ' select list, and only the last such value is kept in secendT.
                    If dt.Rows(i)("xmdata").ToString.Split(".").Length = 3 Then
                        secendT = dt.Rows(i)("xmdata").ToString
                        lstCol.Add(y)
                    Else
                        ' With ToothKind 1 or 2, MDetail columns are selected as null under the
                        ' item name and kept out of the grouping; other tables are selected and
                        ' grouped on as usual.
                        If ToothKind = 1 Or ToothKind = 2 Then
                            If firstT.Split(".")(0) = "MDetail" Then
                                sqlplus = sqlplus & "null " & dt.Rows(i)("xmname").ToString & ","
                            Else
                                sqlplus = sqlplus & dt.Rows(i)("xmdata").ToString & ","
                                Field = Field & "," & dt.Rows(i)("xmdata").ToString
                            End If
                        Else
                            sqlplus = sqlplus & dt.Rows(i)("xmdata").ToString & ","
                            Field = Field & "," & dt.Rows(i)("xmdata").ToString
                        End If
                        lstCol.Add(y)
                    End If

                End If
            Next

            ' Removes the trailing comma left by the last appended expression.
            If sqlplus.Length > 0 Then
                sqlplus = sqlplus.Remove(sqlplus.Length - 1)
            Else
                ' With no select columns there is nothing to query, so the function returns
                ' Nothing.
                Exit Function
            End If
            ' ListProduct is replaced for each template, so InsertRow skips the columns of the
            ' template read most recently.
            Me.ListProduct.Clear()
            ListProduct = GetToothSet(mbid)

            ' n holds the X of the last detail row processed, not necessarily the smallest row.
            lst.Add(n) '第一个年
            lst.Add(lstCol) '序号
            lst.Add(sqlplus) '查询语句
            lst.Add(tposKind) 'tposkind

            ' Field is a comma-prefixed list such as ",factureno,mdetail.toothkind" and is meant
            ' to follow another group-by column.
            lst.Add(Field)
            lst.Add(secendT)
            lst.Add(ForeignToothkind)
            lst.Add(LostFee)
            lst.Add(IsUsa)
            lst.Add(ToothKind)
            lst.Add(IsUl)
            lst.Add(mbid & "-" & TimeS)
            lst.Add(IsZg)
            lst.Add(ToothCol)

            Return lst
        Catch ex As Exception
            MsgBox(ex.Message & "| GetFormFill")
        End Try
    End Function

    ''' <summary>
    ''' Renders the template's single-value items (FieldKind 1) for the orders in id, placing each
    ''' one at its X row and Y column through TopAndBottom.
    ''' </summary>
    Private Sub GetFormTop(ByVal MBId As Integer, ByVal worksheet As Excel.Worksheet, ByVal id As List(Of Integer))
        Try
            Dim dt As New DataTable, dt2 As DataTable
            Dim tposKind As Integer, strc As String, Field As String = "", PID As String, X, Y As Integer, i, j, a As Integer, ForeignToothKind As Integer = 0
            ' tposkind is read here but not used further in this method; ForeignToothKind decides
            ' whether TopAndBottom prefixes totals with a unit.
            dt2 = DataS("select isnull(tposkind,0) tposkind,isnull(ForeignToothKind,0) ForeignToothKind from ExcelFormwork where id=" & MBId & "")
            If dt2.Rows.Count > 0 Then
                tposKind = dt2.Rows(0)("tposkind")
                ForeignToothKind = dt2.Rows(0)("ForeignToothKind")
            End If
            strc = "select xmname,XMdata,X,Y from ExcelFormworkDetail join tb_xm on FieldID=XMID where FID=" & MBId & " and FieldKind=1"
            dt = DataS(strc)
            FillNo()
            ' A template without single-value items exits without touching the sheet.
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    ' Known names become either a SQL expression or a marker string such as "合计",
                    ' which TopAndBottom matches by its trimmed text.
                    a = orderList.IndexOf(dt.Rows(i).Item("xmname").ToString)
                    If a > -1 Then
                        Select Case a
                            Case 0
                                strc = "FactureNo"
                                Field = " ,factureno"
                            Case 1
                                strc = "getdate() printtime"
                            Case 2
                                strc = " null 系统操作员 "
                            Case 3
                                strc = "count(distinct mdetail.id) num"
                            Case 4
                                strc = "sum(mdetail.price) sumprice "
                            Case 5
                                strc = "合计"
                            Case 6
                                strc = "sum(mdetail.price)/count(distinct mdetail.id) price "
                            Case 7
                                strc = "null 牙位"
                            Case 8
                                strc = "null 牙位合计"
                            Case 9
                                strc = "大写金额"
                            Case 10
                                strc = "doctor.remark "
                                Field = ",doctor.remark"
                            Case 11
                                strc = "产品合计"
                            Case 12
                                strc = "产品大类合计"
                            Case 13
                                strc = "报价合计"
                            Case 18
                                strc = "随单附件"
                            Case 19
                                strc = "订单总数"
                            Case 21
                                strc = "sum(mdetail.Rprice) sumRprice"
                            Case 22
                                strc = "null 查询时间段"
                            Case 23
                                strc = "(select top 1 RegisterNo from PJ where Name =CertificateMaterial.Material) 批准文号"
                                Field = ",CertificateMaterial.Material"
                            Case 24
                                strc = "(select top 1 EName from BookingInLog Where mid =mechanic.id order by id desc) 录单员"
                                Field = Field & ", mechanic.id"
                            Case 25
                                strc = " (Case Mechanic.ReDoKind when 0 then '返修' when 1 then '重做' else ''  end) 外返类别 "
                                Field = Field & ", mechanic.ReDoKind"
                            Case 28
                                strc = "牙齿总数"
                            ' Names in orderList that have no single-value meaning (such as
                            ' positions 14 to 17) are skipped without writing anything.
                            Case Else
                                Continue For
                        End Select
                    Else
                        strc = dt.Rows(i).Item("xmdata").ToString
                        ' SystemSet items are looked up directly by TopAndBottom, so they add no
                        ' grouping column.
                        If Not strc.Split(".")(0) = "SystemSet" Then
                            Field = "," & strc
                        End If
                    End If
                    X = dt.Rows(i).Item("x")
                    Y = dt.Rows(i).Item("y")
                    ' X goes into the row parameter and Y into the col parameter; Field is passed
                    ' as the group-by suffix.
                    TopAndBottom(worksheet, X, Y, strc, id, Field, MBId, ForeignToothKind)
                Next
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message & "| GetFormTop")
        End Try
    End Sub

    ''' <summary>
    ''' Computes one value for a header or footer cell and appends it to the cell's current text, so
    ''' a template label already in the cell is kept as a prefix. Marker names are computed directly
    ''' and jump to WriteCell; other expressions are queried against the first order in idlist.
    ''' </summary>
    Private Sub TopAndBottom(ByVal worksheet As Excel.Worksheet, ByVal row As Integer, ByVal col As Integer, ByVal Field As String, ByVal idlist As List(Of Integer), ByVal group As String, ByVal FID As Integer, ByVal ForeInt As Integer)
        Try
            Dim sql As String = "", str As String = "", result As String = "", dt As New DataTable, a As Integer
            ' A "SystemSet.kind.column" item becomes a lookup of that column for that kind, for
            ' example "SystemSet.A.B" gives "select B from systemset where kind='A'".
            If Field.Split(".")(0) = "SystemSet" Then
                sql = "select " & Field.Split(".")(2) & " from  systemset where kind='" & Field.Split(".")(1) & "'"
            Else
                Select Case Field.Trim
                    Case "合计"
                        ' When ForeInt is 1 the total is prefixed with the unit obtained for the
                        ' first order in idlist.
                        str = IIf(ForeInt = 1, getForiUnit(idlist(0)), "") & SpCount("", idListStr(idlist))
                        ' The GoTo skips the query and the date formatting below, which apply only
                        ' to queried values.
                        GoTo WriteCell
                    Case "大写金额"
                        str = DxMoney(SpCount("", idListStr(idlist)))
                        GoTo WriteCell
                    Case "报价合计"
                        str = IIf(ForeInt = 1, getForiUnit(idlist(0)), "") & Bjheji(idListStr(idlist))
                        GoTo WriteCell
                    Case "产品合计"
                        ' Product totals span several rows, so TCountForhave writes them from the
                        ' row below the item and the method exits without appending to the item's
                        ' cell.
                        dt = ToothkindCount(idListStr(idlist))
                        TCountForhave(dt, row + 1, col, worksheet)
                        Exit Sub
                    Case "产品大类合计"
                        dt = ToothKindDlcount(idListStr(idlist))
                        TCountForhave(dt, row + 1, col, worksheet)
                        Exit Sub
                    Case "订单总数"
                        a = idlist.Count
                        str = a.ToString
                        GoTo WriteCell
                    Case "牙齿总数"
                        str = ToothKindAllCount(idListStr(idlist))
                        GoTo WriteCell
                    Case "null 系统操作员"
                        str = gUserName
                        GoTo WriteCell
                    Case "null 查询时间段"
                        ' Without "—" in TimeDate, str stays empty and the cell keeps its original
                        ' text.
                        If TimeDate.IndexOf("—") > -1 Then
                            str = TimeDate.Substring(0, TimeDate.IndexOf("—"))
                            sql = TimeDate.Substring(TimeDate.IndexOf("—") + 1)
                            str = TimeStyleStr(getTimeStyle(Field, FID, 1), str)
                            sql = TimeStyleStr(getTimeStyle(Field, FID, 1), sql)
                            str = str & "—" & sql
                        End If
                        GoTo WriteCell
                    Case Else
                        ' Only the first order in idlist is queried; the group suffix starts with
                        ' a comma (or is empty), so it extends "group by toothkind".
                        sql = "select " & Field & " from mechanic left join mdetail on mechanic.id=mdetail.mid left join hospital on mechanic.hname=hospital.name left join  doctor on hospital.id=doctor.hid and doctor.name=mechanic.dname  left join product on mdetail.toothkind=product.name  left join mannex on mannex.mid=mechanic.id  left join senddetail on senddetail.mid=mechanic.id  left join sendinfo on senddetail.siid = sendinfo.id  where mechanic.id=" & idlist(0) & " group by toothkind " & group & ""
                End Select
            End If
            result = GetFirstRecord(sql, 0, 0)

            ' Any item whose text contains "date" or "time" is treated as a date and reformatted
            ' with that field's style from the template.
            If Field.ToLower.IndexOf("date") >= 0 Or Field.ToLower.IndexOf("time") >= 0 Then
                If Not result = "" Then
                    ' Strips an alias prefix and then a table prefix to get the bare field name,
                    ' for example "getdate() printtime" becomes "printtime" and "mechanic.indate"
                    ' becomes "indate".
                    If Field.IndexOf(" ") > -1 Then
                        Field = Field.Substring(Field.IndexOf(" ") + 1)
                    End If
                    If Field.IndexOf(".") > -1 Then
                        Field = Field.Substring(Field.IndexOf(".") + 1)
                    End If
                    result = TimeStyleStr(getTimeStyle(Field, FID, 1), result)
                End If
            End If

            str = result
' Every path that reaches this point appends str to the cell's displayed text, not its underlying
' value.
WriteCell:
            worksheet.Cells(row, col) = worksheet.Range(worksheet.Cells(row, col), worksheet.Cells(row, col)).Text + str
        Catch ex As Exception
            MsgBox(ex.Message & "| TopAndBottom")
        End Try
    End Sub

    ''' <summary>
    ''' Collects the product, subtotal, count and price columns that have been set (non-zero) so
    ''' that InsertRow leaves them alone.
    ''' </summary>
    Private Sub Notagincol(ByRef lstNot As ArrayList)
        lstNot.Clear()
        If Not ToothCol = 0 Then lstNot.Add(ToothCol)
        If Not SubCol = 0 Then lstNot.Add(SubCol)
        If Not NumCol = 0 Then lstNot.Add(NumCol)
        If Not PriCol = 0 Then lstNot.Add(PriCol)
    End Sub

    ''' <summary>
    ''' Writes row j of dt to sheet row row + rS, placing column k at sheet column col(k). Because k
    ''' indexes both dt and col, the query's column order must match col, and a skipped "fname"
    ''' column still uses its slot.
    ''' </summary>
    Private Sub InsertRow(ByVal dt As DataTable, ByVal row As Integer, ByVal rS As Integer, ByVal i As Integer, ByVal j As Integer, ByVal col As List(Of Integer), ByVal lstNot As ArrayList, ByVal Fid As Integer, ByVal MID As Integer, ByVal Worksheet As Excel.Worksheet)
        ' Columns with these names are never written here, whatever their target column.
        Dim k As Integer = 0, lst As New ArrayList
        lst.Add("Toothkind")
        lst.Add("产品名称")
        lst.Add("牙位")
        lst.Add("牙位合计")
        For k = 0 To dt.Columns.Count - 1
            If dt.Columns(k).ColumnName = "fname" Then Continue For
            ' A column is written only when its target is not a product column from ListProduct,
            ' not one of the columns from Notagincol, and its name is not in lst.
            If ListProduct.IndexOf(col(k)) < 0 And lstNot.IndexOf(col(k)) < 0 And lst.IndexOf(dt.Columns(k).ColumnName) < 0 Then
                If dt.Columns(k).ColumnName = "序号" Then
                    ' The sequence number counts down from LastRow, for example LastRow 10 and i 3
                    ' give 7.
                    Worksheet.Cells(row + rS, col(k)) = LastRow - i
                ElseIf dt.Columns(k).ColumnName = "SendKind" Then
                    Worksheet.Cells(row + rS, col(k)) = PrintKind(System.Convert.ToInt16(dt.Rows(j)("SendKind")))
                ElseIf dt.Columns(k).ColumnName = "随单附件" Then
                    Worksheet.Cells(row + rS, col(k)) = Manexx(MID)
                ElseIf String.Equals(dt.Columns(k).ColumnName, "FactureNo", StringComparison.InvariantCultureIgnoreCase) Then
                    ' Setting the cell to text format ("@") before writing keeps the invoice
                    ' number exactly as stored, so a numeric-looking number is not converted.
                    Worksheet.Range(Worksheet.Cells(row + rS, col(k)), Worksheet.Cells(row + rS, col(k))).NumberFormatLocal = "@"
                    Worksheet.Cells(row + rS, col(k)) = Convert.ToString(dt.Rows(j)(k))
                ElseIf dt.Columns(k).ColumnName = "颜色" Then
                    Worksheet.Cells(row + rS, col(k)) = GetToothkindColor(MID, dt.Rows(j)(k))
                ElseIf dt.Columns(k).ColumnName.ToLower.IndexOf("date") >= 0 Or dt.Columns(k).ColumnName.ToLower.IndexOf("time") >= 0 Then
                    Worksheet.Range(Worksheet.Cells(row + rS, col(k)), Worksheet.Cells(row + rS, col(k))).NumberFormatLocal = "@"
                    If Not IsNothing(dt.Rows(j)(k)) And Not IsDBNull(dt.Rows(j)(k)) Then Worksheet.Cells(row + rS, col(k)) = TimeStyleStr(getTimeStyle(dt.Columns(k).ColumnName, Fid, 0), dt.Rows(j)(k))
                Else
                    Worksheet.Cells(row + rS, col(k)) = Convert.ToString(dt.Rows(j)(k))
                End If
            End If
        Next
    End Sub


#End Region


End Class
