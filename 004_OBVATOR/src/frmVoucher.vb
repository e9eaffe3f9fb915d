' Lets a user gather processing orders from the Mechanic table into a voucher, total them, save
' the voucher to the Voucher and VoucherDetail tables, delete it, and print it as a ruled form.
' Orders enter the grid msgDetail in two ways: one at a time by order number through
' SelectMechanic, or all at once by voucher number through SelectVoucher. Both pass Mechanic IDs
' to ShowDetail, which fills one row per order and lets getProsDetail add a row for each further
' tooth kind. The grid and listID are shared state kept in step: data rows run from 1 to Rows-2,
' the last row is always a blank placeholder, and listID(i-1) is the Mechanic ID behind grid row
' i. SaveVoucher, setMoney, mnuRemove and the print handler all rely on that pairing, so any code
' that adds or removes grid rows must change listID the same way.
Imports System.Xml
Public Class frmVoucher
    ''' <summary>
    ''' Loaded from set.xml by ReadXML during form load; its node positions supply strFValue and
    ''' printreport.
    ''' </summary>
    Dim xmlInfo As New XmlDocument
    Dim printcard As String = ""
    Dim printper As String = ""
    Dim printcode As String = ""
    ''' <summary>
    ''' Printer name from set.xml; when it is not empty, cmdPrint_Click sends the document to that
    ''' printer instead of the default one.
    ''' </summary>
    Dim printreport As String = ""
    ''' <summary>
    ''' Setting string from set.xml that cmdPrint_Click reads to choose between preview and direct
    ''' printing.
    ''' </summary>
    Dim strFValue As String = ""
    ''' <summary>
    ''' Holds one entry per filled grid row, so an order spread over three tooth-kind rows appears
    ''' three times; for example, rows A, A, B give listID {A, A, B}.
    ''' </summary>
    Dim listID As New ArrayList ' 此LIST存所选择的加工明细的主表ID

    Private Sub frmVoucher_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Places the form at a quarter of the free vertical space and centres it horizontally
            ' within sizePForm, before the settings are read.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ReadXML()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmVoucher_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Resets blnVoucher so it reads False once this form is gone.
            blnVoucher = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtVNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVNum.TextChanged

    End Sub

    Private Sub txtFNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFNo.TextChanged

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Empties the grid to its header and blank row and clears listID and the text boxes,
            ' so the next save starts a new voucher.
            Call clsAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Call SaveVoucher()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            ' Rows <= 2 means only the header and the blank placeholder remain, so nothing is
            ' shown; the voucher number must also exist in Voucher before anything is deleted.
            If msgDetail.Rows <= 2 Or txtVNum.Text = "" Or countKind("select ID from Voucher where VNumber='" & SqlText(txtVNum.Text) & "'") <= 0 Then
                MsgBox("没有找到需要删除的凭证信息。")
                Exit Sub
            End If
            ' Details go first because they are found through a subquery on Voucher; once the
            ' Voucher row is deleted that subquery would match nothing and the details would stay
            ' behind.
            Dim xStrSQL As String = "delete from VoucherDetail where VID in (select ID from Voucher where VNumber='" & SqlText(txtVNum.Text) & "')"
            executeSQL(xStrSQL)
            xStrSQL = "Delete from Voucher where VNumber='" & SqlText(txtVNum.Text) & "'"
            executeSQL(xStrSQL)
            showMSG("删除成功。", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Same empty test as deletion: two rows are the header plus the blank placeholder.
            If msgDetail.Rows <= 2 Then
                MsgBox("不能打印空内容。")
                Exit Sub
            End If
            ' Pdoc_PrintPage derives its x origin and column width from the left margin set here,
            ' so changing it moves the whole table.
            Pdoc.DocumentName = "加工单打印"
            Pdoc.DefaultPageSettings.Margins.Top = 120
            Pdoc.DefaultPageSettings.Margins.Left = 20
            Pdoc.DefaultPageSettings.Margins.Right = 20
            If printreport <> "" Then
                Pdoc.PrinterSettings.PrinterName = printreport
            End If

            ' A value whose third character is '1' opens the preview, a three-character value
            ' ending in anything else prints at once, and a value of any other length always
            ' previews.
            If strFValue.Length = 3 Then
                If strFValue.Substring(2, 1) = "1" Then
                    PrintPreviewDialog1.ShowDialog()
                Else
                    Pdoc.Print()
                End If

            Else
                PrintPreviewDialog1.ShowDialog()
            End If

        Catch Ex As Exception
            MsgBox(Ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' 凭证号回车，显示此凭证中的内容。
    Private Sub txtVNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVNum.KeyUp
        Try
            ' Only Enter loads the voucher, so typing a number does not query on every key.
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            Call SelectVoucher(txtVNum.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtFNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFNo.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            Call SelectMechanic(txtFNo.Text)
            ' Focus returns to the order box with its text selected, so the next order number can
            ' be typed straight over it.
            txtFNo.Focus()
            txtFNo.SelectAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#Region "函数"

    ' ClsAll()清除所有内容，并初始化数组的内容，为新建数据做准备
    Private Function clsAll()
        ' Rows = 1 keeps only the header; AddItem restores the blank placeholder row that
        ' ShowDetail writes into.
        msgDetail.Rows = 1
        msgDetail.AddItem("")
        listID.Clear()
        txtVNum.Clear()
        txtFNo.Clear()
        txtMoney.Clear()
        txtRemark.Clear()
    End Function

    ' ShowDetail实现以下功能：
    ' 实现从加工单主表中读取加工单信息到msgDetail的第一行，此条加工单的ID存入listID中。
    ' 再从加工单明细中读取所有的明细信息到msgDetail的第二行的所有列。
    Private Function ShowDetail(ByVal strMIDs As String)
        ' strMIDs is a comma list placed inside IN (...); an empty string returns at once and
        ' leaves the grid and total unchanged.
        If strMIDs = "" Then Exit Function
        Dim rs As New ADODB.Recordset
        Dim strSQL As String = "select ID,SendMan,FactureNo,Area,HName,DName,PName,Sub from Mechanic where ID in (" & strMIDs & ")"
        rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim nIndex As Integer
        If rs.RecordCount > 0 Then
            ' Only the first returned ID is compared with listID; when it is already shown, the
            ' whole call adds nothing, so an order entered twice by number does not appear twice.
            If listID.IndexOf(rs.Fields(0).Value) >= 0 Then
                rs.Close()
                Exit Function
            End If
            ' Each order is written into the current last row, which is the blank placeholder.
            ' Columns 1 to 6 come from the matching fields, column 9 holds the amount from Sub,
            ' and column 10 holds the number of any voucher already holding the order.
            For nIndex = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields(1).Value) Then msgDetail.TextMatrix(msgDetail.Rows - 1, 1) = rs.Fields(1).Value
                If Not IsDBNull(rs.Fields(2).Value) Then msgDetail.TextMatrix(msgDetail.Rows - 1, 2) = rs.Fields(2).Value
                If Not IsDBNull(rs.Fields(3).Value) Then msgDetail.TextMatrix(msgDetail.Rows - 1, 3) = rs.Fields(3).Value
                If Not IsDBNull(rs.Fields(4).Value) Then msgDetail.TextMatrix(msgDetail.Rows - 1, 4) = rs.Fields(4).Value
                If Not IsDBNull(rs.Fields(5).Value) Then msgDetail.TextMatrix(msgDetail.Rows - 1, 5) = rs.Fields(5).Value
                If Not IsDBNull(rs.Fields(6).Value) Then msgDetail.TextMatrix(msgDetail.Rows - 1, 6) = rs.Fields(6).Value
                If Not IsDBNull(rs.Fields(7).Value) Then
                    msgDetail.TextMatrix(msgDetail.Rows - 1, 9) = rs.Fields(7).Value
                Else
                    ' A missing amount becomes "0" because SaveVoucher puts column 9 unquoted into
                    ' its INSERT and needs a number there.
                    msgDetail.TextMatrix(msgDetail.Rows - 1, 9) = "0"
                End If

                msgDetail.TextMatrix(msgDetail.Rows - 1, 10) = GetFirstRecord("select VNumber from Voucher where ID in (select VID from VoucherDetail where MID=" & rs.Fields(0).Value & ")", 0, 0)
                ' The ID is added before getProsDetail runs, and getProsDetail appends one more
                ' copy for every extra tooth-kind row it creates, keeping listID aligned with the
                ' rows.
                listID.Add(rs.Fields(0).Value)
                Call getProsDetail(rs.Fields(0).Value)
                rs.MoveNext()
                msgDetail.AddItem("") ' 每循环一条加工单后，就再增加一行，以显示下一条加工单的信息。
                ' Renumbering after every order keeps column 0 correct while rows are still
                ' arriving; DoEvents lets the grid repaint during long loads.
                setListNum()
                System.Windows.Forms.Application.DoEvents()
            Next
        End If
        rs.Close()
        ' The total is recomputed from the database once all rows are in, not summed from the
        ' grid.
        setMoney()
    End Function

    ' setMoney() puts the sum of the shown orders into txtMoney.
    Private Sub setMoney()
        ' Starting the list with 0 keeps the IN clause valid when listID is empty. Duplicate IDs
        ' from tooth-kind rows do not double the sum, because IN only filters Mechanic rows:
        ' listID {5, 5, 8} gives IN (0,5,5,8), which sums Sub of rows 5 and 8 once each.
        Dim strMoneyIDs As String = 0
        For nIndex As Integer = 0 To listID.Count - 1
            strMoneyIDs = strMoneyIDs & "," & listID(nIndex)
        Next
        txtMoney.Text = GetFirstRecord("select Sum(Sub) from Mechanic where ID in (" & strMoneyIDs & ")", 1, 0)
    End Sub

    ' 读取所选加工单的所有加工明细，并一条一条显示在msgDetail中。
    Private Function getProsDetail(ByVal intMID As Integer)
        Dim rs As New ADODB.Recordset
        ' Each distinct tooth kind of one order becomes one grid row, with its kind in column 8
        ' and the count of MDetail items of that kind in column 7.
        Dim strsql As String = "select Distinct ToothKind from MDetail where MID=" & intMID

        rs.Open(strsql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For index As Integer = 0 To rs.RecordCount - 1
                ' The first kind shares the row ShowDetail is filling; every later kind opens a
                ' new row and pushes the same order ID, so listID keeps one entry per row. For
                ' example, kinds X, Y, Z give one shared row and two added rows, and listID gains
                ' two more copies of intMID.
                If index > 0 Then
                    msgDetail.AddItem("")
                    listID.Add(intMID)
                End If
                ' A null kind leaves columns 7 and 8 empty on that row, but the row and its listID
                ' entry still exist.
                If Not IsDBNull(rs.Fields(0).Value) Then
                    msgDetail.TextMatrix(msgDetail.Rows - 1, 8) = rs.Fields(0).Value
                    msgDetail.TextMatrix(msgDetail.Rows - 1, 7) = GetFirstRecord("select Count(ID) from MDetail where MID=" & intMID & " and ToothKind='" & SqlText(rs.Fields(0).Value) & "'", 0, 0)
                End If

                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function

    ' SelectMech(byval strFNo as string)通过加工单号查找加工单，
    ' 先查询msgDetail是否已包含此加工单的信息，如有则定位，如果没有，则先插入msgDetail，再将光标定位到此行
    Private Function SelectMechanic(ByVal strFNo As String)
        Dim nIndex As Integer
        If strFNo = "" Then Exit Function
        ' Scans only data rows 1 to Rows-2, skipping the header and the blank placeholder, and
        ' matches on column 2, the order number, which only the first row of each order carries.
        For nIndex = 1 To msgDetail.Rows - 2
            If msgDetail.TextMatrix(nIndex, 2) = strFNo Then
                msgDetail.Row = nIndex
                msgDetail.Focus()
                ' With the grid focused, the Left keystroke goes to the grid rather than to the
                ' text box.
                SendKeys.Send("{Left}")
                Exit Function
            End If
        Next
        ' The lookup uses txtFNo.Text rather than strFNo; txtFNo_KeyUp passes that same text, so
        ' the two agree there.
        Call ShowDetail(GetFirstRecord("select ID from Mechanic where FactureNo='" & SqlText(txtFNo.Text) & "'", 0, 1))
    End Function

    Private Function SelectVoucher(ByVal strVNo As String)
        ' Clears the grid and listID before the empty check, so Enter on an empty voucher box
        ' empties the display.
        msgDetail.Rows = 1
        msgDetail.AddItem("")
        listID.Clear()

        If strVNo = "" Then Exit Function
        ' All distinct order IDs linked to the voucher are passed in one call, and ShowDetail
        ' loads them together into the fresh grid.
        Call ShowDetail(GetFirstRecord("select Distinct MID from VoucherDetail,Voucher where Voucher.ID=VoucherDetail.VID and VNumber='" & SqlText(txtVNum.Text) & "'", 0, 1))
    End Function

    ' CreateVNum()函数实现自动生成凭证号
    ' 先取出表中ID中最大的一个，ID+1,再查找表中是否已包含相应的凭证号如果没有就返回此凭证号，有的话就ID加1，重新查找，直到找到一个可用的凭证号。
    Private Function CreateVNum() As String
        Dim nIndex As Integer   ' 记录循环次数
        Dim nVID As Integer = 0
        Dim rs As New ADODB.Recordset
        Dim strSQL As String = "select max(ID) from Voucher"

        ' 先取凭证号中最大的ID，ID+1确定一个凭证号，如果这个凭证号不存在就返回，不然就再加1，直到不超过100次
        nVID = GetFirstRecord(strSQL, 1, 0)
        ' Candidates are numeric text: with a largest ID of 57 it tries '58', then '59', up to
        ' '157'. Because + binds tighter than &, nVID + nIndex is added before it is joined into
        ' the SQL.
        For nIndex = 1 To 100
            If countKind("select ID from Voucher where VNumber='" & nVID + nIndex & "'") <= 0 Then
                Return nVID + nIndex
            End If
        Next

        ' 取出最后一个凭证号，加一，直到不超过100次
        strSQL = "select max(VNumber) from Voucher"
        ' When all hundred numeric candidates are taken, the largest existing number is used as a
        ' prefix with a counter appended, so a largest number V0059 yields V00591, V00592 and so
        ' on.
        strSQL = GetFirstRecord(strSQL, 0, 0)
        For nIndex = 1 To 100
            If countKind("select ID from Voucher where VNumber='" & SqlText(strSQL & nIndex) & "'") <= 0 Then
                Return strSQL & nIndex
            End If
        Next

        ' Returning empty text tells SaveVoucher to stop.
        MsgBox("自动取号失败，请手动输入凭证号。")
        Return ""
    End Function

    ' 保存凭证，先删除此凭证的所有原信息
    ' 再将此凭证上的内容保存到表中，以供以后查询
    Private Function SaveVoucher()
        ' The order check runs first, so a voucher with no rows is refused before any number is
        ' generated.
        If IsRightVNo() = False Then
            MsgBox("当前订单号不可用。")
            Exit Function
        End If
        If txtVNum.Text = "" Then
            ' An empty number is filled in automatically; the generated value stays in the text
            ' box even if the save stops later.
            txtVNum.Text = CreateVNum()
            If txtVNum.Text = "" Then
                MsgBox("自动取号失败。")
                Exit Function
            End If
        End If
        ' SumMoney is written from this box, so non-numeric text is replaced by 0 first.
        If Not IsNumeric(txtMoney.Text) Then txtMoney.Text = "0"

        Dim rs As New ADODB.Recordset
        Dim strSQL As String
        Dim nIndex As Integer
        ' When the number already exists, every order that voucher holds must be in listID;
        ' otherwise the delete-and-rewrite below would drop details the grid never showed. For
        ' example, a saved voucher with orders 5 and 8 but a grid showing only 5 is refused until
        ' the voucher is reloaded.
        If countKind("select ID from Voucher where VNumber='" & SqlText(txtVNum.Text) & "'") > 0 Then
            Dim stringid As String = 0
            For nIndex = 0 To listID.Count - 1
                stringid = stringid & "," & listID(nIndex)
            Next
            If countKind("select ID from VoucherDetail where MID not in (" & stringid & ") and VID in (select ID from Voucher where VNumber='" & SqlText(txtVNum.Text) & "')") > 0 Then
                MsgBox("当前凭证号中的某些明细没有显示出来，请在凭证号处按回车键。")
                Exit Function
            End If
        End If
        ' Saving rewrites the voucher: its details and header are deleted and then inserted again,
        ' with details deleted first for the same subquery reason as in cmdDel_Click.
        strSQL = "delete from VoucherDetail where VID in (select ID from Voucher where VNumber='" & SqlText(txtVNum.Text) & "')"
        executeSQL(strSQL)
        strSQL = "delete from Voucher where VNumber='" & SqlText(txtVNum.Text) & "'"
        executeSQL(strSQL)
        ' ID=0 is used to open the Voucher columns for AddNew; the new row's ID is read back from
        ' field 0 after Update.
        strSQL = "select ID,OTime,Operator,VNumber,SumMoney,Remark from Voucher where ID=0"
        rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        rs.Fields(1).Value = getDateAndTime(modGlobalFunction.[getType].type_Datetime, dtpVDate.Value, 1)
        rs.Fields(2).Value = gUserName
        rs.Fields(3).Value = txtVNum.Text
        rs.Fields(4).Value = txtMoney.Text
        rs.Fields(5).Value = txtRemark.Text
        rs.Update()
        Dim strVID As String = rs.Fields(0).Value
        rs.Close()

        ' Details are written only when a numeric ID came back, since that ID is concatenated into
        ' each INSERT.
        If Not IsNumeric(strVID) Then
            Exit Function
        End If
        ' 添加明细信息
        For nIndex = 1 To msgDetail.Rows - 2
            ' Only the first row of each order carries column 2, so each order gets one
            ' VoucherDetail row. Its ID comes from listID(nIndex - 1) through the row/list
            ' pairing, its salesman from column 1 and its price from column 9. For example, rows
            ' A/X, A/Y, B/Z insert A from row 1 and B from row 3.
            If msgDetail.TextMatrix(nIndex, 2) <> "" Then
                executeSQL("insert into VoucherDetail (VID,MID,SalesMan,Price) Values (" & strVID & "," & listID(nIndex - 1) & ",'" & SqlText(msgDetail.TextMatrix(nIndex, 1)) & "'," & msgDetail.TextMatrix(nIndex, 9) & ")")
            End If
        Next
        showMSG("凭证保存成功！", msgStyle.sysOK)
    End Function

    ''' <summary>
    ''' True only when listID is not empty and countKind reports no existing voucher, other than
    ''' the one numbered in txtVNum, holding any of the shown orders. Orders already held by another
    ''' voucher cannot be saved under this number.
    ''' </summary>
    Private Function IsRightVNo() As Boolean
        Dim nIndex As Integer
        Dim strMIDs As String
        Dim blnAss As Boolean = False
        ' Exiting here returns the Boolean default, False, so an empty grid can never be saved.
        If listID.Count <= 0 Then
            Exit Function
        End If
        ' The leading 0 keeps the IN list complete even with one ID, as in setMoney.
        strMIDs = 0
        For nIndex = 0 To listID.Count - 1
            strMIDs = strMIDs & "," & listID(nIndex)
        Next
        strMIDs = "select distinct VID from VoucherDetail where MID in (" & strMIDs & ") and VID not in (select ID from Voucher where VNumber='" & SqlText(txtVNum.Text) & "')"
        If countKind(strMIDs) <= 0 Then
            blnAss = True
        End If
        Return blnAss
    End Function

    ' 转义SQL字符串中的单引号
    Private Function SqlText(ByVal strValue As String) As String
        ' Nothing becomes empty text, and every single quote is doubled, so it's turns into it''s
        ' inside a quoted SQL literal.
        If strValue Is Nothing Then Return ""
        Return strValue.Replace("'", "''")
    End Function

    ' 读取安直配置信息
    Private Function ReadXML()
        ' XmlResolver = Nothing stops the document from fetching external resources while it
        ' loads.
        xmlInfo.XmlResolver = Nothing
        xmlInfo.Load(Application.StartupPath + "\set.xml")
        ' Settings are located purely by position: Item(1) of the document's children, then fixed
        ' child indexes. Adding or reordering nodes in set.xml changes which text each field
        ' receives. A missing node makes Item return Nothing, and the InnerText call then throws
        ' an error that the Load handler shows.
        strFValue = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText
        printcard = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(11).InnerText
        printper = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(12).InnerText
        printcode = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(14).InnerText
        printreport = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(15).InnerText
    End Function

    ' setListNum()函数设置所有显示的加工单的序号
    Private Function setListNum()
        Dim nIndex As Integer
        Dim nsetI As Integer = 0
        ' Only rows carrying an order number get a number, so extra tooth-kind rows stay blank:
        ' rows A, A-extra, B get 1, nothing, 2.
        For nIndex = 1 To msgDetail.Rows - 2
            If msgDetail.TextMatrix(nIndex, 2) <> "" Then
                nsetI = nsetI + 1
                msgDetail.TextMatrix(nIndex, 0) = nsetI
            End If
        Next
    End Function

    ' 凭证打印
    Private Sub Pdoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Pdoc.PrintPage
        Try

            Dim g As Graphics = e.Graphics
            Dim printPen As Pen = New Pen(Color.Black, 0.1F)
            Dim printPenBig As Pen = New Pen(Color.Black, 1.0F)
            Dim printPenBold As Pen = New Pen(Color.Black, 0.5F)
            Dim printFontCK As Font = New Font("华文行楷", 22, FontStyle.Bold)
            Dim printFont As Font = New Font("华文行楷", 12)
            Dim printFontLS As Font = New Font("隶书", 12)
            Dim printFontHead As Font = New Font("宋体", 11, FontStyle.Bold)
            Dim printFontCaption As Font = New Font("宋体", 8)
            Dim printFontContent As Font = New Font("华文行楷", 11)
            Dim printFontContentS As Font = New Font("华文行楷", 8)
            Dim intPageTop As Integer = 0
            Dim intSetX As Integer = 0
            Dim intSetY As Integer = 0
            Dim intOffsetY As Integer
            Dim index As Integer = 0
            '定义数据集
            Dim rs As New ADODB.Recordset
            Dim strSQL As String = ""
            Dim strFNo As String = ""


            Dim MoneyFormat As StringFormat = New StringFormat()
            Dim MoneyFormat1 As StringFormat = New StringFormat()
            MoneyFormat.Alignment = StringAlignment.Center
            MoneyFormat1.Alignment = StringAlignment.Far
            MoneyFormat.LineAlignment = StringAlignment.Center       ' 设定垂直对齐
            MoneyFormat1.LineAlignment = StringAlignment.Center       ' 设定垂直对齐

            Dim intSetLeft As Integer = 20

            Dim intNowY As Integer ' print current location
            Dim intColumnWidth As Integer ' The page Width
            Dim intRowHeight As Integer ' one row height
            Dim intRowHead As Integer ' head + foot row num
            Dim intPageHeight As Integer ' page Height

            ' For print number
            intSetY = 39 + intPageTop
            '设置边距
            intNowY = Pdoc.DefaultPageSettings.Margins.Left * 2

            ' 设置当前页打印位置
            intPageTop = Pdoc.DefaultPageSettings.Margins.Top

            ' 设置Page 可打印的高和宽
            intPageHeight = Pdoc.DefaultPageSettings.PaperSize.Height - Pdoc.DefaultPageSettings.Margins.Top - Pdoc.DefaultPageSettings.Margins.Bottom
            ' intNowY starts as twice the left margin, which is 40 with the margin of 20 set in
            ' cmdPrint_Click, and the column width leaves out three such amounts: an 827-wide page
            ' gives 827 - 120 = 707. intSetY was computed while intPageTop was still 0, so it is
            ' 39.
            intColumnWidth = Pdoc.DefaultPageSettings.PaperSize.Width - intNowY * 3
            ' Row height is 7/5 of the font height less 2, so a font height of 19 gives 26.6 - 2 =
            ' 24.6, stored as 25. The outer vertical rules run 12 rows plus 5.
            intRowHeight = printFont.Height * 7 / 5 - 2
            intRowHead = intRowHeight * 12 + 5
            intOffsetY = printFont.Height / 10

            ' In landscape the two extents are exchanged, so the column width takes the printable
            ' height.
            If Pdoc.DefaultPageSettings.Landscape = True Then
                Dim ntem As Integer
                ntem = intPageHeight
                intPageHeight = intColumnWidth
                intColumnWidth = ntem
            Else
                intPageHeight += 79
            End If

            intSetX = 0

            ' 写标头
            intPageTop = intSetLeft
            ' The title band starts at twice the margin-based origin, the same x the table uses
            ' once intNowY is doubled below.
            g.DrawString("管 理 凭 证", printFontCK, Brushes.Black, New RectangleF(intNowY * 2, intPageTop, intColumnWidth, printFontCK.Height + 5), MoneyFormat)

            ' 写题头
            intSetX = 0
            intPageTop += intSetY
            ' From here intNowY is the table's left edge, and every x position below is a fraction
            ' of intColumnWidth added to it.
            intNowY = intNowY * 2
            g.DrawString("示例齿科", printFont, Brushes.Black, New RectangleF(intNowY + 5, intPageTop, intColumnWidth / 4, printFontCK.Height))
            g.DrawString(getDateAndTime(modGlobalFunction.[getType].type_ChineseDate, Now, 1), printFontHead, Brushes.Black, New RectangleF(intNowY + intColumnWidth / 4, intPageTop, intColumnWidth / 2, printFontHead.Height), MoneyFormat)
            g.DrawString("凭证号 " & txtVNum.Text, printFontHead, Brushes.Black, New RectangleF(intNowY + intColumnWidth * 3 / 4, intPageTop, intColumnWidth * 3 / 8, printFontCK.Height))
            intOffsetY = printFont.Height / 4
            intPageTop = intPageTop + printFontHead.Height + 2

            g.DrawLine(printPenBig, intNowY, intPageTop, intNowY + intColumnWidth, intPageTop)
            g.DrawLine(printPenBig, intNowY, intPageTop, intNowY, intPageTop + intRowHead)

            intSetX = 0

            ' The header splits the width into quarters: order numbers in the first, two
            ' salesman/amount/seal groups across the middle half, and the account entry in the
            ' last quarter.
            g.DrawString("订单号", printFont, Brushes.Black, New RectangleF(intNowY + intSetX + 1, intPageTop + intOffsetY, intColumnWidth / 4, intRowHeight * 2 + 5), MoneyFormat)
            intSetX = intSetX + CInt(intColumnWidth / 4)
            g.DrawLine(printPenBig, intNowY + intSetX, intPageTop, intNowY + intSetX, intPageTop + intRowHead)
            g.DrawString("摘    要", printFont, Brushes.Black, New RectangleF(intNowY + intSetX + 1, intPageTop + intOffsetY, intColumnWidth / 2, intRowHeight + 3), MoneyFormat)

            intSetX = intSetX + CInt(intColumnWidth / 4)
            g.DrawLine(printPenBold, intNowY + intSetX, intPageTop + intRowHeight + 3, intNowY + intSetX, intPageTop + intRowHead)
            intSetX = intSetX + CInt(intColumnWidth / 4)
            g.DrawString("管理科目\金额", printFont, Brushes.Black, New RectangleF(intNowY + intSetX + 1, intPageTop + intOffsetY, intColumnWidth / 4, intRowHeight * 2 + 5), MoneyFormat)
            g.DrawLine(printPenBig, intNowY + intSetX, intPageTop, intNowY + intSetX, intPageTop + intRowHead)
            g.DrawLine(printPenBig, intNowY + intColumnWidth, intPageTop, intNowY + intColumnWidth, intPageTop + intRowHead)
            intPageTop += intRowHeight + 3

            g.DrawLine(printPenBig, intNowY + CInt(intColumnWidth / 4), intPageTop, intNowY + CInt(intColumnWidth * 3 / 4), intPageTop)
            g.DrawString("业务员", printFontContent, Brushes.Black, intNowY + CInt(intColumnWidth / 4) + 1, intPageTop + intOffsetY + 3)
            g.DrawString("金额", printFontContent, Brushes.Black, New RectangleF(intNowY + CInt(intColumnWidth / 3), intPageTop + 5, intColumnWidth / 12, intRowHeight), MoneyFormat)
            g.DrawString("签章", printFontContent, Brushes.Black, New RectangleF(intNowY + CInt(intColumnWidth * 5 / 12), intPageTop + 5, intColumnWidth / 12, intRowHeight), MoneyFormat)
            g.DrawString("业务员", printFontContent, Brushes.Black, intNowY + CInt(intColumnWidth / 2) + 1, intPageTop + intOffsetY + 3)
            g.DrawString("金额", printFontContent, Brushes.Black, New RectangleF(intNowY + CInt(intColumnWidth * 7 / 12), intPageTop + 5, intColumnWidth / 12, intRowHeight), MoneyFormat)
            g.DrawString("签章", printFontContent, Brushes.Black, New RectangleF(intNowY + CInt(intColumnWidth * 2 / 3), intPageTop + 5, intColumnWidth / 12, intRowHeight), MoneyFormat)
            intPageTop += intRowHeight + 2
            ' Nine thin rules split the ten body rows across the left three quarters; the right
            ' quarter gets only a middle rule at row 5.
            For index = 1 To 9
                g.DrawLine(printPen, intNowY, intPageTop + (intRowHeight * index), CInt(intNowY + intColumnWidth * 3 / 4), intPageTop + (intRowHeight * index))
            Next

            g.DrawLine(printPenBig, intNowY, intPageTop, intNowY + intColumnWidth, intPageTop) '横线，上

            g.DrawLine(printPenBig, intNowY + CInt(intColumnWidth * 3 / 4), intPageTop + intRowHeight * 5, intNowY + intColumnWidth, intPageTop + intRowHeight * 5) '横线，中
            g.DrawLine(printPenBig, intNowY, intPageTop + intRowHeight * 10, intNowY + intColumnWidth, intPageTop + intRowHeight * 10)   '横线。下


            g.DrawLine(printPen, intNowY + CInt(intColumnWidth / 8), intPageTop, intNowY + CInt(intColumnWidth / 8), intPageTop + intRowHeight * 10)

            g.DrawLine(printPen, intNowY + CInt(intColumnWidth / 3), intPageTop - intRowHeight - 2, intNowY + CInt(intColumnWidth / 3), intPageTop + intRowHeight * 10)
            g.DrawLine(printPen, intNowY + CInt(intColumnWidth * 5 / 12), intPageTop - intRowHeight - 2, intNowY + CInt(intColumnWidth * 5 / 12), intPageTop + intRowHeight * 10)


            g.DrawLine(printPen, intNowY + CInt(intColumnWidth * 7 / 12), intPageTop - intRowHeight - 2, intNowY + CInt(intColumnWidth * 7 / 12), intPageTop + intRowHeight * 10)
            g.DrawLine(printPen, intNowY + CInt(intColumnWidth * 2 / 3), intPageTop - intRowHeight - 2, intNowY + CInt(intColumnWidth * 2 / 3), intPageTop + intRowHeight * 10)
            Dim n As Integer
            Dim n1 As Integer = 1

            Dim intnj As Integer = 1
            ' Order numbers go two per body row in the first two eighths: intnj 1 draws at offset
            ' 0, intnj 2 draws at width/8 and then advances n1. Three orders fill row 1 left and
            ' right and row 2 left, and twenty fill all ten rows.
            For n = 1 To msgDetail.Rows - 2
                If msgDetail.TextMatrix(n, 2) <> "" Then
                    g.DrawString(msgDetail.TextMatrix(n, 2), printFontCaption, Brushes.Black, intNowY + CInt(intColumnWidth * (intnj - 1) / 8) + 1, intPageTop + intRowHeight * (n1 - 1) + intOffsetY + 5)
                    If intnj = 2 Then
                        n1 = n1 + 1
                        intnj = 1
                    Else
                        intnj = intnj + 1
                    End If
                End If

            Next
            ' Same leading-0 ID list as setMoney. The query totals Sub per salesman, and repeated
            ' IDs from tooth-kind rows do not inflate those totals.
            Dim strSID As String = 0
            For index = 0 To listID.Count - 1
                strSID = strSID & "," & listID(index)
            Next
            strSQL = "select Sendman,sum(sub) from Mechanic where Mechanic.ID in (" & strSID & ") group by Sendman"

            Dim strSum As String

            rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            If rs.RecordCount > 0 Then
                intnj = 1
                n1 = 1
                ' Here strSID receives the salesman and strSum the summed amount. Pairs print
                ' two per line, the name at 1/4 or 1/2 of the width and the amount at 1/3 or 7/12.
                For index = 0 To rs.RecordCount - 1
                    strSID = ""
                    strSum = ""
                    ' A null name or sum prints as empty text rather than failing the page.
                    If Not IsDBNull(rs.Fields(0).Value) Then
                        strSID = rs.Fields(0).Value
                    End If
                    If Not IsDBNull(rs.Fields(1).Value) Then
                        strSum = rs.Fields(1).Value
                    End If
                    g.DrawString(strSID, printFontContentS, Brushes.Black, New RectangleF(intNowY + CInt(intColumnWidth * intnj / 4), intPageTop + intRowHeight * (n1 - 1) + 5, intColumnWidth / 12, intRowHeight), MoneyFormat)
                    g.DrawString(strSum, printFontContentS, Brushes.Black, New RectangleF(intNowY + CInt(intColumnWidth / 3) + (intnj - 1) * CInt(intColumnWidth / 4), intPageTop + intRowHeight * (n1 - 1) + 5, intColumnWidth / 12, intRowHeight), MoneyFormat1)

                    If intnj = 2 Then
                        n1 = n1 + 1
                        intnj = 1
                    Else
                        intnj = intnj + 1
                    End If
                    rs.MoveNext()
                Next
            End If
            rs.Close()
            ' The debit and credit lines both show the box total. The amount in words is added
            ' only when that text is numeric, since ConvertToChineseNum receives it directly.
            g.DrawString("借:  应收帐款 " & txtMoney.Text, printFontContent, Brushes.Black, intNowY + CInt(intColumnWidth * 3 / 4) + 1, intPageTop + intRowHeight * 1.5)
            g.DrawString("        贷: 收入 " & txtMoney.Text, printFontContent, Brushes.Black, intNowY + CInt(intColumnWidth * 3 / 4) + 1, intPageTop + intRowHeight * 3)
            If IsNumeric(txtMoney.Text) Then
                g.DrawString("大写:" & ConvertToChineseNum(txtMoney.Text), printFontContent, Brushes.Black, New RectangleF(intNowY + CInt(intColumnWidth * 3 / 4) + 1, intPageTop + intRowHeight * 5 + intOffsetY, CInt(intColumnWidth / 4), intRowHeight * 5), MoneyFormat)
            End If
            g.DrawString("审核人:", printFont, Brushes.Black, New RectangleF(intNowY + intColumnWidth / 8, intPageTop + intRowHeight * 10 + 3, intColumnWidth / 4, printFontCK.Height))
            g.DrawString("制单人:", printFont, Brushes.Black, New RectangleF(intNowY + intColumnWidth * 3 / 4, intPageTop + intRowHeight * 10 + 3, intColumnWidth * 3 / 8, printFontCK.Height))
            ' Pens and fonts are created for each page and released here after drawing.
            printPen.Dispose()
            printPenBig.Dispose()
            printPenBold.Dispose()
            printFontCK.Dispose()
            printFont.Dispose()
            printFontLS.Dispose()
            printFontHead.Dispose()
            printFontCaption.Dispose()
            printFontContent.Dispose()
            printFontContentS.Dispose()

        Catch ex As Exception
            ' Any drawing or query error is shown with its source and message instead of leaving
            ' the print event.
            Dim strErr() As String = New String() {"系统执行时发生以下错误：" & vbLf & "错误源：", ex.Source.ToString, vbLf & "错误信息：", ex.Message.ToString, vbLf & vbLf & "请记录错误信息，并与管理员联系。"}
            MessageBox.Show(String.Concat(strErr), "系统提示")
        End Try
    End Sub

#End Region

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        Try
            Dim nIndex As Integer
            Dim nAllCount As Integer
            ' intRRows is captured once so every pass removes at the same index; after each
            ' RemoveItem the following rows shift up into it.
            Dim intRRows As Integer = msgDetail.Row()
            ' The blank placeholder row has no listID entry, so a row number beyond listID.Count
            ' leaves without removing anything.
            If listID.Count < msgDetail.Row() Then Exit Sub
            ' The number of rows to drop is the order's count of distinct tooth kinds, matching
            ' the rows getProsDetail created. For example, three kinds remove the selected row,
            ' the two below it and three listID entries. The selected row is the order's first
            ' row, because the context menu only opens on rows with an order number.
            nAllCount = GetFirstRecord("select count(Distinct ToothKind) from MDetail where MID=" & listID(msgDetail.Row() - 1), 1, 0)
            For nIndex = 1 To nAllCount
                listID.RemoveAt(intRRows - 1)
                msgDetail.RemoveItem(intRRows)
            Next
            ' Sequence numbers and the total are rebuilt from the remaining rows.
            setListNum()
            setMoney()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgDetail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgDetail.Enter

    End Sub

    Private Sub msgDetail_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgDetail.MouseUpEvent
        Try
            ' Row 0 is the header, so clicks there are ignored.
            If msgDetail.MouseRow <= 0 Then Exit Sub
            ' Button 2 is the right button; it moves the selection to the clicked row before the
            ' menu appears, so mnuRemove acts on that row.
            If e.button = 2 Then msgDetail.Row = msgDetail.MouseRow
            If msgDetail.TextMatrix(msgDetail.Row, 2) = "" Then Exit Sub
            If e.button = 2 Then
                ' Mouse coordinates are relative to the grid, so its Left and Top are added to
                ' place the menu in form coordinates.
                ctmMSG.Show(Me, New Point(e.x + msgDetail.Left, e.y + msgDetail.Top))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgDetail_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgDetail.DblClick
        Try
            ' Needs an order number in column 2 and a first permission character other than 0.
            If msgDetail.TextMatrix(msgDetail.Row, 2) = "" Or gUserPurview.Substring(0, 1) = 0 Then
                Exit Sub
            End If
            ' blnInputInfo keeps frmInputInfo a single MDI child: it is created only while the
            ' flag is False and reused afterwards.
            If blnInputInfo = False Then
                g_frmInputInfo = New frmInputInfo
                g_frmInputInfo.MdiParent = g_frmMain
                g_frmInputInfo.Show()
                blnInputInfo = True
            End If
            ShowChildform(g_frmInputInfo)
            ' The form is cleared first, then the order number from column 2 goes into txtID
            ' before readInfo(0) is called.
            g_frmInputInfo.clsAll()
            g_frmInputInfo.txtID.Text = msgDetail.TextMatrix(msgDetail.Row, 2)
            g_frmInputInfo.readInfo(0)
            ActiveFNO()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
