Imports System.IO
Imports Microsoft.Office.Interop
Partial Public Class ClassExcel
#Region "属性和变量"
#End Region

#Region "Excel操作"
    '更新合计
    Private Sub NewFforBottom(ByVal worksheet As Excel.Worksheet, ByVal idlist As List(Of Int32), ByVal row As Integer, ByVal isPrice As Boolean, ByVal Isbottom As Integer)
        Try
            Dim j As Integer = 0
            Dim dtTemp As New DataTable
            Dim Temp As String = ""
            Dim strNewbom As String = ""
            ' SpCount adds up Sub over every order in idlist, so Temp holds the order total.
            ' idListStr throws on an empty list, and the Catch below turns that into a message.
            Temp = SpCount("", idListStr(idlist)) '数量
            ' Without prices the total is forced to "0", so both the text total and the amount
            ' written in words come out as zero.
            If isPrice = False Then
                Temp = "0"
            End If
            ' Isbottom is read as three on/off digits. The first digit writes the totals, the
            ' second the product detail and the third the product-kind summary. Example: 101
            ' becomes "101", which writes the totals and the kind summary but no detail. 11
            ' becomes "011", which writes no totals but both summaries.
            strNewbom = String.Format("{0:000}", Isbottom)
            If strNewbom.Substring(0, 1) = "1" Then

                ' The total amount and the order count go on two lines: row and row + 1. The
                ' written-out amount goes in column 3 of the first line.
                worksheet.Cells(row, 1) = "订单金额合计:" + Temp
                Temp = DxMoney(Temp) '金额
                worksheet.Cells(row, 3) = Temp '金额设置到Excel模板中
                worksheet.Cells(row + 1, 1) = "订单总数：" + idlist.Count.ToString '数量
            End If

            ' The third digit is checked before the second because this block moves row down.
            ' Example: row 10 and three product kinds give a row of 14 for the detail block.
            If strNewbom.Substring(2, 1) = "1" Then
                dtTemp = ToothKindDlcount(idListStr(idlist))
                toothkindSum(dtTemp, row + 2, 1, worksheet, "产品大类名称") '产品种类合计
                ' The added 1 leaves one row beyond the kind rows, so the detail block below can
                ' anchor relative to the new row.
                row = row + dtTemp.Rows.Count + 1
            End If

            If strNewbom.Substring(1, 1) = "1" Then
                dtTemp = ToothkindCount(idListStr(idlist))
                ' When listToothkind has entries, the detail uses the other toothkindSum overload
                ' at row - 1. Otherwise it starts two rows below with the "产品名称" header, as the
                ' kind summary does.
                If listToothkind.Count > 0 Then
                    toothkindSum(dtTemp, row - 1, worksheet) '产品明细
                Else
                    toothkindSum(dtTemp, row + 2, 1, worksheet, "产品名称") '产品种类合计
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message + "| NewFforBottom")
        End Try
    End Sub

    ''' <summary>
    ''' Every outer edge and both inner grids are set to continuous lines, so a multi-cell range
    ''' gets a full grid.
    ''' </summary>
    Private Sub Drawline(ByVal range As Excel.Range)
        range.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        range.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        range.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        range.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        range.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlContinuous
        range.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous
    End Sub

    ''' <summary>
    ''' kind must be 0, 1 or 2, giving 医院, 地区 or 业务员. Any other value throws an index-out-of-range
    ''' exception.
    ''' </summary>
    Private Function PrintKind(ByVal kind As Integer) As String
        Dim Kindtemp() As String = {"医院", "地区", "业务员"}
        Return Kindtemp(kind)
    End Function


    ''' <summary>
    ''' Each comma-separated sort term has its direction flipped. A term without DESC gets " DESC".
    ''' A term with DESC loses it and keeps its spaces. Example: "CoverName, Mid DESC" becomes
    ''' "CoverName DESC, Mid ".
    ''' </summary>
    Private Function DescOrder(ByVal Order As String) As String
        '排序
        'order 格式:  CoverName, Mid DESC 
        Dim idlistAry() As String = Order.Split(",")
        Dim s As String = ""
        Dim i As Integer = 0
        Dim strOrder As String = ""
        For i = 0 To idlistAry.Length - 1
            s = idlistAry(i)
            ' IndexOf is case-sensitive, so only the upper-case word DESC counts as descending.
            If s.IndexOf("DESC") < 0 Then
                s = s & " DESC"
            Else
                s = s.Replace("DESC", "")
            End If
            If strOrder = "" Then
                strOrder = s
            Else
                strOrder &= "," & s
            End If
        Next
        Return strOrder
    End Function

    ''' <summary>
    ''' 导出Excel事件
    ''' </summary>
    ''' <param name="MBid"></param>
    ''' <param name="idlist"></param>
    ''' <param name="isPrice"></param>
    ''' <remarks></remarks>
    Public Sub CreateFile(ByVal MBid As Integer, ByVal idlist As List(Of Int32), ByVal isPrice As Boolean, OrderBy As String)
        ' An Excel instance is started for each call. It stays hidden while sheets are filled and
        ' is shown at the end. On error it is quit in the Catch.
        Dim workbook As Excel.Workbook
        Dim Common As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim custSheet As Excel.Worksheet
        Try
            Dim Fdetaillist As ArrayList = New ArrayList '明细信息
            Dim fbyte() As Byte
            Dim dtTemp As DataTable = New DataTable
            Dim strFileName As String
            Dim fs As FileStream
            Dim IsGroup As Integer = 0  '是否分页
            Dim Fkindnum As Integer = 0  '分类
            Dim IsPriceZero As Integer = 0  '价格零显示空白
            Dim IsMergeRow As Integer = 0   '行合并，相同的不显示
            Dim IsNotShowMaterial As Integer = 0    '材料不显示
            Dim IsHaveLine As Integer = 0 '有病例号服务
            Dim strsql As String
            Dim ToothKind As Integer '分类
            Dim workSheet As Excel.Worksheet
            ' The Isnull defaults make every option flag 0 when the template leaves it unset. Only
            ' templates with formworkkind 0 are found.
            strsql = "select FormworkFile,FormworkName,Isnull(FKind,0) FKind,Isnull(IsGroup,0) IsGroup, " +
                     "Isnull(IsPriceZero,0) IsPriceZero,Isnull(IsMergeRow,0) IsMergeRow," +
                     "Isnull(IsNotShowMaterial,0) IsNotShowMaterial  ,isnull(ToothKind,0) ToothKind,ISNULL(IsHaveLine,0) IsHaveLine  from ExcelFormwork " +
                     " where ID=" & MBid & " and formworkkind=0"
            dtTemp = DataS(strsql)
            If dtTemp.Rows.Count > 0 Then
                ' Column 0 holds the template workbook bytes, and column 1 gives the file name
                ' without its extension.
                fbyte = dtTemp.Rows(0)(0)
                strFileName = dtTemp.Rows(0)(1).ToString + ".xls"
                Fkindnum = dtTemp.Rows(0)(2)    '分类
                IsGroup = dtTemp.Rows(0)("IsGroup")
                IsPriceZero = dtTemp.Rows(0)("IsPriceZero")
                IsMergeRow = dtTemp.Rows(0)("IsMergeRow")
                IsNotShowMaterial = dtTemp.Rows(0)("IsNotShowMaterial")
                IsHaveLine = dtTemp.Rows(0)("IsHaveLine")
                ' FileInfo.Create truncates any file of the same name in the startup folder, so
                ' each export rewrites the template from the database.
                Dim Fx As FileInfo = New FileInfo(Application.StartupPath & "\" & strFileName)
                fs = Fx.Create()
                fs.Write(fbyte, 0, fbyte.Length)
                fs.Close()
                showMSG("文件创建成功,准备导出", msgStyle.sysOK)
                ' Workbooks.Add with a path opens a new unsaved workbook based on that file, so
                ' the template on disk stays unchanged.
                workbook = Common.Workbooks.Add(Application.StartupPath & "\" & strFileName) '创建文件
                workSheet = workbook.Worksheets(1) '指定编辑第一张表
                Common.Visible = False

                '客户信息处理
                Dim dtCust As DataTable = New DataTable
                Dim custCount As Integer = 0 : Dim custi As Integer = 0
                Dim idCustlist As List(Of Int32) = New List(Of Int32)
                Dim pb As New ProgressBar()
                ' LastRow starts as the total order count. Cases 1 and 2 reset it for each
                ' customer, and cases 3 and 4 count it down as groups are written.
                LastRow = idlist.Count
                Dim strToothKind = "toothkind"
                Dim strLeftToothKind = "toothkind"
                ' Fkindnum picks the layout. 0 is one sheet. 1 is one sheet per hospital. 2 is one
                ' sheet per hospital and doctor. 3 puts hospital groups on one sheet, and 4 puts
                ' hospital-and-doctor groups on one sheet.
                Select Case Fkindnum
                    Case 0
                        Fdetaillist = GetFormFill(MBid) '获取明细信息
                        pb = Progress(3, True, Nothing)
                        If Fdetaillist(9) = 1 Then
                            ' IsHaveLine serves as the header row number here. When the template
                            ' already has text at that row and the column in Fdetaillist(13), that
                            ' cell is handed to ReadExcelCellToothKind, and no columns are built
                            ' from the query.
                            If workSheet.Cells(IsHaveLine, Fdetaillist(13)).text <> "" Then
                                ReadExcelCellToothKind(workSheet, IsHaveLine, Fdetaillist(13))
                            Else
                                ' When Fdetaillist(2) mentions 产品别名, the query groups by alias and
                                ' product name. It selects the alias where one exists, and the
                                ' product name otherwise.
                                If Fdetaillist(2).ToString.IndexOf("产品别名") > -1 Then   '产品按别名显示
                                    strToothKind = "OtherName,toothkind"
                                    strLeftToothKind = "(Case when isnull(OtherName,'')='' then toothkind else OtherName end )"
                                End If
                                If Fdetaillist(9) = 1 Then
                                    ' Each distinct product name is listed, replaced by the
                                    ' CountryP FName when the hospital's country has a mapping for
                                    ' that product.
                                    strsql = " select distinct case when Isnull(FName,'')='' then ToothKind else FName end " +
                                        " from mechanic m join mdetail md on m.id=md.mid join hospital h " +
                                         " on m.hname=h.Name left join CountryP cp on h.HCountry=cp.CName and md.Toothkind=cp.PName" +
                                        " where md.mid in (" + idListStr(idlist) + ") "
                                Else
                                    ' Grouping by product kind and ordering by kind first keeps
                                    ' the generated columns together by kind.
                                    strsql = "select " + strLeftToothKind + " from mdetail md  left join product on product.name = md.toothkind where mid in (" & idListStr(idlist) & ") group by " & strToothKind & ",kind  order by kind, " & strToothKind
                                End If
                                dtTemp = DataS(strsql) '产品别名查询指定列顺序
                                FillT(dtTemp) '按toothkind建D列开始
                                ' GetMaterial runs after FillT, as its own comment requires, and
                                ' before setToothKindcol writes the headers.
                                GetMaterial(idListStr(idlist)) '刷新材料，有存在修改过材料，不存在，添加材料。必须跟在FillT函数后。材料多的话卡
                                pb = Progress(3, True, Nothing)
                                setToothKindcol(workSheet, IsHaveLine, Fdetaillist(13)) '按toothkind建列，从产品名称列开始
                                pb = Progress(3, False, pb)
                            End If
                            fillExcelForhave(workSheet, Fdetaillist(0), Fdetaillist(1), Fdetaillist(2), idlist, Fdetaillist(3),
                                        Fdetaillist(4), Fdetaillist(5), isPrice, Fdetaillist(6), Fdetaillist(7),
                                        Fdetaillist(8), Fdetaillist(9), Fdetaillist(10), Fdetaillist(11), Fdetaillist(12),
                                         IsPriceZero, IsMergeRow, IsNotShowMaterial)
                            pb = Progress(3, False, pb)
                            ' The progress form is closed only if the user has not already closed
                            ' it.
                            If pb.FindForm.IsDisposed = False Then
                                pb.FindForm.Close()
                            End If
                        Else
                            ' Without the Fdetaillist(9) layout, GetFormTop fills the header area
                            ' from the template before the rows are written.
                            GetFormTop(MBid, workSheet, idlist) '获取明细信息
                            pb = Progress(3, False, pb)
                            fillExcelForhave(workSheet, Fdetaillist(0), Fdetaillist(1), Fdetaillist(2), idlist, Fdetaillist(3),
                                        Fdetaillist(4), Fdetaillist(5), isPrice, Fdetaillist(6), Fdetaillist(7),
                                        Fdetaillist(8), Fdetaillist(9), Fdetaillist(10), Fdetaillist(11), Fdetaillist(12),
                                         IsPriceZero, IsMergeRow, IsNotShowMaterial)
                            pb = Progress(3, False, pb)
                            If pb.FindForm.IsDisposed = False Then
                                pb.FindForm.Close()
                            End If
                        End If
                    Case 1 '客户
                        Fdetaillist = GetFormFill(MBid) '获取明细信息
                        ' This query gives one row per hospital, with its code, salesman and
                        ' summed Sub. It drives both the sheet loop and the optional summary
                        ' sheet.
                        strsql = "select (select top 1 Isnull(NameCode,'') from hospital Where Name=HName) '医院编码', " +
                                        "HName '医院',(select top 1 Isnull(Salesman,'') from hospital Where Name=HName) '业务员',sum(sub) '金额' " +
                                        " from Mechanic where ID in (" +
                                        idListStr(idlist) + ") Group by HName order by HName"
                        dtCust = DataS(strsql)
                        ' The bar is created once here. Each later call passes it back in.
                        pb = Progress(dtCust.Rows.Count - 1, True, Nothing)
                        For custi = 0 To dtCust.Rows.Count - 1
                            ' OrderBy is appended straight after the closing quote, so it must be
                            ' empty or start with its own space.
                            strsql = "select ID from Mechanic where ID in (" + idListStr(idlist) + ")" +
                                " and HName='" + dtCust.Rows(custi)("医院").ToString.Replace("'", "''") + "'" + OrderBy
                            dtTemp = DataS(strsql) : idCustlist = New List(Of Int32)
                            ' The IDs are read from last to first, so idCustlist holds the reverse
                            ' of the OrderBy sequence.
                            For iid As Integer = dtTemp.Rows.Count - 1 To 0 Step -1
                                idCustlist.Add(dtTemp.Rows(iid)(0))
                            Next iid
                            LastRow = idCustlist.Count
                            pb = Progress(dtCust.Rows.Count - 1, False, pb)
                            ' The bar is closed on the last customer only. And evaluates both
                            ' sides, so FindForm is called on every pass.
                            If custi = dtCust.Rows.Count - 1 And pb.FindForm.IsDisposed = False Then
                                pb.FindForm.Close()
                            End If
                            ' Copying after sheet 1 always puts the new copy at position 2, so
                            ' sheet 1 stays the untouched template. Earlier customer sheets move
                            ' right, leaving the last customer second.
                            workbook.Worksheets(1).Copy(After:=workbook.Worksheets(1))
                            custSheet = workbook.Worksheets(2)
                            custSheet.Name = NoSchar(dtCust.Rows(custi)("医院编码").ToString + " " + dtCust.Rows(custi)("医院").ToString) '按客户区分不同的表
                            GetFormTop(MBid, custSheet, idCustlist)
                            fillExcelForhave(custSheet, Fdetaillist(0), Fdetaillist(1), Fdetaillist(2), idCustlist, Fdetaillist(3),
                                      Fdetaillist(4), Fdetaillist(5), isPrice, Fdetaillist(6), Fdetaillist(7),
                                      Fdetaillist(8), Fdetaillist(9), Fdetaillist(10), Fdetaillist(11), Fdetaillist(12),
                                       IsPriceZero, IsMergeRow, IsNotShowMaterial)
                        Next
                        ' With IsGroup set to 1, a blank sheet is added at the end and
                        ' SummarySheet fills it from dtCust.
                        If IsGroup = 1 Then
                            custSheet = workbook.Worksheets(workbook.Worksheets.Count)
                            workbook.Worksheets.Add(After:=custSheet)
                            custSheet = workbook.Worksheets(workbook.Worksheets.Count)
                            SummarySheet(custSheet, dtCust)
                        End If

                    Case 2 '客户+医生
                        strsql = "select (select top 1 Isnull(NameCode,'') from hospital Where Name=HName) '医院编码', HName '医院',isnull(DName,'') '医生'," +
                                   "(select top 1 Isnull(Salesman,'') from hospital Where Name=HName) '业务员',sum(sub) '金额' " +
                                   " from Mechanic where ID in (" + idListStr(idlist) + ") Group by HName,DName  order by HName,DName "
                        dtCust = DataS(strsql)
                        pb = Progress(dtCust.Rows.Count - 1, True, Nothing)
                        Fdetaillist = GetFormFill(MBid) '获取明细信息
                        ' With n customer rows, n - 1 copies of the still-empty sheet 1 are made,
                        ' so sheets 1 to n exist before any filling. Sheet custi + 1 then belongs
                        ' to customer row custi.
                        For i As Integer = 0 To dtCust.Rows.Count - 2 '2005版本Excel最多保留225页
                            workSheet.Copy(, workSheet)
                        Next
                        For custi = 0 To dtCust.Rows.Count - 1
                            strsql = "select ID from Mechanic where ID in (" + idListStr(idlist) + ")" +
                                    " and HName='" + dtCust.Rows(custi)("医院").ToString.Replace("'", "''") + "' and Dname='" + dtCust.Rows(custi)("医生").ToString.Replace("'", "''") + "'" + OrderBy
                            dtTemp = DataS(strsql) : idCustlist = New List(Of Int32)
                            For iid As Integer = dtTemp.Rows.Count - 1 To 0 Step -1
                                idCustlist.Add(dtTemp.Rows(iid)(0))
                            Next iid
                            LastRow = idCustlist.Count
                            pb = Progress(dtCust.Rows.Count - 1, False, pb)
                            If custi = dtCust.Rows.Count - 1 And pb.FindForm.IsDisposed = False Then
                                pb.FindForm.Close()
                            End If
                            custSheet = workbook.Worksheets(custi + 1)    '按不同客户写入不同的表中
                            ' When there is no doctor name, the row index is appended instead, so
                            ' two sheets of one hospital do not get the same name.
                            If dtCust.Rows(custi)("医生").ToString = "" Then
                                custSheet.Name = NoSchar(dtCust.Rows(custi)("医院").ToString + "(" + custi.ToString + ")")
                            Else
                                custSheet.Name = NoSchar(dtCust.Rows(custi)("医院").ToString + "·" + dtCust.Rows(custi)("医生").ToString)
                            End If
                            GetFormTop(MBid, custSheet, idCustlist)
                            fillExcelForhave(custSheet, Fdetaillist(0), Fdetaillist(1), Fdetaillist(2), idCustlist, Fdetaillist(3),
                                        Fdetaillist(4), Fdetaillist(5), isPrice, Fdetaillist(6), Fdetaillist(7),
                                        Fdetaillist(8), Fdetaillist(9), Fdetaillist(10), Fdetaillist(11), Fdetaillist(12),
                                         IsPriceZero, IsMergeRow, IsNotShowMaterial)

                        Next
                        If IsGroup = 1 Then
                            custSheet = workbook.Worksheets(workbook.Worksheets.Count)
                            workbook.Worksheets.Add(After:=custSheet)
                            custSheet = workbook.Worksheets(workbook.Worksheets.Count)
                            SummarySheet(custSheet, dtCust)
                        End If
                    Case 3 '客户合并
                        Fdetaillist = GetFormFill(MBid) '获取明细信息
                        strsql = "select  HName,sum(sub) sub from Mechanic where ID in (" + idListStr(idlist) + ") group by HName "
                        dtCust = DataS(strsql)
                        pb = Progress(dtCust.Rows.Count - 1, True, Nothing)
                        ' Cases 3 and 4 write onto the single first sheet. The header is filled
                        ' once for all orders, and each group is then inserted.
                        GetFormTop(MBid, workSheet, idlist) '获取上部明细信息
                        ' Fdetaillist(1) is taken as a list, and its count gives the column that
                        ' holds the subtotal label.
                        Dim RowList As List(Of Int32) = Fdetaillist(1) '获取需要合并的行,客户名称
                        For custi = 0 To dtCust.Rows.Count - 1
                            strsql = "select ID from Mechanic where ID in (" + idListStr(idlist) + ") and HName='" + dtCust.Rows(custi)(0).ToString.Replace("'", "''") + "' " + OrderBy
                            dtTemp = DataS(strsql) : idCustlist = New List(Of Int32)
                            For iid As Integer = dtTemp.Rows.Count - 1 To 0 Step -1
                                idCustlist.Add(dtTemp.Rows(iid)(0))
                            Next iid
                            pb = Progress(dtCust.Rows.Count - 1, False, pb)
                            If custi = dtCust.Rows.Count - 1 And pb.FindForm.IsDisposed = False Then
                                pb.FindForm.Close()
                            End If
                            Dim rowRange As Excel.Range = workSheet.Rows(Fdetaillist(0), System.Reflection.Missing.Value)
                            ' A blank row is inserted at the start row, taking the format of the
                            ' row below. The subtotal label, "name小计:sum", goes one row lower.
                            rowRange.Insert(Excel.XlInsertShiftDirection.xlShiftDown, Excel.XlInsertFormatOrigin.xlFormatFromRightOrBelow)
                            workSheet.Cells(Fdetaillist(0) + 1, RowList.Count) = dtCust.Rows(custi)(0) & "小计:" & dtCust.Rows(custi)(1) '设置文件内容
                            fillExcelForhave(workSheet, Fdetaillist(0), Fdetaillist(1), Fdetaillist(2), idCustlist, Fdetaillist(3),
                                        Fdetaillist(4), Fdetaillist(5), isPrice, Fdetaillist(6), Fdetaillist(7),
                                        Fdetaillist(8), Fdetaillist(9), Fdetaillist(10), Fdetaillist(11), Fdetaillist(12),
                                         IsPriceZero, IsMergeRow, IsNotShowMaterial)
                            ' LastRow counts down by this group's order count. Example: 10 orders
                            ' and a first hospital with 4 leave 6.
                            LastRow = LastRow - dtTemp.Rows.Count '客户合并
                        Next
                    Case 4 '客户+医生合并
                        Fdetaillist = GetFormFill(MBid) '获取明细信息
                        strsql = "select  HName,isnull(DName,'') DName,sum(sub) sub from Mechanic where ID in (" + idListStr(idlist) + ") group by HName,DName Order by HName,DName"
                        dtCust = DataS(strsql)
                        pb = Progress(dtCust.Rows.Count - 1, True, Nothing)
                        GetFormTop(MBid, workSheet, idlist) '获取上部明细信息
                        Dim RowList As List(Of Int32) = Fdetaillist(1) '获取需要合并的行
                        For custi = 0 To dtCust.Rows.Count - 1
                            ' Comparing Isnull(Dname,'') matches the grouping query, so null and
                            ' empty doctor names fall into one group.
                            strsql = "select ID from Mechanic where ID in (" + idListStr(idlist) + ") and HName='" + dtCust.Rows(custi)(0).ToString.Replace("'", "''") + "' " +
                                " and Isnull(Dname,'')='" + dtCust.Rows(custi)(1).ToString.Replace("'", "''") + "'" + OrderBy
                            dtTemp = DataS(strsql) : idCustlist = New List(Of Int32)
                            For iid As Integer = dtTemp.Rows.Count - 1 To 0 Step -1
                                idCustlist.Add(dtTemp.Rows(iid)(0))
                            Next iid
                            pb = Progress(dtCust.Rows.Count - 1, False, pb)
                            If custi = dtCust.Rows.Count - 1 And pb.FindForm.IsDisposed = False Then
                                pb.FindForm.Close()
                            End If
                            Dim rowRange As Excel.Range = workSheet.Rows(Fdetaillist(0), System.Reflection.Missing.Value)
                            rowRange.Insert(Excel.XlInsertShiftDirection.xlShiftDown, Excel.XlInsertFormatOrigin.xlFormatFromRightOrBelow)
                            ' In case 4 the label uses the doctor column and the third column
                            ' holds the sum.
                            workSheet.Cells(Fdetaillist(0) + 1, RowList.Count) = dtCust.Rows(custi)(1) & "小计:" & dtCust.Rows(custi)(2) '设置文件内容
                            fillExcelForhave(workSheet, Fdetaillist(0), Fdetaillist(1), Fdetaillist(2), idCustlist, Fdetaillist(3),
                                        Fdetaillist(4), Fdetaillist(5), isPrice, Fdetaillist(6), Fdetaillist(7),
                                        Fdetaillist(8), Fdetaillist(9), Fdetaillist(10), Fdetaillist(11), Fdetaillist(12),
                                         IsPriceZero, IsMergeRow, IsNotShowMaterial)
                            LastRow = LastRow - dtTemp.Rows.Count
                        Next
                End Select
                ' On success Excel is made visible with the unsaved workbook open, and the
                ' application is not quit here.
                Common.Visible = True
            Else
                ' With no matching template, the hidden Excel instance is quit before the message,
                ' so no process is left running.
                Common.Quit()
                MsgBox("无此模板或模板失效！")
                Exit Sub
            End If

        Catch ex As Exception
            ' On any error the workbook is closed without saving and Excel is quit. The references
            ' are then cleared and a collection is forced, so the released Excel objects can be
            ' freed before the message.
            If workbook IsNot Nothing Then workbook.Close(False)
            Common.Quit()
            workbook = Nothing
            Common = Nothing
            GC.Collect()

            MsgBox(ex.Message + "| CreateFile")
        End Try

    End Sub

    ''' <summary>
    ''' The names in listToothkind are written across one row from col onward. Example: col 5 and
    ''' three names fill columns 5, 6 and 7.
    ''' </summary>
    Private Sub setToothKindcol(ByVal worksheet As Excel.Worksheet, ByVal row As Integer, col As Integer)
        '设置新增的FillT出来的Toothkind列标题
        If listToothkind.Count <= 0 Then
            ' An empty listToothkind leaves the headers as they are.
            Exit Sub
        End If
        For i As Integer = 0 To listToothkind.Count - 1
            worksheet.Cells(row, col + i) = listToothkind(i) '刷新后的toothkind
        Next
    End Sub

#End Region

End Class
