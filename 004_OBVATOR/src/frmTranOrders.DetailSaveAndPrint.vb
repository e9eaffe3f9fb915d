Imports System.Data.SqlClient

'网络订单：明细、附件的录入，转为正式订单（保存）、删除和打印
Partial Public Class frmTranOrders
    Inherits System.Windows.Forms.Form

    '明细表：序号、产品、牙位、颜色、材料、价格
    Private Sub setGrid()
        ' Rows = 2 leaves header row 0 and one empty row 1. The rest of the form relies on the
        ' grid always ending with one empty row, which txtPosition_KeyUp fills next.
        msgPrice.Cols = 6
        msgPrice.Rows = 2
        msgPrice.Clear()
        ' The column order fixed here is what every other method reads: 1 product, 2 position, 3
        ' colour, 4 material, 5 price, with 0 as the sequence number.
        Dim arrTitle() As String = {"序号", "产品", "牙位", "颜色", "材料", "价格"}
        Dim arrWidth() As Integer = {500, 1800, 800, 800, 1200, 900}
        For i As Integer = 0 To 5
            msgPrice.TextMatrix(0, i) = arrTitle(i)
            msgPrice.ColWidth(i) = arrWidth(i)
        Next
    End Sub

    '该医院的产品单价（0 只用医院定价，1 只用常规价格，2 医院没有定价时用常规价格）
    Private Function TranPrice(ByVal strPName As String) As Decimal
        ' With intProPriceKind 1 the hospital lookup is skipped. Example with a hospital price of
        ' 0 and a list price of 120: mode 0 returns 0, while modes 1 and 2 return 120.
        Dim decPrice As Decimal = 0
        If intProPriceKind <> 1 Then
            ' The hospital is matched by its displayed name, and only the first returned row is
            ' used.
            Dim dt As DataTable = ParamTable("select Isnull(Price,0) from PValue where PName=@p0 and HID in (select ID from Hospital where Name=@p1)", strPName, cboHName.Text)
            If dt.Rows.Count > 0 Then decPrice = CDec(dt.Rows(0)(0))
            ' Mode 0 returns the hospital price even when it is 0 or missing. Otherwise only a
            ' positive hospital price stops the fall-through to the product list.
            If intProPriceKind = 0 Or decPrice > 0 Then Return decPrice
        End If
        Dim dtPro As DataTable = ParamTable("select Isnull(Price,0) from Product where Name=@p0", strPName)
        ' A product with no Product row keeps the earlier value, which is 0 in every case that
        ' reaches here.
        If dtPro.Rows.Count > 0 Then decPrice = CDec(dtPro.Rows(0)(0))
        Return decPrice
    End Function

    '合计明细价格
    Private Sub SumPrice()
        Dim decSub As Decimal = 0
        ' Rows with an empty product column are skipped, including the trailing empty row. Val
        ' reads the leading number, so a non-numeric price adds 0. Example: 100 and 80.5 give
        ' 180.5.
        For i As Integer = 1 To msgPrice.Rows - 1
            If msgPrice.TextMatrix(i, 1) <> "" Then decSub += CDec(Val(msgPrice.TextMatrix(i, 5)))
        Next
        ' A free order shows a total of 0 after summing, but each row keeps its own price.
        If chkFree.Checked Then decSub = 0
        txtSub.Text = CStr(decSub)
        ' When strPriced is "1", txtPriced keeps its own value. Otherwise it follows the subtotal.
        If strPriced <> "1" Then txtPriced.Text = txtSub.Text
    End Sub

    '牙位图与明细同步
    Private Sub setPosCheck()
        ' Every tooth box is unticked first and then rebuilt from grid column 2, so removing a row
        ' also clears its tick.
        For Each ctl As Control In grbPos.Controls
            If TypeOf ctl Is CheckBox Then CType(ctl, CheckBox).Checked = False
        Next
        chkUp.Checked = False
        chkDown.Checked = False
        For i As Integer = 1 To msgPrice.Rows - 1
            Dim strPos As String = msgPrice.TextMatrix(i, 2)
            If strPos = "上颌" Then
                chkUp.Checked = True
            ElseIf strPos = "下颌" Then
                chkDown.Checked = True
            ElseIf strPos <> "" AndAlso grbPos.Controls.ContainsKey("chk" & strPos) Then
                CType(grbPos.Controls("chk" & strPos), CheckBox).Checked = True
            End If
        Next
    End Sub

