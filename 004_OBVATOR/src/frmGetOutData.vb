''' <summary>
''' Imports order lines from the first sheet of an Excel workbook into the msgResult grid, checks
''' them, and saves them as orders in one database transaction. Choosing a file in ofdExcel clears
''' the grid and runs ImportExcel. That method fills one grid row per sheet row and, through
''' repeatFactureno, ChangePos or Juge, and the product lookup, records any bad grid row in ErrLst
''' and paints the bad cell red. cmdSave refuses to save while ErrLst holds any row. Otherwise
''' SaveToDB writes one Mechanic header per run of consecutive rows that share an order number, plus
''' its detail and material rows. When chkChange is checked, delFInfo first deletes existing orders
''' with the same numbers.
''' </summary>
Public Class frmGetOutData
    ''' <summary>
    ''' Grid row numbers that failed a check during the latest import, with no duplicates; cleared
    ''' at the start of each ImportExcel and read by cmdSave to block saving.
    ''' </summary>
    Private ErrLst As New ArrayList

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Try
            ' The FileOk handler fires inside ShowDialog and imports the file, so FileName is
            ' blanked only after the import has read it.
            Me.ofdExcel.FilterIndex = 2
            Me.ofdExcel.Filter = "Excel文件(*.xls)|*.xls"
            Me.ofdExcel.ShowDialog()
            ofdExcel.FileName = ""
        Catch ex As Exception
            WriteErrLogFile("frmGetOutData", "cmdImport_Click", Err.Description)
        End Try
        ' The grid holds a header row and a trailing blank row, so two are subtracted: three
        ' imported lines give Rows = 5 and a count of 3.
        lblCount.Text = msgResult.Rows - 2 & "条记录"
    End Sub

    Private Sub frmGetOutData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            '表格的列（导入表格的各列，加上序号、数量、小计）
            Dim strHeads() As String = {"序号", "单号", "医院", "医生", "患者", "收件时间", "交货时间", "完成时间", "盒子颜色", "星级", "备注", "颜色", "牙位", "产品", "数量", "单价", "小计"}
            ' The 17 headings fix the grid column indexes that ImportExcel and SaveToDB use, 0 to
            ' 16.
            msgResult.Cols = strHeads.Length
            For i As Integer = 0 To strHeads.Length - 1
                msgResult.TextMatrix(0, i) = strHeads(i)
            Next
            ' Leaves the header plus one blank row, which ImportExcel fills first.
            clsMSG()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Any flagged row blocks the whole save; the user has to correct the workbook and
            ' import it again.
            If ErrLst.Count > 0 Then
                MsgBox("存在错误数据，请重新修改导入！")
                Exit Sub
            End If
            Me.cmdSave.Enabled = False
            ' SaveToDB returns True on failure, so a True result rolls back every insert and
            ' delete made since BeginTrans, including those from delFInfo.
            cnnGlobal.BeginTrans()
            If SaveToDB() = True Then
                cnnGlobal.RollbackTrans()
                Me.cmdSave.Enabled = True
                Exit Sub
            End If
            showMSG("保存成功！", msgStyle.sysOK)

            cnnGlobal.CommitTrans()
            Me.cmdSave.Enabled = True
        Catch ex As Exception
            cnnGlobal.RollbackTrans()
            Me.cmdSave.Enabled = True
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            clsMSG()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmGetOutData_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            blnGetOutDate = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ofdExcel_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofdExcel.FileOk
        Try
            ' Clears rows from any earlier import before the new file is read.
            clsMSG()
            ImportExcel()
        Catch ex As Exception
            WriteErrLogFile("frmGetOutData", "ofdPic_FileOk", Err.Description)
            MsgBox(ex.Message)
        End Try
    End Sub

    '删除旧单号信息
    Private Function delFInfo(ByVal strFNo As String)
        Dim i As Integer = 0
        Dim str, strID As String
        strID = ""
        Dim rsTmep As New ADODB.Recordset
        Dim lstID, lstF As New ArrayList
        ' IDs and order numbers are collected into two parallel lists so each deleted order can be
        ' logged after the deletes.
        str = "select ID,FactureNo from Mechanic where FactureNo in (" & strFNo & ")"
        rsTmep.Open(str, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rsTmep.RecordCount > 0 Then
            For i = 0 To rsTmep.RecordCount - 1
                lstID.Add(rsTmep.Fields(0).Value)
                lstF.Add(rsTmep.Fields(1).Value)
                If strID = "" Then
                    strID = rsTmep.Fields(0).Value
                Else
                    strID = strID & "," & rsTmep.Fields(0).Value
                End If
                rsTmep.MoveNext()
            Next
        End If
        rsTmep.Close()

        ' No existing order matches, so nothing is deleted or logged.
        If strID = "" Then Exit Function
        str = "delete from Mechanic where ID in (" & strID & ")"
        If cnnGlobal.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(str)
        Else
            cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            cnnGlobal.Open(strConStr)
            cnnGlobal.Execute(str)
        End If
        ' The MDDetail log is written while those rows still exist, before the delete below.
        SaveOperatMDDetailLogEx(" And MID in (" & strID & ") ", "导入数据界面", "")
        ' MDDetail rows are found through MDetail, so they must be deleted before the MDetail rows
        ' they hang from.
        str = "delete from MDDetail where MDID in (select ID from MDetail where MID in (" & strID & "))"
        If cnnGlobal.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(str)
        Else
            cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            cnnGlobal.Open(strConStr)
            cnnGlobal.Execute(str)
        End If
        str = "delete from MDetail where MID in (" & strID & ")"
        If cnnGlobal.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(str)
        Else
            cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            cnnGlobal.Open(strConStr)
            cnnGlobal.Execute(str)
        End If
        For i = 0 To lstID.Count - 1
            SaveBLog("导入更新", lstID(i), lstF(i), "", "")
        Next
    End Function

    ''' <summary>
    ''' Resets the grid to its header row plus one empty row.
    ''' </summary>
    Private Function clsMSG()
        msgResult.Rows = 1
        msgResult.AddItem("")
    End Function

    '导入表格处理
    Private Function ImportExcel()
        Dim i As Integer
        If ofdExcel.FileName = "" Then Exit Function

        Dim strFileName, strFinf As String
        strFileName = ofdExcel.FileName
        Dim myXls As New Excel.ApplicationClass
        Dim myBooks As Excel.Workbook
        Dim mySheet As Excel.Worksheet
        Dim myRange, myRange1 As Excel.Range
        strFinf = ""

        myXls.Application.DisplayAlerts = False
        myXls.Visible = False
        ErrLst.Clear()
        Try
        myBooks = myXls.Workbooks.Open(strFileName)
        ' Only the first worksheet is read.
        mySheet = myBooks.Sheets(1)

        i = 2
        Do
            ' A blank order number, hospital or tooth-position cell ends the import.
            If mySheet.Cells(i, 1).FormulaR1C1 = "" Or mySheet.Cells(i, 2).FormulaR1C1 = "" Or mySheet.Cells(i, 12).FormulaR1C1 = "" Then
                Exit Do
            End If
            ' Column 0 gets the line number: sheet row 2 becomes 1.
            msgResult.TextMatrix(msgResult.Rows - 1, 0) = i - 1
            ' Checked before writing the order number, so the row is flagged against what the
            ' database holds now.
            repeatFactureno(mySheet.Cells(i, 1).FormulaR1C1, msgResult.Rows - 1)
            msgResult.TextMatrix(msgResult.Rows - 1, 1) = mySheet.Cells(i, 1).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 2) = mySheet.Cells(i, 2).FormulaR1C1

            ' Sheet columns 5 to 7 must all be valid dates, or the import stops at that row with a
            ' message.
            If (Not IsValidDate(mySheet.Cells(i, 5).FormulaR1C1)) Or (Not IsValidDate(mySheet.Cells(i, 6).FormulaR1C1)) Or (Not IsValidDate(mySheet.Cells(i, 7).FormulaR1C1)) Then
                MsgBox("第" & i.ToString & "行时间格式有错误，请检查！")
                Exit Function
            End If

            msgResult.TextMatrix(msgResult.Rows - 1, 3) = mySheet.Cells(i, 3).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 4) = mySheet.Cells(i, 4).FormulaR1C1
            ' strFinf collects the text columns that SaveToDB later puts inside quoted SQL
            ' literals, so the apostrophe check below can reject them.
            strFinf = mySheet.Cells(i, 1).FormulaR1C1 & mySheet.Cells(i, 2).FormulaR1C1 & mySheet.Cells(i, 3).FormulaR1C1 & mySheet.Cells(i, 4).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 5) = mySheet.Cells(i, 5).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 6) = mySheet.Cells(i, 6).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 7) = mySheet.Cells(i, 7).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 8) = mySheet.Cells(i, 8).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 9) = ChangeSmb(mySheet.Cells(i, 9).FormulaR1C1)
            msgResult.TextMatrix(msgResult.Rows - 1, 10) = mySheet.Cells(i, 10).FormulaR1C1
            msgResult.TextMatrix(msgResult.Rows - 1, 11) = mySheet.Cells(i, 11).FormulaR1C1
            strFinf = strFinf & mySheet.Cells(i, 8).FormulaR1C1 & mySheet.Cells(i, 9).FormulaR1C1 & mySheet.Cells(i, 10).FormulaR1C1 & mySheet.Cells(i, 11).FormulaR1C1

            If Me.radEurope.Checked = True Then
                ' The radEurope option picks how tooth positions are read: Juge keeps two-digit
                ' codes as typed, and ChangePos checks 1 to 32 numbering and converts each entry.
                msgResult.TextMatrix(msgResult.Rows - 1, 12) = Juge(mySheet.Cells(i, 12).FormulaR1C1, msgResult.Rows - 1)
            Else
                msgResult.TextMatrix(msgResult.Rows - 1, 12) = ChangePos(mySheet.Cells(i, 12).FormulaR1C1, msgResult.Rows - 1)
            End If

            msgResult.TextMatrix(msgResult.Rows - 1, 13) = mySheet.Cells(i, 13).FormulaR1C1
            ' A product name that matches no Product row flags the row and paints column 13 red;
            ' the row is still shown.
            If GetFirstRecord("Select ID from Product Where Name='" & Replace(mySheet.Cells(i, 13).FormulaR1C1, "'", "''") & "'", 1, 0) <= 0 Then
                If ErrLst.IndexOf(msgResult.Rows - 1) < 0 Then
                    ErrLst.Add(msgResult.Rows - 1)
                End If

                msgResult.Row = msgResult.Rows - 1
                msgResult.Col = 13
                msgResult.CellForeColor = Color.White
                msgResult.CellBackColor = Color.Red
            End If
            strFinf = strFinf & mySheet.Cells(i, 13).FormulaR1C1

            ' Quantity is the number of comma-separated positions: "11,12,21" has two commas, so
            ' it gives 3.
            msgResult.TextMatrix(msgResult.Rows - 1, 14) = CharCount(msgResult.TextMatrix(msgResult.Rows - 1, 12), ",") + 1

            ' A numeric price in sheet column 15 is used as given; otherwise the price comes from
            ' getProductPrice, using the hospital and the product.
            If IsNumeric(mySheet.Cells(i, 15).FormulaR1C1) = True Then
                msgResult.TextMatrix(msgResult.Rows - 1, 15) = mySheet.Cells(i, 15).FormulaR1C1
            Else
                msgResult.TextMatrix(msgResult.Rows - 1, 15) = getProductPrice(mySheet.Cells(i, 2).FormulaR1C1, mySheet.Cells(i, 13).FormulaR1C1)
            End If
            ' Subtotal = quantity × unit price, for example 3 × 200 = 600; it is 0 if either is
            ' not numeric.
            msgResult.TextMatrix(msgResult.Rows - 1, 16) = SetSum(msgResult.TextMatrix(msgResult.Rows - 1, 14), msgResult.TextMatrix(msgResult.Rows - 1, 15))

            If strFinf.IndexOf("'") >= 0 Then
                MsgBox("第" & i & "行包含单引号，请去掉单引号后再次导入。")
                Exit Function
            End If

            msgResult.AddItem("")
            i = i + 1
        Loop While (i <= 501)
        Finally
        myXls.Workbooks.Close()
        myXls.Quit()
        End Try
        myXls = Nothing
        myBooks = Nothing
        mySheet = Nothing
        myRange = Nothing
        myRange1 = Nothing
        GC.Collect()
    End Function

    ''' <summary>
    ''' HName receives the hospital name and ToothKind the product name. SystemSet ProPriceKind
    ''' picks the source: 0 uses only the hospital's PValue price, 1 always uses the Product price,
    ''' and any other value uses the hospital price when it is above 0 and otherwise the Product
    ''' price.
    ''' </summary>
    Private Function getProductPrice(ByVal HName As String, ByVal ToothKind As String)
        Dim tb As New DataTable
        Dim str1 As String
        Dim price As Double = 0
        Dim ProPriceKind As Integer = 0
        HName = Replace(HName, "'", "''")
        ToothKind = Replace(ToothKind, "'", "''")
        str1 = "select Isnull(Value1,0) from SystemSet where kind='ProPriceKind'"
        tb = DataS(str1)
        If tb.Rows.Count > 0 Then
            ProPriceKind = tb.Rows(0)(0)
        End If

        ' Hospitals whose isexist equals 1 are left out; if no row matches, price stays 0.
        str1 = "select Isnull(Price,0) from PValue where PName='" & ToothKind & "' and HID in (select ID from Hospital where Name='" & HName & "' and isnull(isexist,0)<>1) "
        tb = DataS(str1)
        If tb.Rows.Count > 0 Then
            price = tb.Rows(0)(0)
        End If

        If ProPriceKind = 0 Then
            Return price
        End If

        If ProPriceKind = 1 Then
        Else
            If price > 0 Then
                Return price
            End If
        End If
        ' If no valid Product row matches, the hospital price found above is returned unchanged.
        ' Example with kind 2: hospital price 0 and product price 150 return 150.
        str1 = "select Price from Product where  IsInvalid<>1 and Name='" & ToothKind & "'"
        tb = DataS(str1)
        If tb.Rows.Count > 0 Then
            price = tb.Rows(0)(0)
        End If
        Return price
    End Function

    ''' <summary>
    ''' Flags a row when its order number cannot be imported. With chkChange unchecked, any existing
    ''' order with that number counts. With it checked, an existing order counts only if it already
    ''' has MDDetail rows, because other matches are deleted and replaced by delFInfo.
    ''' </summary>
    Private Sub repeatFactureno(ByVal Fac As String, ByVal row As Integer)
        Dim n As Integer = 0
        Fac = Replace(Fac, "'", "''")
        If Me.chkChange.Checked = False Then
            If countKind("select ID from Mechanic where FactureNo in ('" & Fac & "')") > 0 Then n = 1
        Else
            If countKind("Select ID from MDDetail where mid in (select ID from Mechanic where FactureNo in ('" & Fac & "'))") > 0 Then n = 1
        End If

        If (ErrLst.IndexOf(row) < 0) And n = 1 Then
            ErrLst.Add(row)
            msgResult.Row = row
            msgResult.Col = 1
            msgResult.CellForeColor = Color.White
            msgResult.CellBackColor = Color.Red
        End If
    End Sub

    '保存
    Private Function SaveToDB() As Boolean
        ' Starts as True (failure); every early Exit Function keeps that value, and only the end
        ' of the method sets False.
        SaveToDB = True

        Dim i, j, tempRow As Integer

        Dim str, str1, strFNo, strMID, mexicoPos(), strMaber As String
        Dim decSub As Decimal
        str = ""
        Dim rsTmep As New ADODB.Recordset
        strFNo = ""
        strMID = ""
        Dim lst As New ArrayList

        ' The trailing blank grid row, Rows - 1, is left out here and in the save loop.
        For tempRow = 1 To msgResult.Rows - 2
            If str = "" Then
                str = "'" & msgResult.TextMatrix(tempRow, 1) & "'"
            Else
                str = str & ",'" & msgResult.TextMatrix(tempRow, 1) & "'"
            End If
        Next

        If chkChange.Checked = True Then
            delFInfo(str)
        End If

        For tempRow = 1 To msgResult.Rows - 2
            strFNo = msgResult.TextMatrix(tempRow, 1)
            '订单的总价：本单连续各行（下面一起写入明细的行）小计之和
            decSub = 0
            For i = tempRow To msgResult.Rows - 2
                If msgResult.TextMatrix(i, 1) <> strFNo Then Exit For
                decSub = decSub + CDec(msgResult.TextMatrix(i, 16))
            Next
            str = "insert into Mechanic(FactureNo,HName,Area,DName,PName,InputDate,AcceptDate,DeliverDate,FinishDate,Finished,BoxColor,MQuality,Remark,Sub,Priced,Isvip,IsPersonal,TryState,IsFree)" & _
            " Values('" & strFNo & "','" & msgResult.TextMatrix(tempRow, 2) & "','" & getArea(msgResult.TextMatrix(tempRow, 2)) & "','" & msgResult.TextMatrix(tempRow, 3) & "','" & msgResult.TextMatrix(tempRow, 4) & "','" & getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1) & "','" & msgResult.TextMatrix(tempRow, 5) & "','" & msgResult.TextMatrix(tempRow, 6) & "','" & msgResult.TextMatrix(tempRow, 7) & "',-1,'" & msgResult.TextMatrix(tempRow, 8) & "','" & msgResult.TextMatrix(tempRow, 9) & "','" & msgResult.TextMatrix(tempRow, 10) & "'," & decSub & ",0,'" & getIsVip(msgResult.TextMatrix(tempRow, 2)) & "',1,0,0)"
            If executeSQL(str) = False Then Exit Function

            '新单的 ID 在保存所用的连接（及其事务）上读取
            strMID = 0
            ' The new ID is found again by order number, because the insert does not return it.
            rsTmep.Open("select ID from Mechanic where FactureNo='" & strFNo & "'", cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rsTmep.RecordCount > 0 Then strMID = rsTmep.Fields(0).Value
            rsTmep.Close()
            If strMID > 0 Then
                j = 0
                ' tempRow moves forward through each consecutive row with the same order number,
                ' so the outer For continues after the group. For the last data row, row tempRow +
                ' 1 is the blank row, whose empty order number ends the group.
                Do While strFNo = msgResult.TextMatrix(tempRow, 1)
                    j = j + 1
                    ' j is reused by the color loop below, which leaves it at least 1, so every
                    ' pass after the first still compares the next row.
                    If j > 1 Then
                        If strFNo <> msgResult.TextMatrix(tempRow + 1, 1) Then
                            Exit Do
                        Else
                            tempRow = tempRow + 1
                        End If
                    End If
                    lst.Clear()
                    ' Each numeric tooth position becomes its own MDetail row at the unit price,
                    ' so "11,12" inserts two rows.
                    ExStrToList(msgResult.TextMatrix(tempRow, 12), lst)
                    For i = 0 To lst.Count - 1
                        str = "insert into MDetail(MID,ToothKind,TPosition,Price,Color) Values(" & strMID & ",'" & msgResult.TextMatrix(tempRow, 13) & "','" & lst(i) & "'," & msgResult.TextMatrix(tempRow, 15) & ",'" & msgResult.TextMatrix(tempRow, 11) & "')"
                        If executeSQL(str) = False Then Exit Function
                    Next

                    ' The color cell is split on "/" into a quoted SQL list: "A2/A3" becomes
                    ' 'A2','A3'.
                    mexicoPos = msgResult.TextMatrix(tempRow, 11).Split("/")
                    str1 = ""
                    For j = 0 To mexicoPos.Length - 1
                        If str1 = "" Then
                            str1 = "'" & mexicoPos(j) & "'"
                        Else
                            str1 = str1 & ",'" & mexicoPos(j) & "'"
                        End If
                    Next

                    strMaber = ""
                    ' Copies one certificate row for each material linked to the product whose
                    ' type is among those colors or which is marked metal.
                    strMaber = "insert into CertificateMaterial(MID,Material,Provider,MCount,CNum1,CNum2,Operator,OTime,Dept,Color,Product,Barcode) select " & strMID & ",MS.Name,MS.Producer,null,MS.LotNO2,MS.LotNO1,'" & gUserName & "','" & Now & "','" & gUserDept & "',MS.Type,'" & msgResult.TextMatrix(tempRow, 13) & "',''  from(select Name,Type,LotNO2,LotNO1,Producer from MaterialSet where (type in(" & str1 & ") or IsMetal=1) and  ID in(select MID from MaterialSet_Product where PID in(select ID from Product where Name='" & msgResult.TextMatrix(tempRow, 13) & "'))) MS "
                    ' A failed material insert only shows a warning; the save and its transaction
                    ' go on.
                    If executeSQL(strMaber) = False Then MsgBox("添加主体材料失败。单号【" & msgResult.TextMatrix(tempRow, 1) & "】")
                Loop
                InsertDisnfect(strMID, 0, 0, False)
            End If

            SaveBLog("导入订单信息", strMID, Trim(strFNo), "", "")
            ' Lets the form repaint between orders during a long save.
            Application.DoEvents()
        Next
        SaveToDB = False
    End Function

    ''' <summary>
    ''' Maps a star mark to a SystemSet MQuality value: "" gives the first value, "*" the second,
    ''' "**" the third, and anything else the fourth. Null values are skipped, and the list is
    ''' padded with "" up to four entries.
    ''' </summary>
    Private Function ChangeSmb(ByVal str As String) As String
        Dim i As Integer
        Dim lst As New ArrayList

        Dim rsTmep As New ADODB.Recordset
        Dim str1 As String

        str1 = "select Value1 from SystemSet where Kind='MQuality'"
        rsTmep.Open(str1, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rsTmep.RecordCount > 0 Then
            For i = 0 To rsTmep.RecordCount - 1
                If Not IsDBNull(rsTmep.Fields(0).Value) Then
                    lst.Add(rsTmep.Fields(0).Value)
                End If
                rsTmep.MoveNext()
            Next
        End If
        rsTmep.Close()
        While lst.Count < 4
            lst.Add("")
        End While

        If str = "" Then
            Return lst(0)
        ElseIf str = "*" Then
            Return lst(1)
        ElseIf str = "**" Then
            Return lst(2)
        Else
            Return lst(3)
        End If
    End Function

    ''' <summary>
    ''' Splits a comma list of positions, flags the row for any invalid entry, converts L/l to 60
    ''' and U/u to 50, passes each entry through ExchangePos with 1, and rejoins them with commas.
    ''' An empty input returns Nothing.
    ''' </summary>
    Private Function ChangePos(ByVal strPos As String, ByVal row As Integer) As String
        If strPos = "" Then Exit Function
        Dim i As Integer
        Dim lst As New ArrayList
        Dim str As String

        While strPos <> ""
            If strPos.IndexOf(",") >= 0 Then
                str = strPos.Substring(0, strPos.IndexOf(","))
            Else
                str = strPos
            End If
            If IsNumeric(str) Then
                ' And binds tighter than Or: a number is flagged when it is outside 1 to 32 and is
                ' not 50, 59, 60 or 69, or when it contains a decimal point.
                If (CInt(str) < 1 Or CInt(str) > 32) And CInt(str) <> 50 And CInt(str) <> 59 And CInt(str) <> 60 And CInt(str) <> 69 Or str.IndexOf(".") > -1 Then
                    If ErrLst.IndexOf(row) < 0 Then
                        ErrLst.Add(row)
                        msgResult.Row = row
                        msgResult.Col = 12
                        msgResult.CellForeColor = Color.White
                        msgResult.CellBackColor = Color.Red
                    End If
                End If
                ' Flagged numbers are still kept, so the grid shows what was typed.
                lst.Add(str)
            ElseIf str = "L" Or str = "l" Then
                lst.Add(60)
            ElseIf str = "U" Or str = "u" Then
                lst.Add(50)
            Else
                If ErrLst.IndexOf(row) < 0 Then
                    ErrLst.Add(row)
                    msgResult.Row = row
                    msgResult.Col = 12
                    msgResult.CellForeColor = Color.White
                    msgResult.CellBackColor = Color.Red
                End If
            End If

            If strPos.IndexOf(",") >= 0 Then
                str = strPos.Substring(strPos.IndexOf(",") + 1, strPos.Length - (strPos.IndexOf(",") + 1))
            Else
                str = ""
            End If
            strPos = str
        End While
        For i = 0 To lst.Count - 1
            lst(i) = ExchangePos(lst(i), 1)
        Next
        str = ""
        For i = 0 To lst.Count - 1
            If str = "" Then
                str = lst(i)
            Else
                str = str & "," & lst(i)
            End If
        Next
        ChangePos = str
    End Function

    ''' <summary>
    ''' Same parsing as ChangePos, but a valid entry is a two-digit code whose first digit is 1 to 4
    ''' and second is 1 to 8, or 50, 59, 60 or 69. For example, "11" passes, "19" is flagged, and a
    ''' one-digit "5" is flagged. Entries are not converted through ExchangePos.
    ''' </summary>
    Private Function Juge(ByVal strPos As String, ByVal row As Integer) As String
        If strPos = "" Then Exit Function
        Dim i As Integer
        Dim lst As New ArrayList
        Dim str, str1, str2 As String
        str1 = "1234"
        str2 = "12345678"

        While strPos <> ""
            If strPos.IndexOf(",") >= 0 Then
                str = strPos.Substring(0, strPos.IndexOf(","))
            Else
                str = strPos
            End If
            If IsNumeric(str) = True And str.Length = 2 Then
                If (str1.IndexOf(str.Substring(0, 1)) < 0 Or str2.IndexOf(str.Substring(1, 1)) < 0) And CInt(str) <> 50 And CInt(str) <> 59 And CInt(str) <> 60 And CInt(str) <> 69 Or str.IndexOf(".") > -1 Then
                    If ErrLst.IndexOf(row) < 0 Then
                        ErrLst.Add(row)
                        msgResult.Row = row
                        msgResult.Col = 12
                        msgResult.CellForeColor = Color.White
                        msgResult.CellBackColor = Color.Red
                    End If
                End If
                lst.Add(str)
            ElseIf str = "L" Or str = "l" Then
                lst.Add(60)
            ElseIf str = "U" Or str = "u" Then
                lst.Add(50)
            Else
                If ErrLst.IndexOf(row) < 0 Then
                    ErrLst.Add(row)
                    msgResult.Row = row
                    msgResult.Col = 12
                    msgResult.CellForeColor = Color.White
                    msgResult.CellBackColor = Color.Red
                End If
            End If

            If strPos.IndexOf(",") >= 0 Then
                str = strPos.Substring(strPos.IndexOf(",") + 1, strPos.Length - (strPos.IndexOf(",") + 1))
            Else
                str = ""
            End If
            strPos = str
        End While
        str = ""
        For i = 0 To lst.Count - 1
            If str = "" Then
                str = lst(i)
            Else
                str = str & "," & lst(i)
            End If
        Next
        Return str
    End Function

    ''' <summary>
    ''' Returns 0 unless both values are numeric; "3" and "200" give 600.
    ''' </summary>
    Private Function SetSum(ByVal str1 As String, ByVal str2 As String) As Decimal
        SetSum = 0

        If IsNumeric(str1) = False Or IsNumeric(str2) = False Then
            Exit Function
        Else
            SetSum = CDec(str1) * CDec(str2)
        End If
    End Function

    ''' <summary>
    ''' Returns the hospital's Area from the first matching row, or "" when no name is given.
    ''' </summary>
    Private Function getArea(ByVal strHName As String) As String
        getArea = ""

        If strHName <> "" Then
            getArea = GetFirstRecord("select Area from Hospital where Name ='" & strHName & "'", 0, 0)
        Else
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Returns the hospital's IsVip value, or "" when no name is given.
    ''' </summary>
    Private Function getIsVip(ByVal strHName As String) As String
        getIsVip = ""

        If strHName <> "" Then
            getIsVip = GetFirstRecord("select IsVip from Hospital where Name ='" & strHName & "'", 0, 0)
        Else
            Exit Function
        End If
    End Function

    '将字符串转换成list数组
    Private Function ExStrToList(ByVal strPos As String, ByRef list As ArrayList)
        list.Clear()
        If strPos = "" Then Exit Function
        Dim str As String
        While strPos <> ""
            If strPos.IndexOf(",") >= 0 Then
                str = strPos.Substring(0, strPos.IndexOf(","))
            Else
                str = strPos
            End If
            If IsNumeric(str) Then
                list.Add(str)
            End If
            If strPos.IndexOf(",") >= 0 Then
                str = strPos.Substring(strPos.IndexOf(",") + 1, strPos.Length - (strPos.IndexOf(",") + 1))
            Else
                str = ""
            End If
            strPos = str
        End While
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

    End Sub
End Class
