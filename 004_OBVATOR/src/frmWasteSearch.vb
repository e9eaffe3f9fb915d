' Lets the user pick one of four report kinds in cbokind, list the records in the chosen date
' range that have not yet been reported, trim them, export them into an Excel template and
' optionally record them as a report batch. The kind index drives the whole flow: it picks the
' clsResult routine that lays out msgResult, the routine or query that fills it, the Excel
' template and column mapping in SaveExcelUpload, and the UpLoad detail table that cmdSave_Click
' writes. The index is also stored as UpLoadType on the batch header. Each data row of msgResult
' lines up with the BIDlist, MIDlist or WasteIDList entry at row minus one, msgUpLoad rows line up
' with UpLoadIDList the same way, and the routines that fill and trim the grids keep them in step.
' Both grids keep header row 0 and one trailing blank row, so data sits in rows 1 to Rows minus 2,
' and UID holds the batch the grid currently shows, with zero meaning an unsaved search result.
Imports System.Collections
Imports System.Runtime.InteropServices.Marshal
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports System.IO.StringReader
Imports ADODB

Public Class frmWasteSearch

    ''' <summary>
    ''' Range bounds as text, built by GetDate and spliced into each date-filtered query; they are
    ''' only current after GetDate runs, which the selection change and search handlers call first.
    ''' </summary>
    Dim StartDate As String
    Dim EndDate As String
    ''' <summary>
    ''' Buy IDs for material rows: entry n belongs to msgResult row n+1 and feeds the detail grid,
    ''' the Excel lot lookup and the saved BID column.
    ''' </summary>
    Dim BIDlist As New ArrayList
    ''' <summary>
    ''' Mechanic IDs for tooth product rows, indexed like BIDlist; the same ID can appear more than
    ''' once because the search groups by tooth kind.
    ''' </summary>
    Dim MIDlist As New ArrayList
    ''' <summary>
    ''' WasteSteel IDs for waste steel rows, indexed the same way as BIDlist.
    ''' </summary>
    Dim WasteIDList As New ArrayList
    ''' <summary>
    ''' IDs of the UpLoadMain batches listed in msgUpLoad, entry n for row n+1.
    ''' </summary>
    Dim UpLoadIDList As New ArrayList
    ''' <summary>
    ''' ID of the batch the grid now shows: zero after a search, set when a batch is saved or opened
    ''' by double-click, and put back to zero when saving fails. A nonzero value makes cmdSave_Click
    ''' export to Excel only.
    ''' </summary>
    Dim UID As Integer = 0

    ''' <summary>
    ''' Sizes the form and grids from the global layout values, leaving less height when the main
    ''' toolbar is shown, then captions the upload history grid and lays out msgResult for the
    ''' material kind.
    ''' </summary>
    Private Sub frmWasteSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An exception here is caught and not reported, and it leaves the remaining layout steps
        ' undone.
        Try
            Me.Top = gTop - 1
            Me.Left = gLeft - 1
            Me.Height = gHeight - 30
            Me.Width = gWidth - 4
            ' The two branches differ only in their height offsets; in both, cmdSave sits 80 units
            ' left of cmdClose at the same top, just below msgResult.
            If g_frmMain.tlbMain.Visible Then
                '¸ß¶È¼õÈ¥ä¯ÀÀÆ÷·¶Î§¸ß¶È¼õÈ¥µÃÂ¼µÄÂË±Ú¸ß¶È
                Me.Height = gHeight - 47
                Me.Width = gWidth - 4

                grpLeft.Height = gHeight - 108

                msgResult.Width = Me.Width - grpLeft.Width - 20
                msgResult.Height = gHeight - 115

                cmdClose.Top = Me.Top + msgResult.Height + 20
                cmdClose.Left = Me.Left + Me.Width - 120

                cmdSave.Top = Me.Top + msgResult.Height + 20
                cmdSave.Left = Me.Left + Me.Width - 200

            Else
                Me.Height = gHeight - 30
                Me.Width = gWidth - 4

                grpLeft.Height = gHeight - 50

                msgResult.Width = Me.Width - grpLeft.Width - 20
                msgResult.Height = gHeight - 80

                cmdClose.Top = Me.Top + msgResult.Height + 20
                cmdClose.Left = Me.Left + Me.Width - 120

                cmdSave.Top = Me.Top + msgResult.Height + 20
                cmdSave.Left = Me.Left + Me.Width - 200

            End If

            '上报记录的列（上报时间、上报人）
            msgUpLoad.Cols = 3
            msgUpLoad.TextMatrix(0, 1) = "上报时间"
            msgUpLoad.TextMatrix(0, 2) = "上报人"
            ' Lays out msgResult for kind 0 before any kind has been chosen.
            clsResult0()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets msgResult to a header plus one blank row with the kind 0 columns: date, supplier,
    ''' material name, spec, last reported quantity, new quantity, remark. Column 0 is a 50-wide
    ''' spacer in each fixed layout.
    ''' </summary>
    Private Function clsResult0()
        msgResult.Clear()
        ' Two rows give the header plus the trailing blank row that the fill loops write into and
        ' then push down with AddItem.
        msgResult.Rows = 2
        msgResult.Cols = 8

        msgResult.ColWidth(0) = 50
        msgResult.ColWidth(1) = 1000
        msgResult.ColWidth(2) = 2300
        msgResult.ColWidth(3) = 2200
        msgResult.ColWidth(4) = 1500
        msgResult.ColWidth(5) = 1500
        msgResult.ColWidth(6) = 1500
        msgResult.ColWidth(7) = 2000

        msgResult.TextMatrix(0, 1) = "发生日期"
        msgResult.TextMatrix(0, 2) = "材料供方名称"
        msgResult.TextMatrix(0, 3) = "材料品名"
        msgResult.TextMatrix(0, 4) = "规格型号"
        msgResult.TextMatrix(0, 5) = "上次申报数量"
        msgResult.TextMatrix(0, 6) = "本次新增数量"
        msgResult.TextMatrix(0, 7) = "备注"


    End Function

    ''' <summary>
    ''' Kind 1 layout of ten columns: date, ordering unit, denture category, denture name, design
    ''' number, quantity, porcelain lot, alloy lot, remark. GetToothProductInfo, cmdSave_Click,
    ''' msgUpLoad_DblClick and SaveExcelUpload all address these columns by number.
    ''' </summary>
    Private Function clsResult1()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 10

        msgResult.ColWidth(0) = 50
        msgResult.ColWidth(1) = 1000
        msgResult.ColWidth(2) = 1600
        msgResult.ColWidth(3) = 1200
        msgResult.ColWidth(4) = 1700
        msgResult.ColWidth(5) = 1200
        msgResult.ColWidth(6) = 900
        msgResult.ColWidth(7) = 1500
        msgResult.ColWidth(8) = 1500
        msgResult.ColWidth(9) = 1500

        msgResult.TextMatrix(0, 1) = "发生日期"
        msgResult.TextMatrix(0, 2) = "定制单位"
        msgResult.TextMatrix(0, 3) = "定制义齿类别"
        msgResult.TextMatrix(0, 4) = "定制义齿名称"
        msgResult.TextMatrix(0, 5) = "定制设计单号"
        msgResult.TextMatrix(0, 6) = "定制数量"
        msgResult.TextMatrix(0, 7) = "所用瓷粉批号"
        msgResult.TextMatrix(0, 8) = "所用合金批号"
        msgResult.TextMatrix(0, 9) = "备注"

    End Function

    ''' <summary>
    ''' Kind 2 layout: date, waste source, previous balance, new quantity, cumulative balance,
    ''' in-house handling, remark. Column 5 is computed from columns 3 and 4 during a search and is
    ''' never stored, so an opened batch leaves it empty.
    ''' </summary>
    Private Function clsResult2()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 8

        msgResult.ColWidth(0) = 50
        msgResult.ColWidth(1) = 1000
        msgResult.ColWidth(2) = 2300
        msgResult.ColWidth(3) = 1500
        msgResult.ColWidth(4) = 1500
        msgResult.ColWidth(5) = 1500
        msgResult.ColWidth(6) = 2700
        msgResult.ColWidth(7) = 1500

        msgResult.TextMatrix(0, 1) = "发生日期"
        msgResult.TextMatrix(0, 2) = "废钢产生来源"
        msgResult.TextMatrix(0, 3) = "上期结存数量"
        msgResult.TextMatrix(0, 4) = "本次新增数量"
        msgResult.TextMatrix(0, 5) = "累计结存数量"
        msgResult.TextMatrix(0, 6) = "企业内部处理方式及结果"
        msgResult.TextMatrix(0, 7) = "备注"

    End Function

    ''' <summary>
    ''' Builds the kind 3 layout with one column per duty name stored under systemset kind
    ''' UpDutyInfo. When Kind is nonzero, it also fills each duty column with the current staff who
    ''' hold that duty.
    ''' </summary>
    Private Function clsResult3(ByVal Kind As Integer)
        msgResult.Clear()
        Dim i As Integer
        Dim rs As New ADODB.Recordset
        Dim sql As String
        msgResult.Rows = 2
        sql = "select value1 from systemset where kind='UpDutyInfo'"
        rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            ' The columns are spacer, date, one per duty and remark, hence RecordCount + 3. For
            ' example, 4 duties give 7 columns: duty columns 2 to 5 are each 10000 / 4 = 2500 wide
            ' and the remark is in column 6.
            msgResult.Cols = rs.RecordCount + 3
            Dim AvgWidth As Decimal = 10000 / rs.RecordCount
            msgResult.ColWidth(0) = 50
            msgResult.ColWidth(1) = 1000
            msgResult.TextMatrix(0, 1) = "发生日期"
            For i = 2 To rs.RecordCount + 1
                msgResult.ColWidth(i) = AvgWidth
                msgResult.TextMatrix(0, i) = rs.Fields(0).Value
                rs.MoveNext()
            Next
            ' After the For loop ends, i is one past its last value, RecordCount + 2, which is the
            ' remark column.
            msgResult.ColWidth(i) = 1000
            msgResult.TextMatrix(0, i) = "备注"
        End If
        ' With no duty rows configured, Cols keeps its previous value and only the rows are reset.
        rs.Close()
        Dim k As Integer
        If Kind = 0 Then

        Else
            ' Columns 2 to Cols - 2 are the duty columns, read back from the header; the remark
            ' column is skipped.
            For i = 2 To msgResult.Cols - 2
                ' The duty name comes from the header text with single quotes doubled, and only
                ' employees whose worked field holds the on-duty value are listed.
                rs.Open("select OtherName from employ where id in(select EID from Duty where DutyName='" & Replace(msgResult.TextMatrix(0, i), "'", "''") & "')and worked='在职'", cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.RecordCount > 0 Then
                    For k = 1 To rs.RecordCount
                        ' This keeps one blank row below the last filled one. Starting from 2
                        ' rows, k = 1 sees 1 >= 1 and adds a row, and k = 2 sees 2 >= 2 and adds
                        ' another, so a duty with two people leaves 4 rows. Later duty columns
                        ' reuse rows that an earlier column already added.
                        If k >= msgResult.Rows - 1 Then
                            msgResult.AddItem("")
                        End If
                        If Not IsDBNull(rs.Fields(0).Value) Then
                            msgResult.TextMatrix(k, i) = rs.Fields(0).Value
                        End If
                        rs.MoveNext()
                        ' Each filled row is stamped with today's date in column 1; cmdSave_Click
                        ' later stores row 1's date on every staff record.
                        msgResult.TextMatrix(k, 1) = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now(), 1)
                        Application.DoEvents()
                    Next
                End If
                rs.Close()
            Next

        End If

    End Function

    ''' <summary>
    ''' Lays out msgDetail for a selected row's extra data. Kind 0 gives lot number and factory
    ''' barcode columns for materials, and Kind 1 gives handler and supervisor columns for waste
    ''' steel. Any other value leaves msgDetail unchanged.
    ''' </summary>
    Private Function clsDetailResutle(ByVal Kind As Integer)
        If Kind = 0 Then
            msgDetail.Clear()
            msgDetail.Rows = 2
            msgDetail.Cols = 3

            msgDetail.ColWidth(0) = 50
            msgDetail.ColWidth(1) = 1000
            msgDetail.ColWidth(2) = 1000

            msgDetail.TextMatrix(0, 1) = "材料批号"
            msgDetail.TextMatrix(0, 2) = "厂内条码"
        ElseIf Kind = 1 Then
            msgDetail.Clear()
            msgDetail.Rows = 2
            msgDetail.Cols = 3

            msgDetail.ColWidth(0) = 50
            msgDetail.ColWidth(1) = 1000
            msgDetail.ColWidth(2) = 1000

            msgDetail.TextMatrix(0, 1) = "处理人"
            msgDetail.TextMatrix(0, 2) = "监督人"
        End If

    End Function

    ''' <summary>
    ''' Builds the inclusive range from the two pickers as year-month-day text, with month and day
    ''' not zero padded; the start is midnight of the start day.
    ''' </summary>
    Private Sub GetDate()
        StartDate = dtpStartDate.Value.Year & "-" & dtpStartDate.Value.Month & "-" & dtpStartDate.Value.Day & " " & "00:00"
        ' The end is 23:59:59 of the end day, so the whole last minute is in range.
        EndDate = DtpEndDate.Value.Year & "-" & DtpEndDate.Value.Month & "-" & DtpEndDate.Value.Day & " " & "23:59:59"
    End Sub

    '»ñÈ¡Ô­²ÄÁÏÏà¹ØÊý¾Ý
    Private Sub GetMaterialInfo()
        ' Fills kind 0 rows with material receipts in the range whose item name is listed under
        ' systemset kind QCContent. Receipts already recorded in UpLoadMaterial and the one
        ' excluded supplier name are skipped, and quantities are summed per date, supplier, name,
        ' spec, remark and receipt.
        Dim rs As New ADODB.Recordset
        Dim sql As String
        BIDlist.Clear()
        ' Buy.ID is part of the group key, so each row is one receipt's subtotal for one item and
        ' remark, and BIDlist can hold the same receipt for several rows.
        sql = "select convert(varchar(10),Buy.BDate,120),Buy.PName,BDetail.Name,BDetail.Type,sum(BDetail.Num)as Amount,BDetail.InputRemark,Buy.ID from Buy,BDetail where Buy.ID=BDetail.BID and BDetail.Name in(select value1 from systemset where Kind='QCContent') and Buy.BDate>='" & StartDate & "' and Buy.BDate<='" & EndDate & "' and Buy.ID not in(select distinct BID from UpLoadMaterial)and Buy.PName<>'盘盈入库' group by convert(varchar(10),Buy.BDate,120),Buy.PName,BDetail.Name,BDetail.Type,BDetail.InputRemark,Buy.ID"
        rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            ' Row i receives record i, then AddItem pushes the blank row down, so the blank row
            ' stays last and row i + 1 is ready for the next record.
            For i = 1 To rs.RecordCount
                If Not IsDBNull(rs.Fields(0).Value) Then
                    msgResult.TextMatrix(i, 1) = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, rs.Fields(0).Value, 1)
                End If
                If Not IsDBNull(rs.Fields(1).Value) Then
                    msgResult.TextMatrix(i, 2) = rs.Fields(1).Value
                End If
                If Not IsDBNull(rs.Fields(2).Value) Then
                    msgResult.TextMatrix(i, 3) = rs.Fields(2).Value
                End If
                If Not IsDBNull(rs.Fields(3).Value) Then
                    msgResult.TextMatrix(i, 4) = rs.Fields(3).Value
                End If
                ' Column 5 is the LastAmount of the newest stored material record with the same
                ' name and spec, which needs columns 3 and 4 to be written first.
                msgResult.TextMatrix(i, 5) = GetFirstRecord("select top 1 LastAmount from UpLoadMaterial where MName='" & Replace(msgResult.TextMatrix(i, 3), "'", "''") & "' and MType='" & Replace(msgResult.TextMatrix(i, 4), "'", "''") & "' order by id desc", 1, 0)
                If Not IsDBNull(rs.Fields(4).Value) Then
                    msgResult.TextMatrix(i, 6) = rs.Fields(4).Value
                End If
                If Not IsDBNull(rs.Fields(5).Value) Then
                    msgResult.TextMatrix(i, 7) = rs.Fields(5).Value
                End If

                ' Added once per row before MoveNext, so BIDlist index i - 1 matches grid row i.
                BIDlist.Add(rs.Fields(6).Value)
                msgResult.AddItem("")
                rs.MoveNext()
                Application.DoEvents()
            Next
        End If
        rs.Close()
    End Sub

    '»ñÈ¡ÒÀ³Ý³ÉÆ·Ïà¹ØÐÅÏ¢
    Private Sub GetToothProductInfo()
        ' Fills kind 1 rows with mechanic orders in the range whose Finished is 1 or 5, that have
        ' certificate materials, are not yet in UpLoadProduct and belong to hospitals without the
        ' excluded CusKind. Each order's certificate lots are then split into two columns.
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim ds As DataSet
        Dim sql As String
        Dim i As Integer
        Dim j As Integer
        Dim CList As ArrayList
        MIDlist.Clear()
        CList = New ArrayList
        Dim ZTNo As String = ""
        Dim JJNo As String = ""
        ' CList holds the material names configured under systemset kind UpLoadHeJin. A
        ' certificate lot whose material is in CList goes to column 8, and any other lot goes to
        ' column 7.
        sql = "select value1 from systemset where kind='UpLoadHeJin'"
        ds = GetDataResult(sql)
        For i = 0 To ds.Tables(0).Rows.Count - 1
            CList.Add(ds.Tables(0).Rows(i)(0))
        Next
        ' Grouping by ToothKind with a count gives one row per order and tooth kind, with the
        ' count as the quantity in column 6; getQueryLimitMID appends its text to the filter.
        sql = "select Mechanic.ID,Mechanic.AcceptDate,Mechanic.HName,Product.BigKind,Product.OtherName,Mechanic.FactureNo,count(MDetail.ToothKind),MDetail.ToothKind from Mechanic,Product,MDetail  where Mechanic.ID=MDetail.MID and MDetail.ToothKind=Product.Name and Mechanic.FinishDate>='" & StartDate & "' and Mechanic.FinishDate<='" & EndDate & "' and Product.BigKind<>'' and Product.OtherName<>''and Mechanic.ID not in(select distinct MID from UpLoadProduct) and (Mechanic.Finished=1 or Mechanic.Finished=5) " & getQueryLimitMID() & " and Mechanic.ID in(select Distinct MID from CertificateMaterial) and Mechanic.HName in(select Name from Hospital where CusKind<>'不良')  group by Mechanic.ID,Mechanic.AcceptDate,Mechanic.HName,Product.BigKind,Product.OtherName,Mechanic.FactureNo,MDetail.ToothKind "
        rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.RecordCount > 0 Then
            For i = 1 To rs.RecordCount
                MIDlist.Add(rs.Fields(0).Value)
                If Not IsDBNull(rs.Fields(1).Value) Then
                    msgResult.TextMatrix(i, 1) = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, rs.Fields(1).Value, 1)
                End If
                ' Fields 2 to 6 go into the columns with the same numbers: hospital, category,
                ' product name, factory number and count.
                For j = 2 To 6
                    If Not IsDBNull(rs.Fields(j).Value) Then
                        msgResult.TextMatrix(i, j) = rs.Fields(j).Value
                    End If
                Next

                ' Lots are read per order, so an order that shows on several rows gets the same
                ' lot text on each of them.
                sql = "select distinct CertificateMaterial.CNum1,CertificateMaterial.Material from CertificateMaterial where MID=" & rs.Fields(0).Value
                rs1.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs1.RecordCount > 0 Then
                    ' Both texts restart for each order, lot numbers are joined with commas, and
                    ' null lots or null materials are skipped. For example, lots A1 and B2 on
                    ' unlisted materials and C3 on a listed one give 'A1,B2' in column 7 and 'C3'
                    ' in column 8.
                    ZTNo = ""
                    JJNo = ""
                    For j = 0 To rs1.RecordCount - 1
                        If Not IsDBNull(rs1.Fields(1).Value) Then
                            If CList.IndexOf(rs1.Fields(1).Value) < 0 Then
                                If Not IsDBNull(rs1.Fields(0).Value) Then
                                    If ZTNo = "" Then
                                        ZTNo = rs1.Fields(0).Value
                                    Else
                                        ZTNo = ZTNo & "," & rs1.Fields(0).Value
                                    End If
                                End If

                            Else
                                If Not IsDBNull(rs1.Fields(0).Value) Then
                                    If JJNo = "" Then
                                        JJNo = rs1.Fields(0).Value
                                    Else
                                        JJNo = JJNo & "," & rs1.Fields(0).Value
                                    End If
                                End If
                            End If
                        End If
                        rs1.MoveNext()
                    Next
                    ' These are written only when the order has certificate lots; otherwise
                    ' columns 7 and 8 stay blank.
                    msgResult.TextMatrix(i, 7) = ZTNo
                    msgResult.TextMatrix(i, 8) = JJNo
                End If
                rs1.Close()
                msgResult.AddItem("")
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Sub

    '»ñÈ¡·Ï¸Ö²úÉúÏà¹ØÐÅÏ¢
    Private Sub GetWasteSteelInfo()
        ' Fills kind 2 rows with waste steel detail records in the range whose header is not in
        ' UpLoadWasteSteel yet, adding a running balance per source.
        Dim rs As New ADODB.Recordset
        Dim sql As String
        WasteIDList.Clear()
        sql = "select WasteSteel.InputDate,WasteSteelDetail.Reason,WasteSteelDetail.Amount,WasteSteelDetail.DealMethod,WasteSteelDetail.Remark,WasteSteel.ID  from WasteSteel,WasteSteelDetail where WasteSteel.ID=WasteSteelDetail.WID and WasteSteel.InputDate>='" & StartDate & "' and WasteSteel.InputDate<='" & EndDate & "' and WasteSteel.ID not in (select distinct WID from UpLoadWasteSteel)"
        rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 1 To rs.RecordCount
                If Not IsDBNull(rs.Fields(0).Value) Then
                    msgResult.TextMatrix(i, 1) = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, rs.Fields(0).Value, 1)
                End If
                If Not IsDBNull(rs.Fields(1).Value) Then
                    msgResult.TextMatrix(i, 2) = rs.Fields(1).Value
                End If

                ' The previous balance is the sum of ThisAddAmount already stored for the same
                ' source text in column 2, across all saved batches.
                msgResult.TextMatrix(i, 3) = GetFirstRecord("select sum (ThisAddAmount) from UpLoadWasteSteel where WReason='" & Replace(msgResult.TextMatrix(i, 2), "'", "''") & "'", 1, 0)

                If Not IsDBNull(rs.Fields(2).Value) Then
                    msgResult.TextMatrix(i, 4) = rs.Fields(2).Value
                End If
                If Not IsDBNull(rs.Fields(3).Value) Then
                    msgResult.TextMatrix(i, 6) = rs.Fields(3).Value
                End If
                ' Cumulative balance equals previous plus new, so a stored 12.5 plus a new 3 gives
                ' 15.5; both cells must hold numeric text.
                msgResult.TextMatrix(i, 5) = CDec(msgResult.TextMatrix(i, 3)) + CDec(msgResult.TextMatrix(i, 4))
                If Not IsDBNull(rs.Fields(4).Value) Then
                    msgResult.TextMatrix(i, 7) = rs.Fields(4).Value
                End If
                ' One WasteSteel ID is added per detail row, so a header with several details
                ' repeats in WasteIDList.
                WasteIDList.Add(rs.Fields(5).Value)
                msgResult.AddItem("")
                rs.MoveNext()
                Application.DoEvents()
            Next
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Clears the flag that marks this form as open.
    ''' </summary>
    Private Sub frmWasteSearch_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        blnfrmWasteSearch = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub msgResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.Enter

    End Sub

    ''' <summary>
    ''' Shows the clicked data row's details in msgDetail for kinds 0 and 2, looked up through the
    ''' ID list entry at row minus one. Clicks on a grid with only the header row or on the trailing
    ''' blank row do nothing.
    ''' </summary>
    Private Sub msgResult_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.ClickEvent
        Try
            If msgResult.Rows <= 2 Then Exit Sub
            If msgResult.Row = msgResult.Rows - 1 Then Exit Sub
            Dim strsql As String
            Dim i As Integer
            If cbokind.SelectedIndex = 0 Then
                Dim rs As New ADODB.Recordset
                strsql = ""
                If BIDlist.Count = 0 Then Exit Sub
                ' Setting Rows to 1 keeps only the header, and AddItem restores the blank row that
                ' the loop writes into.
                msgDetail.Rows = 1
                msgDetail.AddItem("")
                ' Lists every BDetail line of the receipt, not just the item shown in the row.
                strsql = "select PostilNumber,Barcode from BDetail where BID =" & BIDlist.Item(msgResult.Row - 1)
                rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.RecordCount > 0 Then
                    For i = 1 To rs.RecordCount
                        If Not IsDBNull(rs.Fields(0).Value) Then
                            msgDetail.TextMatrix(i, 1) = rs.Fields(0).Value
                        End If
                        If Not IsDBNull(rs.Fields(1).Value) Then
                            msgDetail.TextMatrix(i, 2) = rs.Fields(1).Value
                        End If
                        msgDetail.AddItem("")
                        rs.MoveNext()
                    Next
                End If
                rs.Close()
            ElseIf cbokind.SelectedIndex = 2 Then
                Dim rs As New ADODB.Recordset
                strsql = ""
                If WasteIDList.Count = 0 Then Exit Sub
                msgDetail.Rows = 1
                msgDetail.AddItem("")
                ' Reads the handler and supervisor from the row's WasteSteel header.
                strsql = "select DealPerson,SupervisePerson from WasteSteel where ID=" & WasteIDList.Item(msgResult.Row - 1)
                rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.RecordCount > 0 Then
                    For i = 1 To rs.RecordCount
                        If Not IsDBNull(rs.Fields(0).Value) Then
                            msgDetail.TextMatrix(i, 1) = rs.Fields(0).Value
                        End If
                        If Not IsDBNull(rs.Fields(1).Value) Then
                            msgDetail.TextMatrix(i, 2) = rs.Fields(1).Value
                        End If
                        msgDetail.AddItem("")
                        rs.MoveNext()
                    Next
                End If
                rs.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Switching kind empties both grids and the upload ID list, lays out msgResult for the new
    ''' kind without querying data, shows msgDetail only for kinds 0 and 2, and lists the ten newest
    ''' batches of that kind.
    ''' </summary>
    Private Sub cbokind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbokind.SelectedIndexChanged
        Try
            Dim i As Integer
            DetailGroupBox.Visible = False
            msgUpLoad.Rows = 1
            msgResult.AddItem("")
            msgUpLoad.Rows = 1
            msgUpLoad.AddItem("")
            UpLoadIDList.Clear()
            GetDate()
            If cbokind.SelectedIndex = 0 Then
                clsResult0()
                DetailGroupBox.Visible = True
                clsDetailResutle(0)
            ElseIf cbokind.SelectedIndex = 1 Then
                clsResult1()
            ElseIf cbokind.SelectedIndex = 2 Then
                clsResult2()
                DetailGroupBox.Visible = True
                clsDetailResutle(1)

            ElseIf cbokind.SelectedIndex = 3 Then
                clsResult3(0)
            End If
            Dim rs As New ADODB.Recordset
            ' UpLoadType stores the combo index, so this numbering must match the one
            ' cmdSave_Click uses and the data already saved.
            Dim sql As String = "select top 10 UpLoadTime,UpLoadPerson,ID from UpLoadMain where UpLoadType=" & cbokind.SelectedIndex & " order by ID desc"
            rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                For i = 1 To rs.RecordCount
                    ' Row i of msgUpLoad matches UpLoadIDList index i - 1.
                    msgUpLoad.TextMatrix(i, 1) = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, rs.Fields(0).Value, 1)
                    msgUpLoad.TextMatrix(i, 2) = rs.Fields(1).Value
                    UpLoadIDList.Add(rs.Fields(2).Value)
                    msgUpLoad.AddItem("")
                    rs.MoveNext()
                Next
            End If
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rereads the range, clears both grids and all ID lists, and sets UID to 0 so the result
    ''' counts as unsaved. It then fills msgResult for the chosen kind and lists the batches of that
    ''' kind uploaded within the range.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            GetDate()
            ' The fill routines write into the column layout already in place; only kind 3
            ' rebuilds its columns here, through clsResult3(1).
            msgResult.Rows = 1
            msgResult.AddItem("")
            msgUpLoad.Rows = 1
            msgUpLoad.AddItem("")
            UpLoadIDList.Clear()
            BIDlist.Clear()
            MIDlist.Clear()
            WasteIDList.Clear()
            UID = 0
            If cbokind.SelectedIndex = 0 Then
                GetMaterialInfo()
                DetailGroupBox.Visible = True
                clsDetailResutle(0)
            ElseIf cbokind.SelectedIndex = 1 Then
                GetToothProductInfo()
            ElseIf cbokind.SelectedIndex = 2 Then
                GetWasteSteelInfo()
                DetailGroupBox.Visible = True
                clsDetailResutle(1)
            ElseIf cbokind.SelectedIndex = 3 Then
                clsResult3(1)
            End If

            Dim rs As New ADODB.Recordset
            ' Unlike the selection handler, this list is limited by upload time instead of taking
            ' the ten newest.
            Dim sql As String = "select UpLoadTime,UpLoadPerson,ID from UpLoadMain where UpLoadTime>='" & StartDate & "' and UpLoadTime<='" & EndDate & "' and UpLoadType=" & cbokind.SelectedIndex & " order by ID desc "
            rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                For i = 1 To rs.RecordCount
                    msgUpLoad.TextMatrix(i, 1) = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, rs.Fields(0).Value, 1)
                    msgUpLoad.TextMatrix(i, 2) = rs.Fields(1).Value
                    UpLoadIDList.Add(rs.Fields(2).Value)
                    msgUpLoad.AddItem("")
                    rs.MoveNext()
                Next
            End If
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the grid to Excel first. Then, only for an unsaved result and only after the user
    ''' agrees, it records the grid in one transaction as an UpLoadMain header plus detail records
    ''' in the kind's table.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveExcelUpload(cbokind.SelectedIndex)
        ' A nonzero UID means the grid shows a stored batch or was saved already, so only the
        ' Excel export happens.
        If UID <> 0 Then Exit Sub
        Try
            If MsgBox("是否同时保存到数据库？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.Yes Then
                Dim rs As New ADODB.Recordset
                Dim sql As String
                Dim i As Integer
                ' All inserts share this transaction; the Catch rolls it back and resets UID so a
                ' later save can try again.
                cnnGlobal.BeginTrans()

                ' 'top 0' returns an empty updatable recordset with the table's columns, used only
                ' to insert the header.
                sql = "select top 0 * from UpLoadMain"
                rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs.Fields("UpLoadType").Value = cbokind.SelectedIndex
                rs.Fields("UpLoadTime").Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now(), 1)
                rs.Fields("UpLoadPerson").Value = gUserName
                rs.Update()
                ' The new header's ID is read back after Update and becomes the UID of every
                ' detail record.
                UID = rs.Fields("ID").Value
                rs.Close()

                If cbokind.SelectedIndex = 0 Then
                    ' Selecting by the new UID returns no records, so this recordset serves as an
                    ' insert target, and the RecordCount = 0 check keeps rows from being written
                    ' twice.
                    sql = "select UID,BID,HappenDate,Provider,MName,MType,LastAmount,ThisAmount,Remark from UpLoadMaterial where UID=" & UID
                    rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs.RecordCount = 0 Then
                        ' Grid row i + 1 is written with BIDlist index i, so the list and the grid
                        ' must have the same number of data rows.
                        For i = 0 To BIDlist.Count - 1
                            rs.AddNew()
                            rs.Fields("UID").Value = UID
                            rs.Fields("BID").Value = BIDlist.Item(i)
                            rs.Fields("HappenDate").Value = msgResult.TextMatrix(i + 1, 1)
                            rs.Fields("Provider").Value = msgResult.TextMatrix(i + 1, 2)
                            rs.Fields("MName").Value = msgResult.TextMatrix(i + 1, 3)
                            rs.Fields("MType").Value = msgResult.TextMatrix(i + 1, 4)
                            rs.Fields("LastAmount").Value = msgResult.TextMatrix(i + 1, 5)
                            rs.Fields("ThisAmount").Value = msgResult.TextMatrix(i + 1, 6)
                            rs.Fields("Remark").Value = msgResult.TextMatrix(i + 1, 7)
                            rs.Update()
                        Next
                    End If
                    rs.Close()
                ElseIf cbokind.SelectedIndex = 1 Then
                    sql = "select UID,MID,HappenDate,Hospital,ToothClass,ToothName,FactoryNO,Amount,PorcelainNO,MetalNO,Remark from UpLoadProduct where UID=" & UID
                    rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs.RecordCount = 0 Then
                        ' Uses the same pattern for tooth products, pairing MIDlist index i with
                        ' grid row i + 1.
                        For i = 0 To MIDlist.Count - 1
                            rs.AddNew()
                            rs.Fields("UID").Value = UID
                            rs.Fields("MID").Value = MIDlist.Item(i)
                            rs.Fields("HappenDate").Value = msgResult.TextMatrix(i + 1, 1)
                            rs.Fields("Hospital").Value = msgResult.TextMatrix(i + 1, 2)
                            rs.Fields("ToothClass").Value = msgResult.TextMatrix(i + 1, 3)
                            rs.Fields("ToothName").Value = msgResult.TextMatrix(i + 1, 4)
                            rs.Fields("FactoryNO").Value = msgResult.TextMatrix(i + 1, 5)
                            rs.Fields("Amount").Value = msgResult.TextMatrix(i + 1, 6)
                            rs.Fields("PorcelainNO").Value = msgResult.TextMatrix(i + 1, 7)
                            rs.Fields("MetalNO").Value = msgResult.TextMatrix(i + 1, 8)
                            rs.Fields("Remark").Value = msgResult.TextMatrix(i + 1, 9)
                            rs.Update()
                        Next
                    End If
                    rs.Close()
                ElseIf cbokind.SelectedIndex = 2 Then
                    sql = "select UID,WID,HappenDate,WReason,LastSumAmount,ThisAddAmount,WDeal,Remark from UpLoadWasteSteel where UID=" & UID
                    rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs.RecordCount = 0 Then
                        ' Column 5, the computed cumulative balance, is not stored.
                        For i = 0 To WasteIDList.Count - 1
                            rs.AddNew()
                            rs.Fields("UID").Value = UID
                            rs.Fields("WID").Value = WasteIDList.Item(i)
                            rs.Fields("HappenDate").Value = msgResult.TextMatrix(i + 1, 1)
                            rs.Fields("WReason").Value = msgResult.TextMatrix(i + 1, 2)
                            rs.Fields("LastSumAmount").Value = msgResult.TextMatrix(i + 1, 3)
                            rs.Fields("ThisAddAmount").Value = msgResult.TextMatrix(i + 1, 4)
                            rs.Fields("WDeal").Value = msgResult.TextMatrix(i + 1, 6)
                            rs.Fields("Remark").Value = msgResult.TextMatrix(i + 1, 7)
                            rs.Update()
                        Next
                    End If
                    rs.Close()
                ElseIf cbokind.SelectedIndex = 3 Then
                    ' Only one staff batch is allowed per range. Any other type 3 header with an
                    ' upload time between StartDate and EndDate aborts the save and rolls back the
                    ' header just inserted.
                    Dim strSearch(4) As String
                    strSearch(0) = "select ID from UpLoadMain where UpLoadType=3 and UpLoadTime >='"
                    strSearch(1) = StartDate
                    strSearch(2) = "' and UpLoadTime<='"
                    strSearch(3) = EndDate
                    strSearch(4) = "' and ID<>" & UID
                    If GetFirstRecord(String.Concat(strSearch), 1, 0) > 0 Then
                        MsgBox("此段时间内已经保存过企业人员信息，保存失败！", MsgBoxStyle.Information, "温馨提示")
                        cnnGlobal.RollbackTrans()
                        UID = 0
                        Exit Sub
                    End If

                    sql = "select UID,HappenDate,DutyName,Person,Remark from UpLoadEmploy where UID=" & UID
                    rs.Open(sql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs.RecordCount = 0 Then
                        ' Writes one record per duty column and data row, each with row 1's date
                        ' and that row's remark. Rows with no person for that duty are included,
                        ' so 4 duties over 3 data rows give 12 records.
                        For j As Integer = 2 To msgResult.Cols - 2
                            For i = 1 To msgResult.Rows - 2
                                rs.AddNew()
                                rs.Fields("UID").Value = UID
                                rs.Fields("HappenDate").Value = msgResult.TextMatrix(1, 1)
                                rs.Fields("DutyName").Value = msgResult.TextMatrix(0, j)
                                If msgResult.TextMatrix(i, j) <> "" Then
                                    rs.Fields("Person").Value = msgResult.TextMatrix(i, j)
                                End If
                                rs.Fields("Remark").Value = msgResult.TextMatrix(i, msgResult.Cols - 1)
                                rs.Update()
                            Next
                        Next
                    End If
                    rs.Close()
                End If
                ' Commits only after all detail records are written; showMSG then reports success.
                cnnGlobal.CommitTrans()
                showMSG("保存成功。", msgStyle.sysOK)
            End If
        Catch ex As Exception
            UID = 0
            cnnGlobal.RollbackTrans()
            MsgBox(ex.ToString)
            Call WriteErrLogFile("frmCheckQCGather", "cmdSave_Click", Err.Description)
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub msgUpLoad_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgUpLoad.Enter

    End Sub

    ''' <summary>
    ''' Opens a stored batch: it clears the ID lists and msgResult, sets UID to the batch so a later
    ''' save only exports, and refills the grid and the matching ID list from the kind's detail
    ''' table.
    ''' </summary>
    Private Sub msgUpLoad_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgUpLoad.DblClick
        Try
            If msgUpLoad.Rows <= 2 Then Exit Sub
            If msgUpLoad.Row = msgUpLoad.Rows - 1 Then Exit Sub
            Dim strsql As String
            Dim rs As New ADODB.Recordset
            Dim i, j, k, m, n As Integer
            BIDlist.Clear()
            MIDlist.Clear()
            WasteIDList.Clear()
            ' Only the rows are reset; the column layout left by the last kind selection or search
            ' is reused.
            msgResult.Rows = 1
            msgResult.AddItem("")
            UID = UpLoadIDList(msgUpLoad.Row - 1)
            If cbokind.SelectedIndex = 0 Then
                strsql = "select UID,BID,HappenDate,Provider,MName,MType,LastAmount,ThisAmount,Remark from UpLoadMaterial where UID=" & UpLoadIDList(msgUpLoad.Row - 1)
                rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.RecordCount > 0 Then
                    For i = 0 To rs.RecordCount - 1
                        msgResult.TextMatrix(i + 1, 1) = rs.Fields("HappenDate").Value
                        msgResult.TextMatrix(i + 1, 2) = rs.Fields("Provider").Value
                        msgResult.TextMatrix(i + 1, 3) = rs.Fields("MName").Value
                        msgResult.TextMatrix(i + 1, 4) = rs.Fields("MType").Value
                        msgResult.TextMatrix(i + 1, 5) = rs.Fields("LastAmount").Value
                        msgResult.TextMatrix(i + 1, 6) = rs.Fields("ThisAmount").Value
                        msgResult.TextMatrix(i + 1, 7) = rs.Fields("Remark").Value
                        BIDlist.Add(rs.Fields("BID").Value)
                        rs.MoveNext()
                        msgResult.AddItem("")
                    Next
                End If
                rs.Close()
            ElseIf cbokind.SelectedIndex = 1 Then
                strsql = "select UID,MID,HappenDate,Hospital,ToothClass,ToothName,FactoryNO,Amount,PorcelainNO,MetalNO,Remark from UpLoadProduct where UID=" & UpLoadIDList(msgUpLoad.Row - 1)
                rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.RecordCount > 0 Then
                    For i = 0 To rs.RecordCount - 1
                        MIDlist.Add(rs.Fields("MID").Value)
                        msgResult.TextMatrix(i + 1, 1) = rs.Fields("HappenDate").Value
                        msgResult.TextMatrix(i + 1, 2) = rs.Fields("Hospital").Value
                        msgResult.TextMatrix(i + 1, 3) = rs.Fields("ToothClass").Value
                        msgResult.TextMatrix(i + 1, 4) = rs.Fields("ToothName").Value
                        msgResult.TextMatrix(i + 1, 5) = rs.Fields("FactoryNO").Value
                        msgResult.TextMatrix(i + 1, 6) = rs.Fields("Amount").Value
                        msgResult.TextMatrix(i + 1, 7) = rs.Fields("PorcelainNO").Value
                        msgResult.TextMatrix(i + 1, 8) = rs.Fields("MetalNO").Value
                        msgResult.TextMatrix(i + 1, 9) = rs.Fields("Remark").Value
                        rs.MoveNext()
                        msgResult.AddItem("")
                    Next
                End If
                rs.Close()
            ElseIf cbokind.SelectedIndex = 2 Then
                strsql = "select UID,WID,HappenDate,WReason,LastSumAmount,ThisAddAmount,WDeal,Remark from UpLoadWasteSteel where UID=" & UpLoadIDList(msgUpLoad.Row - 1)
                rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.RecordCount > 0 Then
                    For i = 0 To rs.RecordCount - 1
                        WasteIDList.Add(rs.Fields("WID").Value)
                        msgResult.TextMatrix(i + 1, 1) = rs.Fields("HappenDate").Value
                        msgResult.TextMatrix(i + 1, 2) = rs.Fields("WReason").Value
                        msgResult.TextMatrix(i + 1, 3) = rs.Fields("LastSumAmount").Value
                        msgResult.TextMatrix(i + 1, 4) = rs.Fields("ThisAddAmount").Value
                        msgResult.TextMatrix(i + 1, 6) = rs.Fields("WDeal").Value
                        msgResult.TextMatrix(i + 1, 7) = rs.Fields("Remark").Value
                        rs.MoveNext()
                        msgResult.AddItem("")
                    Next
                End If
                rs.Close()
            ElseIf cbokind.SelectedIndex = 3 Then
                strsql = "select UID,HappenDate,DutyName,Person,Remark from UpLoadEmploy where UID=" & UpLoadIDList(msgUpLoad.Row - 1)
                rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.RecordCount > 0 Then
                    ' Records are consumed in arrival order only while their DutyName matches the
                    ' header of column j, so they must arrive grouped by duty in the same order as
                    ' the duty columns; i restarts at 1 for each column.
                    For j = 2 To msgResult.Cols - 2
                        If Not rs.EOF AndAlso rs.Fields("DutyName").Value = msgResult.TextMatrix(0, j) Then
                            i = 0
                            Do While Not rs.EOF AndAlso rs.Fields("DutyName").Value = msgResult.TextMatrix(0, j)
                                i = i + 1
                                ' Follows the same blank-row rule as clsResult3: a row is added
                                ' whenever i reaches the trailing blank row.
                                If i >= msgResult.Rows - 1 Then
                                    msgResult.AddItem("")
                                End If
                                ' Each record carries a date, but only row 1's date cell is set.
                                msgResult.TextMatrix(1, 1) = rs.Fields("HappenDate").Value
                                If Not IsDBNull(rs.Fields("Person").Value) Then
                                    msgResult.TextMatrix(i, j) = rs.Fields("Person").Value
                                End If
                                If Not IsDBNull(rs.Fields("Remark").Value) Then
                                    msgResult.TextMatrix(i, msgResult.Cols - 1) = rs.Fields("Remark").Value
                                End If
                                rs.MoveNext()
                            Loop
                        End If
                    Next
                End If
                rs.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A right click (button 2) on a data row opens the delDelete menu at the click point, offset
    ''' by the grid's position on the form.
    ''' </summary>
    Private Sub msgResult_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgResult.MouseUpEvent
        If e.button = 2 Then
            If msgResult.Rows > 2 And msgResult.Row <> msgResult.Rows - 1 Then
                delDelete.Show(Me, New Point(msgResult.Left + e.x, msgResult.Top + e.y))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected range of result rows from the grid and from whichever ID lists have
    ''' entries, without touching the database, so those rows are left out of the export and the
    ''' save.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            Dim iRowFrom, iRowTo As Integer
            ' Row and RowSel can be in either order; this sorts them so that iRowFrom <= iRowTo.
            If msgResult.Row = msgResult.RowSel Then
                iRowFrom = msgResult.Row
                iRowTo = msgResult.Row
            ElseIf msgResult.Row > msgResult.RowSel Then
                iRowFrom = msgResult.RowSel
                iRowTo = msgResult.Row
            ElseIf msgResult.Row < msgResult.RowSel Then
                iRowFrom = msgResult.Row
                iRowTo = msgResult.RowSel
            End If
            ' Pulls an end that lies on the trailing blank row back to the last data row.
            If iRowFrom = msgResult.Rows - 1 Then iRowFrom = iRowFrom - 1
            If iRowTo = msgResult.Rows - 1 Then iRowTo = iRowTo - 1

            If MsgBox("您确定要排除所选的【" & iRowTo - iRowFrom + 1 & "】行数据吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.Yes Then
                ' Removing from the bottom up keeps the indexes of the rows still to be removed
                ' valid. For rows 3 to 5 the order is 5, 4, 3, and the prompt reports 3 rows.
                For i As Integer = iRowTo To iRowFrom Step -1
                    ' Lists with no entries are skipped; after a search or a batch open, only the
                    ' current kind's list has entries.
                    If BIDlist.Count > 0 Then
                        BIDlist.RemoveAt(i - 1)
                    End If
                    If MIDlist.Count > 0 Then
                        MIDlist.RemoveAt(i - 1)
                    End If
                    If WasteIDList.Count > 0 Then
                        WasteIDList.RemoveAt(i - 1)
                    End If
                    msgResult.RemoveItem(i)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For tooth product rows, opens the order entry form on the row's order. Users whose purview
    ''' string starts with 0 are stopped, the form is created once and reused while blnInputInfo is
    ''' set, and the order's FactureNo is looked up through MIDlist and loaded with readInfo(0).
    ''' </summary>
    Private Sub msgResult_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.DblClick
        If msgResult.Rows <= 2 Then Exit Sub
        If msgResult.Row = msgResult.Rows - 1 Then Exit Sub
        If cbokind.SelectedIndex = 1 Then
            If gUserPurview.Substring(0, 1) = 0 Then
                Exit Sub
            End If
            If Not blnInputInfo Then
                g_frmInputInfo = New frmInputInfo
                g_frmInputInfo.MdiParent = g_frmMain
                g_frmInputInfo.Show()
                blnInputInfo = True
            End If
            ShowChildform(g_frmInputInfo)
            g_frmInputInfo.clsAll()
            g_frmInputInfo.txtID.Text = GetFirstRecord("select FactureNo from Mechanic where id=" & MIDlist.Item(msgResult.Row - 1), 0, 0)
            g_frmInputInfo.readInfo(0)
            ActiveFNO()
        End If

    End Sub

    ''' <summary>
    ''' Opens the kind's Excel template from Resources in a visible Excel window and writes the
    ''' grid's data rows into its first sheet from row 2, leaving the workbook open and unsaved for
    ''' the user.
    ''' </summary>
    Private Function SaveExcelUpload(ByVal Kind As Integer)
        Try
            Dim strFilePath As String
            Dim xlApp As Excel.Application
            Dim xlWorkSheet As Excel.Worksheet
            Dim xlWorkBook As Excel.Workbook
            Dim xlRow, i As Integer
            Dim xlc As Excel.Range
            Dim xlc1 As Excel.Range
            Dim strSQL As String
            Dim rs As New ADODB.Recordset
            xlApp = New Excel.Application
            ' The template is chosen by cbokind's index, one file each for kinds 0, 1 and 2.
            If cbokind.SelectedIndex = 0 Then
                strFilePath = Application.StartupPath & "\Resources\qxApi.xls"
            End If
            If cbokind.SelectedIndex = 1 Then
                strFilePath = Application.StartupPath & "\Resources\qxSale.xls"
            End If
            If cbokind.SelectedIndex = 2 Then
                strFilePath = Application.StartupPath & "\Resources\qxFldj.xls"
            End If
            xlApp.Application.DisplayAlerts = True
            xlApp.Visible = True
            xlWorkBook = xlApp.Workbooks.Open(strFilePath)
            xlWorkSheet = xlWorkBook.Sheets(1)
            xlRow = 2
            strSQL = ""
            Dim j As Integer
            If cbokind.SelectedIndex = 0 Then
                For i = 1 To msgResult.Rows - 2
                    ' For material rows, each lot number of that receipt line gets its own sheet
                    ' row, with the lot's own summed quantity in column 8 instead of the grid's
                    ' total.
                    strSQL = "select PostilNumber,sum(BDetail.Num)as Amount from BDetail where BID =" & BIDlist.Item(i - 1) & " and BDetail.Name='" & Replace(msgResult.TextMatrix(i, 3), "'", "''") & "' and BDetail.type='" & Replace(msgResult.TextMatrix(i, 4), "'", "''") & "'" & " group by PostilNumber"
                    rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs.RecordCount > 0 Then
                        For j = 0 To rs.RecordCount - 1
                            xlWorkSheet.Cells(xlRow, 1) = msgResult.TextMatrix(i, 3)
                            xlWorkSheet.Cells(xlRow, 2) = msgResult.TextMatrix(i, 2)
                            xlWorkSheet.Cells(xlRow, 3) = msgResult.TextMatrix(i, 4)
                            If Not IsDBNull(rs.Fields(0).Value) Then
                                xlWorkSheet.Cells(xlRow, 4) = rs.Fields(0).Value
                                ' Column 5 gets the first non-empty barcode of that lot within the
                                ' same receipt; a null lot matches the BDetail lines whose
                                ' PostilNumber is null.
                                xlWorkSheet.Cells(xlRow, 5) = GetFirstRecord("select top 1 Barcode from BDetail where PostilNumber='" & Replace(rs.Fields(0).Value, "'", "''") & "' and Barcode <>'' and BID =" & BIDlist.Item(i - 1) & " order by BID", 0, 0)
                            Else
                                xlWorkSheet.Cells(xlRow, 5) = GetFirstRecord("select top 1 Barcode from BDetail where PostilNumber is null and Barcode <>'' and  BID =" & BIDlist.Item(i - 1) & " order by BID", 0, 0)
                            End If
                            xlWorkSheet.Cells(xlRow, 6) = msgResult.TextMatrix(i, 1)
                            xlWorkSheet.Cells(xlRow, 7) = msgResult.TextMatrix(i, 5)
                            If Not IsDBNull(rs.Fields(1).Value) Then
                                xlWorkSheet.Cells(xlRow, 8) = rs.Fields(1).Value
                            End If
                            xlWorkSheet.Cells(xlRow, 9) = msgResult.TextMatrix(i, 7)
                            ' xlRow advances between lots and once more after the loop. A row with
                            ' 3 lots starting at sheet row 2 fills rows 2 to 4, and the next grid
                            ' row starts at 5; a grid row with no detail lines leaves one blank
                            ' sheet row.
                            If j <> rs.RecordCount - 1 Then
                                xlRow = xlRow + 1
                            End If
                            rs.MoveNext()
                        Next
                    End If
                    rs.Close()
                    xlRow = xlRow + 1

                Next
            End If

            If cbokind.SelectedIndex = 1 Then
                For i = 1 To msgResult.Rows - 2
                    ' Sheet columns are name, unit, category, design number, quantity, date,
                    ' porcelain lot, alloy lot and remark.
                    xlWorkSheet.Cells(xlRow, 1) = msgResult.TextMatrix(i, 4)
                    xlWorkSheet.Cells(xlRow, 2) = msgResult.TextMatrix(i, 2)
                    xlWorkSheet.Cells(xlRow, 3) = msgResult.TextMatrix(i, 3)
                    xlWorkSheet.Cells(xlRow, 4) = msgResult.TextMatrix(i, 5)
                    xlWorkSheet.Cells(xlRow, 5) = msgResult.TextMatrix(i, 6)
                    xlWorkSheet.Cells(xlRow, 6) = msgResult.TextMatrix(i, 1)
                    xlWorkSheet.Cells(xlRow, 7) = msgResult.TextMatrix(i, 7)
                    xlWorkSheet.Cells(xlRow, 8) = msgResult.TextMatrix(i, 8)
                    xlWorkSheet.Cells(xlRow, 9) = msgResult.TextMatrix(i, 9)
                    xlRow = xlRow + 1
                Next
            End If
            If cbokind.SelectedIndex = 2 Then
                For i = 1 To msgResult.Rows - 2
                    ' Sheet columns are source, new quantity, previous balance, cumulative
                    ' balance, handling, date and remark.
                    xlWorkSheet.Cells(xlRow, 1) = msgResult.TextMatrix(i, 2)
                    xlWorkSheet.Cells(xlRow, 2) = msgResult.TextMatrix(i, 4)
                    xlWorkSheet.Cells(xlRow, 3) = msgResult.TextMatrix(i, 3)
                    xlWorkSheet.Cells(xlRow, 4) = msgResult.TextMatrix(i, 5)
                    xlWorkSheet.Cells(xlRow, 5) = msgResult.TextMatrix(i, 6)
                    xlWorkSheet.Cells(xlRow, 6) = msgResult.TextMatrix(i, 1)
                    xlWorkSheet.Cells(xlRow, 7) = msgResult.TextMatrix(i, 7)
                    xlRow = xlRow + 1
                Next
            End If


            ' Only the local references are dropped; the workbook stays open in Excel.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlc = Nothing
            xlc1 = Nothing
            GC.Collect()
        Catch ex As Exception
            GC.Collect()
            ' Errors are shown as a message and not rethrown, so cmdSave_Click goes on to its
            ' database step even when the export fails.
            MsgBox(ex.Message) : Exit Function
        Finally
            GC.Collect()
        End Try
    End Function

    ''' <summary>
    ''' Applies the same right-click rule to the upload history grid, adding GroupBox1's offset
    ''' because msgUpLoad is positioned inside it.
    ''' </summary>
    Private Sub msgUpLoad_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgUpLoad.MouseUpEvent
        If e.button = 2 Then
            If msgUpLoad.Rows > 2 And msgUpLoad.Row <> msgUpLoad.Rows - 1 Then
                delUpload.Show(Me, New Point(GroupBox1.Left + msgUpLoad.Left + e.x, GroupBox1.Top + msgUpLoad.Top + e.y))
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected stored batches from the database: for each one, its
    ''' detail records in all four detail tables and then its UpLoadMain header, all sent as one
    ''' batch of statements.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Try
            Dim iRowFrom, iRowTo As Integer
            If msgUpLoad.Row = msgUpLoad.RowSel Then
                iRowFrom = msgUpLoad.Row
                iRowTo = msgUpLoad.Row
            ElseIf msgUpLoad.Row > msgUpLoad.RowSel Then
                iRowFrom = msgUpLoad.RowSel
                iRowTo = msgUpLoad.Row
            ElseIf msgUpLoad.Row < msgUpLoad.RowSel Then
                iRowFrom = msgUpLoad.Row
                iRowTo = msgUpLoad.RowSel
            End If
            ' Uses the same range sorting and blank-row clamp as MenuItem1_Click.
            If iRowFrom = msgUpLoad.Rows - 1 Then iRowFrom = iRowFrom - 1
            If iRowTo = msgUpLoad.Rows - 1 Then iRowTo = iRowTo - 1

            If MsgBox("您确定要排除所选的【" & iRowTo - iRowFrom + 1 & "】行数据吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.Yes Then
                Dim sql As String = ""
                For i As Integer = iRowTo To iRowFrom Step -1
                    ' Each batch's UID is cleared from all four detail tables, whatever its kind,
                    ' before its header is deleted.
                    sql = sql & " delete from UpLoadProduct where UID=" & UpLoadIDList(i - 1) & " delete from UpLoadWasteSteel where UID=" & UpLoadIDList(i - 1) & " delete from UpLoadMaterial where UID=" & UpLoadIDList(i - 1) & " delete from UpLoadEmploy where UID=" & UpLoadIDList(i - 1) & " delete from UpLoadMain where ID=" & UpLoadIDList(i - 1)
                Next
                If sql <> "" Then
                    ' Grid rows and UpLoadIDList entries are removed bottom-up only when
                    ' executeSQL reports success, so a failed delete leaves the list as it was.
                    If executeSQL(sql) Then
                        For i As Integer = iRowTo To iRowFrom Step -1
                            UpLoadIDList.RemoveAt(i - 1)
                            msgUpLoad.RemoveItem(i)
                        Next
                        showMSG("删除成功。", msgStyle.sysOK)
                    Else
                        showMSG("删除失败。", msgStyle.sysOK)
                    End If
                End If


            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