#Region "明细"
    Private Sub cboPro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPro.SelectedIndexChanged
        Try
            ' Only the price box is refreshed. Rows already in the grid keep the price they were
            ' added with.
            If cboPro.Text <> "" Then txtPrice.Text = CStr(TranPrice(cboPro.Text))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '牙位回车：每个牙位（以 / 或 , 分隔，上颌、下颌为 50、60）加一行明细
    Private Sub txtPosition_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosition.KeyUp
        Try
            ' Only Enter with non-blank text goes on.
            If e.KeyCode <> Keys.Enter Or Trim(txtPosition.Text) = "" Then Exit Sub
            If cboPro.Text = "" Then
                MsgBox("请选择产品！")
                cboPro.Focus()
                Exit Sub
            End If
            ' Slashes, ASCII commas and full-width commas all separate positions. "11/12，50" gives
            ' three rows: 11, 12 and 上颌.
            For Each strItem As String In Trim(txtPosition.Text).Split(New Char() {"/"c, ","c, "，"c})
                Dim strPos As String = Trim(strItem)
                If strPos = "" Then Continue For
                ' Codes 50 and 60 become the jaw names. cmdSave_Click turns them back into codes
                ' before inserting.
                If strPos = "50" Then strPos = "上颌"
                If strPos = "60" Then strPos = "下颌"
                ' The position is written into the last, empty row, and AddItem then appends a new
                ' empty row, which keeps the trailing-empty-row rule. The sequence number equals
                ' the row index.
                Dim intRow As Integer = msgPrice.Rows - 1
                msgPrice.TextMatrix(intRow, 0) = CStr(intRow)
                msgPrice.TextMatrix(intRow, 1) = cboPro.Text
                msgPrice.TextMatrix(intRow, 2) = strPos
                msgPrice.TextMatrix(intRow, 3) = cboColor.Text
                msgPrice.TextMatrix(intRow, 4) = cboMaterial1.Text
                ' Every position row takes the full unit price, so three positions at 100 add 300
                ' to the total.
                msgPrice.TextMatrix(intRow, 5) = CStr(Val(txtPrice.Text))
                msgPrice.AddItem("")
            Next
            txtPosition.Clear()
            SumPrice()
            ' The total and the tooth boxes are refreshed once, after all rows are added.
            setPosCheck()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgPrice_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgPrice.MouseUpEvent
        Try
            ' Only the right button (2) on a filled data row opens the menu. The header and the
            ' trailing empty row are ignored.
            If e.button = 2 And msgPrice.Row > 0 And msgPrice.TextMatrix(msgPrice.Row, 1) <> "" Then ctmMsgP.Show(msgPrice, New Point(CInt(e.x), CInt(e.y)))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '删除明细当前行
    Private Sub mnuDelP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelP.Click
        Try
            Dim intRow As Integer = msgPrice.Row
            If intRow < 1 Or msgPrice.TextMatrix(intRow, 1) = "" Then Exit Sub
            msgPrice.RemoveItem(intRow)
            ' listMDID index i-1 pairs with grid row i for rows loaded from the web order. Rows
            ' typed in later have no entry, hence the bounds check. Removing the entry keeps the
            ' later rows paired.
            If intRow - 1 < listMDID.Count Then listMDID.RemoveAt(intRow - 1)
            ' Sequence numbers are rewritten so they stay 1, 2, 3… after the removal.
            For i As Integer = 1 To msgPrice.Rows - 1
                If msgPrice.TextMatrix(i, 1) <> "" Then msgPrice.TextMatrix(i, 0) = CStr(i)
            Next
            SumPrice()
            setPosCheck()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "附件、勾选"
    Private Sub cboAnnex_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAnnex.KeyUp
        If e.KeyCode = Keys.Enter Then AddAnnex()
    End Sub

    Private Sub cboAnnex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAnnex.SelectedIndexChanged
        AddAnnex()
    End Sub

    Private Sub AddAnnex()
        ' The trimmed name is added only if that text is not already listed. Choosing an entry and
        ' then pressing Enter triggers both events without adding a duplicate.
        If Trim(cboAnnex.Text) <> "" And lstAnnex.Items.IndexOf(Trim(cboAnnex.Text)) < 0 Then lstAnnex.Items.Add(Trim(cboAnnex.Text))
    End Sub

    '附件列表：点击右键删除
    Private Sub lstAnnex_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAnnex.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        ' IndexFromPoint gives -1 when the click is below the last item, so nothing is removed.
        Dim intIndex As Integer = lstAnnex.IndexFromPoint(e.Location)
        If intIndex >= 0 Then lstAnnex.Items.RemoveAt(intIndex)
    End Sub

    Private Sub chkReDo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReDo.CheckedChanged
        ' The redo kind can be edited only while the box is ticked. Ticking it defaults to the
        ' first kind, and unticking clears it so the save writes null.
        cboReDoKind.Enabled = chkReDo.Checked
        If chkReDo.Checked Then
            If cboReDoKind.SelectedIndex < 0 Then cboReDoKind.SelectedIndex = 0
        Else
            cboReDoKind.SelectedIndex = -1
        End If
    End Sub

    Private Sub chkTry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTry.CheckedChanged
        cboTryKind.Enabled = chkTry.Checked
        If chkTry.Checked Then
            ' dtpEnd serves as both the try-in date and the planned delivery date. Only the label
            ' changes, and at save time dtpEnd fills DeliverDate and also TryDate when this box is
            ' ticked.
            lblFinishDate.Text = "试戴日期"
            If cboTryKind.SelectedIndex < 0 Then cboTryKind.SelectedIndex = 0
        Else
            lblFinishDate.Text = "计划交货日期"
            cboTryKind.SelectedIndex = -1
        End If
    End Sub
