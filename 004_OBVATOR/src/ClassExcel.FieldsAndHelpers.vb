' Shared helpers for a class that fills Excel worksheets from order data. Most helpers build SQL
' text from an order, mechanic or detail id, pass it to DataS or GetFirstRecord, and return a
' scalar, a list or a DataTable. Tooth-position helpers turn position text into one combined
' string or four quadrant strings: TposKind and TposCount produce the parts, EuropetoUSA remaps
' numbers through the Europe array, and Fourkind joins four parts into a lettered string. Top
' writes header row 1 and stores the column numbers of key headers in ToothCol, NumCol, PriCol and
' SubCol. Several methods catch errors, show a message box tagged with the method name, and then
' return Nothing.
Imports System.Data
Imports Excel = Microsoft.Office.Interop.Excel 'excel
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Collections.Generic
Imports Aspose.Cells

Partial Public Class ClassExcel

#Region "全局数据"

    ''' <summary>
    ''' Column keys in a fixed order, refilled by ProductList; the list position of each key is the
    ''' order that is used.
    ''' </summary>
    Private listNumBer As New List(Of String)
    ''' <summary>
    ''' Lookup array searched by EuropetoUSA with Array.IndexOf; the position of a value in this
    ''' array, not the stored value itself, becomes the output tooth number.
    ''' </summary>
    Private Europe() As Integer

#End Region