#End Region

#Region "保存、删除"
    '网络订单转为订单：写入 Mechanic（FontColor 记网络订单号）、MDetail 和随单附件
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Trim(cboHName.Text) = "" Then
                MsgBox("请输入医院名称！")
                cboHName.Focus()
                Exit Sub
            End If
            If Trim(txtID.Text) = "" Then
                MsgBox("请输入制作单号！")
                txtID.Focus()
                Exit Sub
            End If
            ' Only rows with a product count, so a grid holding just the empty row is rejected.
            Dim intRows As Integer = 0
            For i As Integer = 1 To msgPrice.Rows - 1
                If msgPrice.TextMatrix(i, 1) <> "" Then intRows += 1
            Next
            If intRows = 0 Then
                MsgBox("请输入明细！")
                Exit Sub
            End If
            ' Duplicate production numbers are rejected before the transaction starts.
            If ParamTable("select ID from Mechanic where FactureNo=@p0", Trim(txtID.Text)).Rows.Count > 0 Then
                MsgBox("制作单号【" & Trim(txtID.Text) & "】已经存在！")
                txtID.Focus()
                Exit Sub
            End If
            ' FontColor holds the source web order ID as text. This check, together with the load
            ' query, keeps a web order from being converted twice.
            If TMID > 0 AndAlso ParamTable("select ID from Mechanic where FontColor=@p0", CStr(TMID)).Rows.Count > 0 Then
                MsgBox("该网络订单已经转为订单！")
                Exit Sub
            End If
            Dim intNewMID As Integer
            ' strConStr carries an OLE DB provider prefix. Only that exact text is removed so that
            ' SqlClient accepts the rest.
            Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
                conn.Open()
                ' The header, detail and attachment inserts share one transaction, so they are all
                ' committed or all rolled back together.
                Dim trans As SqlTransaction = conn.BeginTransaction()
                Try
                    ' InputDate is the server time and SendTime gets a fixed far-future date.
                    ' SendMan is the first salesman of the hospital with that name. The trailing
                    ' select @@IDENTITY returns the new Mechanic ID.
                    Dim cmd As New SqlCommand("insert into Mechanic (FactureNo,CustomNum,BoxNo,BoxColor,HName,Area,DName,PName,PSex,PAge,AcceptDate,InputDate,DeliverDate,TryDate,FinishDate,CountDate,SendTime," & _
                        "Finished,NeedSend,TryState,IsFree,ReDoKind,Sub,Priced,MQuality,ProKind,SendMan,FontColor,Remark) values (@FNo,@CustomNum,@BoxNo,@BoxColor,@HName,@Area,@DName,@PName,@PSex,@PAge,@Accept,getdate(),@Deliver,@TryDate,@Finish,@CountDate,'9990-09-09'," & _
                        "@Finished,0,@TryState,@IsFree,@ReDoKind,@Sub,@Priced,@MQuality,@ProKind,(select top 1 Salesman from Hospital where Name=@HName),@FontColor,@Remark) select @@IDENTITY", conn, trans)
                    cmd.Parameters.AddWithValue("@FNo", Trim(txtID.Text))
                    cmd.Parameters.AddWithValue("@CustomNum", Trim(txtCustomNum.Text))
                    cmd.Parameters.AddWithValue("@BoxNo", Trim(txtBoxNo.Text))
                    cmd.Parameters.AddWithValue("@BoxColor", cboBoxColor.Text)
                    cmd.Parameters.AddWithValue("@HName", Trim(cboHName.Text))
                    cmd.Parameters.AddWithValue("@Area", Trim(txtArea.Text))
                    cmd.Parameters.AddWithValue("@DName", Trim(cboDoctor.Text))
                    cmd.Parameters.AddWithValue("@PName", Trim(txtPName.Text))
                    cmd.Parameters.AddWithValue("@PSex", cboSex.Text)
                    cmd.Parameters.AddWithValue("@PAge", Trim(txtAge.Text))
                    cmd.Parameters.AddWithValue("@Accept", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@Deliver", dtpEnd.Value)
                    ' DeliverDate and TryDate both come from dtpEnd. TryDate is null when there is
                    ' no try-in.
                    cmd.Parameters.AddWithValue("@TryDate", IIf(chkTry.Checked, CObj(dtpEnd.Value), DBNull.Value))
                    cmd.Parameters.AddWithValue("@Finish", dtpFinish.Value)
                    cmd.Parameters.AddWithValue("@CountDate", dtpStart.Value.Date)
                    ' A redo order is saved with Finished = 4, and any other order with 0.
                    cmd.Parameters.AddWithValue("@Finished", IIf(chkReDo.Checked, 4, 0))
                    cmd.Parameters.AddWithValue("@TryState", IIf(chkTry.Checked, 1, 0))
                    cmd.Parameters.AddWithValue("@IsFree", IIf(chkFree.Checked, 1, 0))
                    ' The redo kind index is clamped to 0 or more, so a ticked box with no
                    ' selection saves kind 0.
                    cmd.Parameters.AddWithValue("@ReDoKind", IIf(chkReDo.Checked, CObj(Math.Max(cboReDoKind.SelectedIndex, 0)), DBNull.Value))
                    ' Val turns non-numeric totals into 0 instead of failing the conversion.
                    cmd.Parameters.AddWithValue("@Sub", CDec(Val(txtSub.Text)))
                    cmd.Parameters.AddWithValue("@Priced", CDec(Val(txtPriced.Text)))
                    cmd.Parameters.AddWithValue("@MQuality", cboMQuality.Text)
                    cmd.Parameters.AddWithValue("@ProKind", cboProKind.Text)
                    cmd.Parameters.AddWithValue("@FontColor", IIf(TMID > 0, CObj(CStr(TMID)), DBNull.Value))
                    ' The remark and the ComboBox1 text are joined by a space. The outer Trim
                    ' drops that space when either part is empty.
                    cmd.Parameters.AddWithValue("@Remark", Trim(Trim(txtRemark.Text) & " " & ComboBox1.Text))
                    intNewMID = CInt(cmd.ExecuteScalar())
                    For i As Integer = 1 To msgPrice.Rows - 1
                        ' Blank grid rows, such as the trailing empty row, produce no detail
                        ' record.
                        If msgPrice.TextMatrix(i, 1) = "" Then Continue For
                        Dim strPos As String = msgPrice.TextMatrix(i, 2)
                        If strPos = "上颌" Then strPos = "50"
                        If strPos = "下颌" Then strPos = "60"
                        ' RPrice is copied from the hospital's PValue row for this product, or 0
                        ' when there is none. IsCard is always 1.
                        Dim cmdD As New SqlCommand("insert into MDetail (MID,ToothKind,TPosition,Color,Material,Price,RPrice,IsCard,Remark) values (@MID,@Pro,@Pos,@Color,@Material,@Price," & _
                            "Isnull((select top 1 RPrice from PValue where PName=@Pro and HID in (select ID from Hospital where Name=@HName)),0),1,'')", conn, trans)
                        cmdD.Parameters.AddWithValue("@MID", intNewMID)
                        cmdD.Parameters.AddWithValue("@Pro", msgPrice.TextMatrix(i, 1))
                        cmdD.Parameters.AddWithValue("@Pos", strPos)
                        cmdD.Parameters.AddWithValue("@Color", msgPrice.TextMatrix(i, 3))
                        cmdD.Parameters.AddWithValue("@Material", msgPrice.TextMatrix(i, 4))
                        ' A free order stores 0 for every detail price, even though the grid still
                        ' shows prices.
                        cmdD.Parameters.AddWithValue("@Price", IIf(chkFree.Checked, 0D, CDec(Val(msgPrice.TextMatrix(i, 5)))))
                        cmdD.Parameters.AddWithValue("@HName", Trim(cboHName.Text))
                        cmdD.ExecuteNonQuery()
                    Next
                    For Each objAnnex As Object In lstAnnex.Items
                        ' Each attachment name becomes one row with a count of 1.
                        Dim cmdA As New SqlCommand("insert into MAnnex (MID,Annex,Num) values (@MID,@Annex,1)", conn, trans)
                        cmdA.Parameters.AddWithValue("@MID", intNewMID)
                        cmdA.Parameters.AddWithValue("@Annex", CStr(objAnnex))
                        cmdA.ExecuteNonQuery()
                    Next
                    trans.Commit()
                Catch ex As Exception
                    ' After the rollback the exception is rethrown, so the outer handler reports
                    ' and logs it and none of the success steps run.
                    trans.Rollback()
                    Throw
                End Try
            End Using
            SaveBLog("保存", CStr(intNewMID), Trim(txtID.Text), "网络订单转入", "")
            showMSG("保存成功！", msgStyle.sysOK)
            ' TMID is reset so the cleared form is no longer tied to the converted web order.
            ' clsAll leaves the grid alone, so setGrid rebuilds it.
            TMID = 0
            clsAll()
            setGrid()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmTranOrders", "cmdSave_Click", ex.Message)
        End Try
    End Sub

    '删除网络订单
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            ' Nothing happens when no web order is loaded.
            If TMID <= 0 Then Exit Sub
            If MsgBox("确定要删除该网络订单吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "温馨提示") <> MsgBoxResult.Yes Then Exit Sub
            ' One command text deletes the details and then the header, both keyed by the same @p0
            ' value.
            ParamExecute("delete from TryMDetail where MID=@p0 delete from TryMechanic where ID=@p0", TMID)
            TMID = 0
            clsAll()
            setGrid()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "打印"
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' The preview dialog renders pdocNetDesign, which raises its PrintPage handler.
            PrintPreviewDialog1.Document = pdocNetDesign
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '网络订单设计单：订单信息、明细、辅助设计和设计说明
    Private Sub pdocNetDesign_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocNetDesign.PrintPage
        Try
            Dim fntTitle As New Font("宋体", 14, FontStyle.Bold)
            Dim fnt As New Font("宋体", 10)
            ' y is the running top of the next line. It grows by the title height plus 10, then by
            ' each measured line plus 4.
            Dim y As Single = 30
            e.Graphics.DrawString(g_strCaption & " 网络订单", fntTitle, Brushes.Black, 40, y)
            y += fntTitle.GetHeight(e.Graphics) + 10
            Dim lstLine As New List(Of String)
            lstLine.Add("制作单号：" & txtID.Text & "    客户单号：" & txtCustomNum.Text & "    盒号：" & txtBoxNo.Text)
            lstLine.Add("医院：" & cboHName.Text & "    医生：" & cboDoctor.Text & "    患者：" & txtPName.Text & "  " & cboSex.Text & "  " & txtAge.Text)
            lstLine.Add("收模日期：" & dtpStart.Value.ToString("yyyy-MM-dd") & "    " & lblFinishDate.Text & "：" & dtpEnd.Value.ToString("yyyy-MM-dd"))
            For i As Integer = 1 To msgPrice.Rows - 1
                ' Only rows with a product are printed, and the price column is left out.
                If msgPrice.TextMatrix(i, 1) <> "" Then lstLine.Add(msgPrice.TextMatrix(i, 0) & "  " & msgPrice.TextMatrix(i, 1) & "  " & msgPrice.TextMatrix(i, 2) & "  " & msgPrice.TextMatrix(i, 3) & "  " & msgPrice.TextMatrix(i, 4))
            Next
            For Each objDesign As Object In lstDesign.Items
                lstLine.Add("辅助设计：" & CStr(objDesign))
            Next
            lstLine.Add("附件：" & listToStr(lstAnnex))
            lstLine.Add("说明：" & txtFRemark.Text)
            lstLine.Add("备注：" & txtRemark.Text)
            For Each strLine As String In lstLine
                ' Each line is drawn in a box 720 wide and up to 200 high. Measuring at the same
                ' width makes wrapped lines push y down by their full height.
                e.Graphics.DrawString(strLine, fnt, Brushes.Black, New RectangleF(40, y, 720, 200))
                y += e.Graphics.MeasureString(strLine, fnt, 720).Height + 4
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