#Region "全局方法"

    ''' <summary>
    ''' 产品订单数量列排列顺序
    ''' </summary>
    ''' <remarks>当一个产品有2种数量权利时用到</remarks>
    Private Sub ProductList()
        ' Clearing first means repeated calls leave exactly these five keys in this order, with no
        ' duplicates.
        listNumBer.Clear()
        listNumBer.Add("num")
        listNumBer.Add("subpri")
        listNumBer.Add("price")
        listNumBer.Add("合计")
        listNumBer.Add("priced")
    End Sub


    ''' <summary>
    ''' 获取该订单的modeid集合
    ''' </summary>
    ''' <param name="fid"></param>
    ''' <returns></returns>
    ''' <remarks>2015年9月17日10:30:01</remarks>
    Private Function GetToothSet(ByVal fid As Integer) As List(Of Integer)
        Try
            Dim sql As String = ""
            Dim List As New List(Of Integer)
            Dim list2 As List(Of Integer)
            Dim dt As New DataTable
            Dim index As Integer = 0
            list2 = New List(Of Integer)
            ' Collects the Y value of each template detail row for template fid whose field joins
            ' to tb_xm and has FieldKind 0 and ColKind 0.
            sql = "select Y from ExcelFormworkDetail e join tb_xm tm on e.FieldID=tm.XMID  where FieldKind=0 and ColKind =0 and FID=" & fid & " order by FID"
            dt = DataS(sql)
            For index = 0 To dt.Rows.Count - 1
                List.Add(dt.Rows(index).Item("Y"))
            Next
            Return List
        Catch ex As Exception
            MsgBox(ex.Message & "| GetToothSet")
        End Try
    End Function

    ''' <summary>
    ''' 获取医院的损耗费
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks>检查订单是否免工费时用到</remarks>
    Private Function GetLostFee(ByVal id As Integer) As Decimal
        Dim lostfee As Decimal = 0

        ' Looks up LostPercent for the hospital whose Name matches the mechanic's HName; isnull
        ' turns a null percent into 0.00.
        Dim sql As String = "select isnull(LostPercent,0.00) LostPercent from hospital h join Mechanic m on h.Name=m.HName where m.ID =" & id & ""
        ' The sql variable is reused to hold the text of the first cell of the result.
        sql = GetFirstRecord(sql, 0, 0)
        ' Empty text leaves lostfee at 0, so a mechanic with no matching hospital yields a fee of
        ' 0.
        If sql <> "" Then
            lostfee = Convert.ToDecimal(sql)
        End If

        Return lostfee
    End Function

    ''' <summary>
    ''' 是否免工费
    ''' </summary>
    ''' <param name="Mid"></param>
    ''' <returns></returns>
    Private Function IsFree(ByVal Mid As Integer) As Boolean
        Dim sql As String = ""
        sql = "select Sub from mechanic where id=" & Mid & ""
        ' The order counts as labour-free exactly when the Sub value of mechanic row Mid equals 0.
        If GetFirstRecord(sql, 1, 0) = 0 Then '是免工费订单
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' 试戴含牙齿数排列
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <param name="row"></param>
    ''' <param name="col"></param>
    ''' <param name="worksheet"></param>
    ''' <returns></returns>
    ''' <remarks>获取树大小牙数并赋值到excel表格中</remarks>
    Private Function TCountForhave(ByVal dt As DataTable, ByVal row As Integer, ByVal col As Integer, ByVal worksheet As Excel.Worksheet)
        Dim i As Integer = 0

        ' Each pass inserts a row at row-1 and writes at row, which pushes earlier entries down
        ' one row, so the entries end in reverse order; with three data rows, row 2 of dt ends at
        ' row and row 0 ends at row+2.
        For i = 0 To dt.Rows.Count - 1
            Dim Range As Excel.Range
            Range = worksheet.Rows(row - 1)
            ' The inserted row takes its formatting from the row below it.
            Range.Insert(Excel.XlInsertShiftDirection.xlShiftDown, Excel.XlInsertFormatOrigin.xlFormatFromRightOrBelow)

            worksheet.Cells(row, col) = dt.Rows(i)(0).ToString()
            worksheet.Cells(row, col + 1) = dt.Rows(i)(1).ToString()

        Next
    End Function

    ''' <summary>
    ''' 欧洲牙位（Europe:6 4 3 1 1 3 4 6  | 1 2 3 4 5 6 7 8）转换为美国牙位(Text:1 2 3 4 5 6 7 8 | no) 
    ''' </summary>
    ''' <param name="str">要转换的原始数据 ','分隔</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 垂直顺序,牙齿顺序 返回的是固定的排位
    ''' </remarks>
    Private Function EuropetoUSA(ByVal str As String, ByVal k As Integer) As String
        Dim i As Integer = 0

        Dim values() As String

        Dim num As Integer = 0
        Dim vs As String = ""
        Dim V1, V2, V3, V4 As String
        V1 = ""
        V2 = ""
        V3 = ""
        V4 = ""


        ' The input is a comma-separated list. Empty items, such as the item after a trailing
        ' comma, are skipped.
        values = str.Split(",")
        For i = 0 To values.Length - 1
            If values(i) <> "" Then
                ' Gives the position of the value in Europe, or -1 when the value is absent. That
                ' position is the tooth number that is output.
                num = Array.IndexOf(Europe, CInt(values(i)))

                ' Codes 50 and 59 are copied through unchanged and grouped with V2. Codes 60 and
                ' 69 are grouped with V4.
                If values(i) = "50" Or values(i) = "59" Then
                    vs = vs & values(i) & ","
                    V2 = V2 + values(i)
                ElseIf values(i) = "60" Or values(i) = "69" Then
                    vs = vs & values(i) & ","
                    V4 = V4 + values(i)
                Else
                    ' With k=1 the output is a flat list of positions, each followed by a comma.
                    ' For example, values found at positions 3 and 12 give "3,12,".
                    If k = 1 Then
                        vs = vs & num.ToString & ","
                    Else
                        ' Otherwise the positions are split into bands: 1-8 go to V1, 9-16 to V2,
                        ' 17-24 to V4, and above 24 to V3. Position 0 and -1 fall in no band and
                        ' are dropped. The digits within a band are joined with no separator.
                        If num > 0 And num <= 8 Then
                            V1 = V1 + num.ToString
                        End If
                        If num > 8 And num <= 16 Then
                            V2 = V2 + num.ToString
                        End If
                        If num > 16 And num <= 24 Then
                            V4 = V4 + num.ToString
                        End If
                        If num > 24 Then
                            V3 = V3 + num.ToString
                        End If
                    End If
                End If

            End If
        Next

        If k <> 1 Then
            ' The four groups are returned in the order V1, V2, V4, V3. For example, positions 3,
            ' 12 and 30 give "3,12,,30".
            vs = V1 & "," & V2 & "," & V4 & "," & V3 & ""
        End If
        Return vs
    End Function

    ''' <summary>
    ''' 填充订单信息
    ''' </summary>
    Private Sub FillNo()
        ' Refills orderList with a fixed set of label names. The Clear keeps repeated calls from
        ' adding duplicates.
        orderList.Clear()
        orderList.Add("订单编号")
        orderList.Add("打印时间")
        orderList.Add("系统操作员")
        orderList.Add("数量")
        orderList.Add("小计")
        orderList.Add("合计")
        orderList.Add("单价")
        orderList.Add("牙位")
        orderList.Add("牙位合计")
        orderList.Add("大写金额")
        orderList.Add("医生习惯")
        orderList.Add("产品合计")
        orderList.Add("产品大类合计")
        orderList.Add("报价合计")
        orderList.Add("设计要求")
        orderList.Add("质检工号")
        orderList.Add("序号")
        orderList.Add("当前工序")
        orderList.Add("随单附件")
        orderList.Add("订单总数")
        orderList.Add("当前部门")
        orderList.Add("报价小计")
        orderList.Add("查询时间段")
        orderList.Add("材料批准文号")
        orderList.Add("录单员")
        orderList.Add("外返类别")
        orderList.Add("当前工序英文")
        orderList.Add("工序扫描时间")
        orderList.Add("牙齿总数")
        orderList.Add("医院客户产品别名")

    End Sub


    ''' <summary>
    ''' Merges a block that starts at (row, col) and spans columns col to col+ColCount.
    ''' </summary>
    Private Sub merge(ByVal row As Integer, ByVal col As Integer, ByVal count As Integer, ByVal worksheet As Excel.Worksheet, Optional ByVal Kind As Integer = 2, Optional ByVal ColCount As Integer = 0, Optional ByVal MergeRow As Integer = 0)
        Dim yourRange As Excel.Range
        ' When MergeRow is not 0, this formula is the one kept, whatever the value of Kind.
        Dim j As Integer = row + (count * Kind - 1)
        If MergeRow = 0 Then
            ' With Kind=2, each of the count items takes two rows. For example, row=5 and count=3
            ' give j=10, so rows 5-10 are merged. Any other Kind merges only the single row.
            If Kind = 2 Then
                j = row + (count * Kind - 1)
            Else
                j = row
            End If
        End If
        yourRange = worksheet.Range(worksheet.Cells(row, col), worksheet.Cells(j, col + ColCount))
        yourRange.MergeCells = False
        ' Merge(False) joins the whole rectangle into one cell instead of merging each row on its
        ' own.
        yourRange.Merge(False)

    End Sub

    ''' <summary>
    ''' 获取牙位信息
    ''' </summary>
    ''' <param name="kind">国内牙位/美国牙位</param>
    ''' <param name="ID">订单主键</param>
    ''' <param name="toothkind">大中小牙齿分类</param>
    ''' <param name="isUSA"></param>
    ''' <returns></returns>
    ''' <remarks>获取当前产品类型的上牙位，下牙位，单双颌信息</remarks>
    Private Function TposKind(ByVal kind As Integer, ByVal ID As Integer, ByVal toothkind As String, Optional ByVal isUSA As Integer = 0) As List(Of String)
        Try
            Dim targetList As New List(Of String)
            Dim posNum As String = ""
            Dim odt As New DataTable
            ' Doubles single quotes so that toothkind can sit inside the quoted SQL string
            ' argument.
            toothkind = Replace(toothkind, "'", "''")
            Select Case kind
                Case 1
                    posNum = "select dbo.get_Pos(" & ID & ",'" & toothkind & "')"
                Case 2
                    ' The four columns come back in the order A, B, D, C. Fourkind depends on this
                    ' order, reading index 2 as D and index 3 as C.
                    posNum = "select dbo.getPosA(" & ID & ",'" & toothkind & "'),dbo.getPosB(" & ID & ",'" & toothkind & "'), dbo.getPosD(" & ID & ",'" & toothkind & "'),dbo.getPosC(" & ID & ",'" & toothkind & "')"
            End Select
            ' Output in US numbering always uses the single get_Pos query, whatever the value of
            ' kind.
            If isUSA = 1 Then '当输出美牙位的时候
                posNum = "select dbo.get_Pos(" & ID & ",'" & toothkind & "')"
            End If
            odt = DataS(posNum)
            ' Only the first row of the result is read. The list holds one entry per column, or
            ' four entries per column when isUSA=1 and kind is not 1.
            For index = 0 To odt.Columns.Count - 1
                If isUSA = 1 Then
                    Dim str As String = EuropetoUSA(odt.Rows(0)(index).ToString, kind)
                    If kind = 1 Then
                        targetList.Add(str)
                    Else
                        ' EuropetoUSA with kind not 1 always returns four comma-separated groups,
                        ' so indexes 0 to 3 exist.
                        targetList.Add(str.Split(",")(0))
                        targetList.Add(str.Split(",")(1))
                        targetList.Add(str.Split(",")(2))
                        targetList.Add(str.Split(",")(3))
                    End If
                Else
                    targetList.Add(odt.Rows(0)(index).ToString)
                End If

            Next
            Return targetList
        Catch ex As Exception
            MsgBox(ex.Message & "| TposKind")
        End Try
    End Function

    ''' <summary>
    ''' 获取当前产品的牙位排列需求
    ''' </summary>
    ''' <param name="toothpos"></param>
    ''' <returns></returns>
    ''' <remarks>判断当前产品的总共有四个牙位排列部分时，牙位排列如何取</remarks>
    Private Function Fourkind(ByVal toothpos As List(Of String)) As String
        Try
            Dim toothstr As String = ""

            ' Any list whose count is not 4 gives an empty string.
            If toothpos.Count = 4 Then
                If toothpos(0).Trim <> "" Then
                    ' Each non-blank part is added behind its letter. The whole-jaw markers 上颌 and
                    ' 下颌 are added with no letter. For example, {"12","上颌","","3"} gives
                    ' "A12上颌C3".
                    toothstr = toothstr & "A" + toothpos(0)
                End If
                If toothpos(1).Trim <> "" Then
                    If toothpos(1).Trim = "上颌" Then
                        toothstr = toothstr & toothpos(1)
                    Else
                        toothstr = toothstr & "B" + toothpos(1)
                    End If
                End If
                '中
                If toothpos(3).Trim <> "" Then
                    toothstr = toothstr & "C" + toothpos(3)
                End If
                '下
                If toothpos(2).Trim <> "" Then
                    If toothpos(2).Trim = "下颌" Then
                        toothstr = toothstr & toothpos(2)
                    Else
                        toothstr = toothstr & "D" + toothpos(2)
                    End If
                End If

            End If
            Return toothstr
        Catch ex As Exception
            MsgBox(ex.Message & "|Fourkind")
        End Try
    End Function

    ''' <summary>
    ''' 开马牙位排列算法
    ''' </summary>
    ''' <param name="ID"></param>
    ''' <returns></returns>
    ''' <remarks>对应判断用开马牙位的方法计算牙位排列</remarks>
    Private Function TposCount(ByVal ID As Integer, ByVal kind As Integer, Optional ByVal isUSA As Integer = 0) As List(Of String)
        Try
            Dim targetList As New List(Of String)
            Dim v1, v2, v3, v4 As String
            v1 = ""
            v2 = ""
            v3 = ""
            v4 = ""
            Dim NumStr As String = ""
            NumStr = "select dbo.getPos(" & ID & ")" '2015年10月12日11:05:47 调整牙位顺序
            NumStr = GetFirstRecord(NumStr, 0, 0)
            ' Drops the final character, which is expected to be a trailing comma. An empty result
            ' makes Remove throw, and the Catch then reports it.
            NumStr = NumStr.Remove(NumStr.Length - 1)
            Dim Nums() As String = NumStr.Split(",")


            If isUSA = 1 Then '牙位排列
                NumStr = EuropetoUSA(NumStr, kind)
                ' With kind=1 the EuropetoUSA output has no four-group form and is returned whole
                ' further down.
                If kind <> 1 Then
                    v1 = NumStr.Split(",")(0)
                    v2 = NumStr.Split(",")(1)
                    v3 = NumStr.Split(",")(2)
                    v4 = NumStr.Split(",")(3)
                End If
            Else
                For index = 0 To Nums.Length - 1
                    ' The tens digit picks the quadrant and the units digit is added to that
                    ' quadrant's string. For example, "11,12,21,51" gives v1="12" and v2="1上颌".
                    ' Code 5x adds 上颌 to v2, code 6x adds 下颌 to v3, and other tens digits are
                    ' ignored.
                    Select Case CInt(Nums(index)) \ 10
                        Case 1
                            v1 = v1 & (CInt(Nums(index)) Mod 10).ToString
                        Case 2
                            v2 = v2 & (CInt(Nums(index)) Mod 10).ToString
                        Case 3
                            v3 = v3 & (CInt(Nums(index)) Mod 10).ToString
                        Case 4
                            v4 = v4 & (CInt(Nums(index)) Mod 10).ToString
                        Case 5
                            v2 = v2 & "上颌"
                        Case 6
                            v3 = v3 & "下颌"
                    End Select
                Next
            End If

            ' kind=1 returns a single entry: the raw list with its final character dropped, or the
            ' EuropetoUSA output.
            If kind = 1 Then
                targetList.Add(NumStr)
                Return targetList
            End If
            ' The order v1, v2, v3, v4 puts 上颌 at index 1 and 下颌 at index 2, which are the slots
            ' where Fourkind looks for these markers.
            targetList.Add(v1)
            targetList.Add(v2)
            targetList.Add(v3)
            targetList.Add(v4)
            Return targetList
        Catch ex As Exception
            MsgBox(ex.Message & "|TposCount")
        End Try
    End Function

    ''' <summary>
    ''' 获取给定字段的值
    ''' </summary>
    ''' <param name="field">需要获取值的字段</param>
    ''' <param name="id">订单主键</param>
    ''' <returns></returns>
    ''' <remarks>处理多表的通用方法</remarks>
    Private Function FieldValue(ByVal field As String, ByVal id As Integer) As DataTable
        Try
            Dim sql As String = ""
            Dim infoList() As String

            ' The text before the first dot picks the table and the key rule. The remaining parts
            ' give the column to select.
            infoList = field.Split(".")
            ' A field is "table.column", or "SystemSet.kind.column" as in tb_xm.XMdata.
            If infoList.Length = 2 Then
                Select Case infoList(0)
                    '操作员
                    Case "Mechanic"
                        sql = "select " & infoList(1) & " from mechanic where id=" & id & ""
                        '明细表
                    Case "Mdetail"
                        sql = "select " & infoList(1) & " from mdetail where id=" & id & ""
                    Case "Hospital"
                        ' Hospital columns are reached through the mechanic row, matching
                        ' hospital.name to mechanic.hname, so id here is a mechanic id.
                        sql = "select hospital." & infoList(1) & " from mechanic left join hospital on mechanic.hname=hospital.name where mechanic.id=" & id & ""
                        '订单信息表
                    Case "MAnnex"
                        ' MAnnex rows are matched on mid rather than id.
                        sql = "select " & infoList(1) & " from mannex where mid=" & id & ""
                End Select
            End If
            If infoList.Length = 3 Then
                Select Case infoList(0)
                    Case "SystemSet"
                        ' The three-part form ignores id and selects one column from the systemset
                        ' rows of the given kind.
                        sql = "select " & infoList(2) & " from systemset where kind='" & infoList(1) & "'"
                End Select
            End If

            Return DataS(sql)
        Catch ex As Exception
            MsgBox(ex.Message & "|FieldValue")
        End Try
    End Function

    ''' <summary>
    ''' 填充顶部数据,固定
    ''' </summary>
    ''' <param name="worksheet">工作表</param>
    ''' <param name="columsName">列头名称</param>
    ''' <param name="kind">按牙位顺序填充 3 ， 1颌 2国际 1美国</param>
    ''' <param name="Toothkind">判断是否是产品名称，别名  0，1</param>
    Private Sub Top(ByVal worksheet As Excel.Worksheet, ByVal columsName As List(Of String), ByVal kind As Integer, ByVal Toothkind As Integer, ByVal dt As DataTable, ByVal colkind As Decimal)
        Dim colnumber, widnex, index As Integer
        Try
            index = 0
            colnumber = 1
            ' colnumber advances as headers are written. Expanded headers use several columns. For
            ' example, {"订单编号","牙位","数量"} with kind=3 puts 牙位 in columns 2-5 and 数量 in column 6,
            ' so NumCol=6.
            For widnex = 0 To columsName.Count - 1
                If (columsName(widnex) = "产品名称" Or columsName(widnex) = "产品别名") And Toothkind = 1 Then
                    ' With Toothkind=1, a product name or alias header becomes one column for each
                    ' row of dt, followed by one red-filled column for each entry in
                    ' listMatailName.
                    For index = 0 To dt.Rows.Count - 1
                        worksheet.Cells(1, colnumber) = dt.Rows(index)(0).ToString
                        SetColKind(colkind, worksheet, 1, colnumber, 0, 0)
                        colnumber = colnumber + 1
                    Next
                    For index = 0 To listMatailName.Count - 1
                        worksheet.Cells(1, colnumber) = listMatailName(index)
                        worksheet.Range(worksheet.Cells(1, colnumber), worksheet.Cells(1, colnumber)).Interior.Color = RGB(254, 0, 0)
                        SetColKind(colkind, worksheet, 1, colnumber, 0, 0)
                        colnumber = colnumber + 1
                    Next
                Else
                    If (columsName(widnex) = "牙位" Or columsName(widnex) = "牙位合计") And kind = 2 Then
                        ' kind=2 gives each tooth-position header two merged cells. kind=3 gives
                        ' it four quadrant headers.
                        worksheet.Range(worksheet.Cells(1, colnumber), worksheet.Cells(1, colnumber + 1)).Merge()
                        worksheet.Cells(1, colnumber) = columsName(widnex)
                        colnumber = colnumber + 2
                    ElseIf (columsName(widnex) = "牙位" Or columsName(widnex) = "牙位合计") And kind = 3 Then
                        worksheet.Cells(1, colnumber) = "左上"
                        colnumber = colnumber + 1
                        worksheet.Cells(1, colnumber) = "右上"
                        colnumber = colnumber + 1
                        worksheet.Cells(1, colnumber) = "左下"
                        colnumber = colnumber + 1
                        worksheet.Cells(1, colnumber) = "右下"
                        colnumber = colnumber + 1
                    Else
                        Select Case columsName(widnex)
                            Case "产品名称"

                                ' Records the column numbers of key headers in the shared fields
                                ' ToothCol, NumCol, PriCol and SubCol, so the code that writes the
                                ' data rows can find these columns.
                                ToothCol = colnumber
                            Case "产品别名"

                                ToothCol = colnumber
                            Case "数量"
                                NumCol = colnumber
                            Case "单价"
                                PriCol = colnumber
                            Case "小计"
                                SubCol = colnumber
                            Case "试戴类型"
                                ' The header is replaced by gstrTryKind, or kept as 试戴类型 when
                                ' gstrTryKind is empty. This also changes the caller's list,
                                ' because the List object is shared.
                                columsName(widnex) = gstrTryKind
                                If columsName(widnex) = "" Then
                                    columsName(widnex) = "试戴类型"
                                End If
                        End Select
                        SetColKind(colkind, worksheet, 1, colnumber, 0, 0)
                        worksheet.Cells(1, colnumber) = columsName(widnex)
                        colnumber = colnumber + 1
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message & "|Top")
        End Try

    End Sub

    ''' <summary>
    ''' 获取当前订单下的产品集合和数量集合
    ''' </summary>
    ''' <param name="mid">订单主键</param>
    ''' <param name="lstTempToothKind">订单下的产品类型</param>
    ''' <param name="lstTempToothKindNum">订单下的产品数量</param>
    Private Sub GetToothKindAndNum(ByVal mid As Integer, ByRef lstTempToothKind As ArrayList, ByRef lstTempToothKindNum As ArrayList)
        Dim dt As New DataTable
        Dim sql As String = ""
        Dim j As Integer = 0
        lstTempToothKind.Clear()
        lstTempToothKindNum.Clear()
        ' One row per distinct toothkind of the order, with its count of detail rows.
        sql = "select toothkind,count(id) Num  from mdetail where mid=" & mid & " group by Toothkind "
        dt = DataS(sql)
        If dt.Rows.Count > 0 Then
            For j = 0 To dt.Rows.Count - 1
                ' Both lists are filled in step, so index j in lstTempToothKind matches index j in
                ' lstTempToothKindNum.
                lstTempToothKind.Add(dt.Rows(j).Item("toothkind"))
                lstTempToothKindNum.Add(dt.Rows(j).Item("Num"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' 获取每个订单下产品类型
    ''' </summary>
    ''' <param name="i"></param>
    ''' <param name="id"></param>
    ''' <returns></returns>
    Private Function Toothkind(ByVal i As Integer, ByVal id As Integer) As String
        Try
            Dim toothkindDt As New DataTable
            ' isnull maps a null toothkind to a single space, so that value sorts first among the
            ' distinct kinds.
            Dim sql As String = "select distinct isnull(toothkind,' ') toothkind from mdetail where mid=" & id & " Order by toothkind "
            toothkindDt = DataS(sql)
            ' An index past the end falls back to the first kind. An order with no detail rows
            ' makes Rows(0) throw, and the Catch reports it.
            If i >= toothkindDt.Rows.Count Then
                Toothkind = toothkindDt.Rows(0)(0).ToString()
            Else
                Toothkind = toothkindDt.Rows(i)(0).ToString()
            End If

        Catch ex As Exception
            MsgBox(ex.Message & "| Toothkind")
        End Try
    End Function

    ''' <summary>
    ''' 订单主键集合转字符串
    ''' </summary>
    ''' <param name="idlist"></param>
    ''' <returns></returns>
    Private Function idListStr(ByVal idlist As List(Of Integer)) As String
        Dim numstr As String = ""
        For index = 0 To idlist.Count - 1
            ' Joins the ids with commas and removes the trailing comma. For example, {3,7} gives
            ' "3,7", which fits the IN (...) lists used by SpCount, Bjheji, ToothkindCount and
            ' ToothKindDlcount. An empty list makes Remove throw.
            numstr = numstr & idlist(index).ToString & ","
        Next
        Return numstr.Remove(numstr.Length - 1)
    End Function

    ''' <summary>
    ''' 收费员工资计算
    ''' </summary>
    ''' <param name="Field">质检检查缺陷描述</param>
    ''' <param name="idstr">订单集合字符串</param>
    ''' <returns></returns>
    Private Function SpCount(ByVal Field As String, ByVal idstr As String) As String
        Try
            Dim fieldCap As String = ""
            ' Adds up the Sub column over the mechanic rows whose IDs appear in idstr.
            fieldCap = "select SUM(Sub) sub from Mechanic where ID in (" & idstr & ")"
            Return GetFirstRecord(fieldCap, 0, 0)
        Catch ex As Exception
            MsgBox(ex.Message & "|SpCount")
        End Try
    End Function

    ''' <summary>
    ''' 金额大写
    ''' </summary>
    ''' <param name="s"></param>
    ''' <returns></returns>
    Private Function DxMoney(ByVal s As String) As String
        Try
            ' The text is passed unchanged to DentalLibrary.DXzh.NumGetStr, and its result is
            ' returned.
            Return DentalLibrary.DXzh.NumGetStr(s)
        Catch ex As Exception
            MsgBox(ex.Message & "|DXmoney")
        End Try
    End Function

    ''' <summary>
    ''' 报价合计
    ''' </summary>
    ''' <param name="idstr"></param>
    ''' <returns></returns>
    Private Function Bjheji(ByVal idstr As String) As String
        Try
            Dim bjhejiStr As String = ""
            ' Adds up rprice over all detail rows of the listed orders.
            bjhejiStr = "select sum(rprice) from mdetail where mid in (" & idstr & ")"
            Return GetFirstRecord(bjhejiStr, 0, 0)
        Catch ex As Exception
            MsgBox(ex.Message & "| BJheji")
        End Try
    End Function

    ''' <summary>
    ''' 同一客户下的相同牙齿分类下的产品数量汇总
    ''' </summary>
    ''' <param name="idstr"></param>
    ''' <returns></returns>
    Private Function ToothkindCount(ByVal idstr As String) As DataTable
        Dim sql As String = ""

        ' One row per ToothKind over the listed orders, with the number of detail rows in that
        ' kind.
        sql = "select ToothKind ,COUNT (ToothKind) num from MDetail where MID in (" & idstr & ") group by ToothKind "
        Return DataS(sql)
    End Function
    ''' <summary>
    ''' 牙齿分类类型数量及分类下的产品类型及对应数量
    ''' </summary>
    ''' <param name="idstr"></param>
    ''' <returns></returns>
    Private Function ToothKindDlcount(ByVal idstr As String) As DataTable
        Dim sql As String = ""

        ' The filter on m.MID means only products with detail rows in the listed orders are
        ' counted. The rows are grouped by the product Kind that is matched through the product
        ' name.
        sql = "select distinct p.Kind,COUNT(ToothKind) num  from Product p left join MDetail m on p.Name=m.ToothKind where m.MID in (" & idstr & ") group by Kind"
        Return DataS(sql)
    End Function
#End Region

End Class
