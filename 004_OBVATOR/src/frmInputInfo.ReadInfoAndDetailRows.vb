Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

#Region "清空与读取"
    '清空录入内容，开始一张新单
    Public Sub clsAll()
        ' Each working list is replaced with a new one, so the detail panel that addRow redraws at
        ' the end starts with no lines.
        listDetail = New ArrayList
        listBLDetail = New ArrayList
        listOldDetail = New ArrayList
        intMID = 0
        intOldMID = 0
        OldMid = 0
        tryKind = 0
        isTrying = 0
        oldFactureNo = ""
        FacLastTime = ""
        ' IsFilling is raised for the whole reset and lowered in Finally, so it is never left True
        ' if clearing a control throws.
        IsFilling = True
        Try
            ' ClearInput resets only Text, selection and check state, so the AccessibleDescription
            ' values below must be blanked separately.
            ClearInput(Me)
            ExCbo.Text = ""
            ExCbo.AccessibleDescription = ""
            cboHName.AccessibleDescription = ""
            txtArea.AccessibleDescription = ""
            dgwReasonDetail.Rows.Clear()
            dgvAnnex.Rows.Clear()
            '收模为现在，计划交货按本机设置的天数和钟点（默认 7 天后 9:00）
            ReadXML()
            dtpStart.Value = Now
            ' Example: settings "2", "17" and "30" give today's midnight plus 2 days, 17 hours and
            ' 30 minutes. Val turns a blank or non-numeric setting into 0, so with nothing set the
            ' date is today at 00:00.
            dtpEnd.Value = Today.AddDays(Val(strFValue2)).AddHours(Val(strFValue3)).AddMinutes(Val(strFValue4))
            ' Finish and send times start equal to the planned delivery time.
            dtpFinish.Value = dtpEnd.Value
            dtpSendTime.Value = dtpEnd.Value
            lblFinishDate.Text = "计划交货"
        Finally
            IsFilling = False
        End Try
        ' addRow redraws the now empty panel and writes lblRemind, which the next line then
        ' blanks.
        addRow(0, 0, 0)
        lblRemind.Text = ""
    End Sub

    ''' <summary>
    ''' Resets every input control below ctlParent. Text boxes and check boxes are emptied,
    ''' list-only combo boxes lose their selection, and editable ones lose their text. Only a
    ''' control that matches none of these types is searched for children.
    ''' </summary>
    Private Sub ClearInput(ByVal ctlParent As Control)
        For Each ctl As Control In ctlParent.Controls
            If TypeOf ctl Is TextBox Then
                CType(ctl, TextBox).Clear()
            ElseIf TypeOf ctl Is ComboBox Then
                ' A DropDownList combo cannot take free text, so its selection is cleared instead.
                If CType(ctl, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
                    CType(ctl, ComboBox).SelectedIndex = -1
                Else
                    ctl.Text = ""
                End If
            ElseIf TypeOf ctl Is CheckBox Then
                CType(ctl, CheckBox).Checked = False
            ElseIf ctl.HasChildren Then
                ClearInput(ctl)
            End If
        Next
    End Sub

    '按制作单号（txtID）读取订单和明细
    Public Sub readInfo(ByVal intKind As Integer)
        ' The number is trimmed before the lookup, but the message shows the raw text. If the
        ' number repeats, only the first row returned is loaded.
        Dim dt As DataTable = ParamTable("select * from Mechanic where FactureNo=@p0", Trim(txtID.Text))
        If dt.Rows.Count = 0 Then
            MsgBox("没有找到制作单号为【" & txtID.Text & "】的订单！")
            Exit Sub
        End If
        Dim dr As DataRow = dt.Rows(0)
        IsFilling = True
        Try
            readMechanic(dr)
            ' The loaded hospital name is kept in AccessibleDescription; clsAll resets it to
            ' empty.
            cboHName.AccessibleDescription = cboHName.Text
        Finally
            IsFilling = False
        End Try
        addRow(0, 0, intKind)
    End Sub

    ''' <summary>
    ''' Copies one Mechanic row into the form, then rebuilds listDetail from MDetail and
    ''' listBLDetail from BridgeAndLost, and finally calls GetOldDetail. intOldMID keeps the ID the
    ''' order was loaded with.
    ''' </summary>
    Private Sub readMechanic(ByVal dr As DataRow)
        intMID = dr("ID")
        intOldMID = intMID
        ' Appending "" turns DBNull into an empty string, so a null column blanks the field
        ' instead of throwing.
        txtBoxNo.Text = dr("BoxNo") & ""
        txtCustomNum.Text = dr("CustomNum") & ""
        cboHName.Text = dr("HName") & ""
        txtArea.Text = dr("Area") & ""
        txtArea.AccessibleDescription = dr("HAreaID") & ""
        cboDoctor.Text = dr("DName") & ""
        txtPName.Text = dr("PName") & ""
        txtPnameNo.Text = dr("PNameNo") & ""
        cboSex.Text = dr("PSex") & ""
        txtSalesMan.Text = dr("SendMan") & ""
        cboGetPerson.Text = dr("CPayKind") & ""
        txtAge.Text = dr("PAge") & ""
        ' A date picker keeps its current value when its column is null.
        If Not IsDBNull(dr("AcceptDate")) Then dtpStart.Value = dr("AcceptDate")
        If Not IsDBNull(dr("DeliverDate")) Then dtpEnd.Value = dr("DeliverDate")
        If Not IsDBNull(dr("FinishDate")) Then dtpFinish.Value = dr("FinishDate")
        If Not IsDBNull(dr("SendTime")) Then dtpSendTime.Value = dr("SendTime")
        txtRemark.Text = dr("Remark") & ""
        txtModleNum.Text = dr("Num") & ""
        ' Val makes a null or blank total 0.
        txtSub.Text = Val(dr("Sub") & "")
        txtPriced.Text = Val(dr("Priced") & "")
        cboProKind.Text = dr("ProKind") & ""
        cboMQuality.Text = dr("MQuality") & ""
        ' The order counts as free only when IsFree is exactly 1.
        chkFree.Checked = Val(dr("IsFree") & "") = 1
        txtOldNum.Text = dr("OldNum") & ""
        cboBoxColor.Text = dr("BoxColor") & ""
        cboEdge.Text = dr("ReDoProcedure") & ""
        txtDocRemark.Text = dr("Instruction") & ""
        ' A Finished value of 4 or more marks a remake. ReDoKind 0 selects the first kind, and any
        ' other value selects the second.
        chkReDo.Checked = Val(dr("Finished") & "") >= 4
        If chkReDo.Checked And Not IsDBNull(dr("ReDoKind")) Then cboReDoKind.SelectedIndex = IIf(CInt(dr("ReDoKind")) = 0, 0, 1)
        chkTry.Checked = Val(dr("TryState") & "") > 0
        ' TryState is 1-based, so 2 selects index 1. A value beyond the list still checks chkTry
        ' but leaves the selection unchanged.
        If Val(dr("TryState") & "") > 0 And Val(dr("TryState") & "") <= cboTryKind.Items.Count Then cboTryKind.SelectedIndex = CInt(dr("TryState")) - 1
        ' Material charges are summed into txtMSub; SumDetail later adds this value to the product
        ' total.
        txtMSub.Text = Val(ParamTable("select Isnull(sum(MSub),0) from BInMaterial where MID=@p0", intMID).Rows(0)(0) & "")

        listDetail = New ArrayList
        ' MDetail holds one row per position, read in ID order so positions and their prices keep
        ' entry order.
        Dim dtDetail As DataTable = ParamTable("select ToothKind,TPosition,Isnull(Color,'') Color,Isnull(Material,'') Material,Isnull(Price,0) Price,Isnull(RPrice,0) RPrice,Isnull(IsCard,0) IsCard,Isnull(Remark,'') Remark from MDetail where MID=@p0 order by ID", intMID)
        ' Rows with the same ToothKind merge into one Content, and colour, material and remark
        ' come from its first row. Example: two rows priced 100 and 120 give two positions,
        ' decPrice 220 and listPrice (100, 120).
        For Each drDetail As DataRow In dtDetail.Rows
            Dim intIndex As Integer = -1
            For i As Integer = 0 To listDetail.Count - 1
                ' Each name is added only once, so at most one entry can match.
                If CType(listDetail(i), Content).strPName = drDetail("ToothKind") & "" Then intIndex = i
            Next
            Dim mc As Content = Nothing
            If intIndex < 0 Then
                mc.strPName = drDetail("ToothKind") & ""
                mc.listPos = New ArrayList
                mc.strColor = drDetail("Color")
                mc.strMaterial = drDetail("Material")
                mc.intIsCount = drDetail("IsCard")
                mc.strDetailInfo = drDetail("Remark")
                mc.listPrice = New ArrayList
                mc.listRPrice = New ArrayList
            Else
                mc = listDetail(intIndex)
            End If
            mc.listPos.Add(drDetail("TPosition") & "")
            mc.decPrice += drDetail("Price")
            mc.decRPrice += drDetail("RPrice")
            mc.listPrice.Add(drDetail("Price"))
            mc.listRPrice.Add(drDetail("RPrice"))
            ' The updated Content is stored back at its index, or appended when it is new.
            If intIndex < 0 Then listDetail.Add(mc) Else listDetail(intIndex) = mc
        Next
        listBLDetail = New ArrayList
        ' Null columns become 0 or an empty name, so the assignments below cannot meet DBNull.
        For Each drBL As DataRow In ParamTable("select Isnull(Kind,0) Kind,Isnull(Start,0) Start,Isnull(PosEnd,0) PosEnd,Isnull(ProName,'') ProName from BridgeAndLost where MID=@p0", intMID).Rows
            Dim bal As BrigeAndLost
            bal.intKind = drBL("Kind")
            bal.intStart = drBL("Start")
            bal.intEnd = drBL("PosEnd")
            bal.strPro = drBL("ProName")
            listBLDetail.Add(bal)
        Next
        GetOldDetail()
    End Sub
#End Region

#Region "下拉框"
    Private Sub selectBoxColor()
        ' Offers the distinct, non-empty box colours already used on orders, sorted by name.
        ResultToCBO(cboBoxColor, "select distinct BoxColor from Mechanic where Isnull(BoxColor,'')<>'' order by BoxColor", 0)
    End Sub

    Private Sub selectProKind()
        ResultToCBO(cboProKind, "select Value1 from SystemSet where Kind='ProKind' order by ID", 0)
    End Sub

    Private Sub selectGetPerson()
        ' Lists names of staff not marked 离职 whose department has IsExist other than 1 and
        ' IsSalesMan 1; Distinct removes repeated names.
        ResultToCBO(cboGetPerson, "select Distinct OtherName from employ where Worked<>'离职' And Dept in (select DName from newdept where IsExist<>1 and IsSalesMan=1)", 0)
    End Sub
#End Region

#Region "回车顺序与映射"
    '读取本机设置的回车顺序（订单项在前，工艺项在后）
    Private Sub readSeqFouce()
        ' Both settings are comma lists. When both are set they are joined with the order list
        ' first; when only one is set, it is used alone.
        Dim strSeq As String = ReadTheOneXmlNode("OrderEnterSeq", "OrderEnterValue", "").Trim
        Dim strProduct As String = ReadTheOneXmlNode("ProductEnterSeq", "ProductEnterValue", "").Trim
        If strProduct <> "" Then strSeq = IIf(strSeq = "", strProduct, strSeq & "," & strProduct)
        ' All three collections are emptied before refilling, so a repeat call keeps no stale
        ' links.
        OrderEnterControl.Clear()
        OrderEnterSeq.Clear()
        OrderEnterSeqPrevious.Clear()
        For Each strName As String In strSeq.Split(","c)
            If strName.Trim <> "" Then OrderEnterControl.Add(strName.Trim)
        Next
        ' Links each name to its neighbours. Example: "a,b,c" gives a→b and b→c forward, and b→a
        ' and c→b backward; the last name has no next entry.
        For i As Integer = 0 To OrderEnterControl.Count - 2
            OrderEnterSeq(OrderEnterControl(i)) = OrderEnterControl(i + 1)
            OrderEnterSeqPrevious(OrderEnterControl(i + 1)) = OrderEnterControl(i)
        Next
        ' True only when at least one name is configured; the Enter handlers send Tab only while
        ' this is False.
        OrderDefaultEnter = OrderEnterControl.Count > 0
    End Sub

    '断开图片服务器的映射盘
    Private Sub guanbiyingshe()
        NetW.NetworkConnection.Disconnect("X:")
    End Sub
#End Region

#Region "明细"
    '清空牙位录入
    Private Sub clsPos()
        ' Clears the four quadrant boxes, both counts and both arch check boxes.
        txtYSH.Clear()
        txtZSH.Clear()
        txtZX.Clear()
        txtYX.Clear()
        txtUpNum.Clear()
        txtDownNum.Clear()
        chkUp.Checked = False
        chkDown.Checked = False
    End Sub

    '当前产品的价格：0 单价，1 返价（报价）
    Private Function selectPrice(ByVal intKind As Integer) As Decimal
        ' With no product code both prices are 0. The return price depends on the hospital name
        ' currently in cboHName.
        If ExCbo.AccessibleDescription = "" Then Return 0
        If intKind = 0 Then Return getPrice(ExCbo.AccessibleDescription)
        Return Val(getRPrice(cboHName.Text, ExCbo.AccessibleDescription))
    End Function

    '客户对产品定义的数量区间价格，每项 "起,止,价格"
    Private Sub getPriceRange(ByVal strPro As String)
        ' An empty strPro falls back to the selected product code.
        If strPro = "" Then strPro = ExCbo.AccessibleDescription
        listPriceRange.Clear()
        listRPriceRange.Clear()
        ' Entries are built as "SNum,ENum,Price", such as "1,3,200", in ascending SNum order.
        ' Hospitals with IsExist 1 are ignored.
        For Each dr As DataRow In ParamTable("select SNum,ENum,Price from HospitalPriceRange where PName=@p0 and Hid in (select ID from Hospital where Name=@p1 and isnull(isexist,0)<>1) order by SNum", strPro, cboHName.Text).Rows
            listPriceRange.Add(dr("SNum") & "," & dr("ENum") & "," & dr("Price"))
        Next
    End Sub

    '客户定义的价格：区间价格产品按牙位数取区间金额（blnRange=True），否则取单价和返价
    Private Sub getToothKindPrice(ByVal mc As Content, ByVal strHName As String, ByRef decPrice As Decimal, ByRef decRPrice As Decimal, ByRef blnRange As Boolean)
        ' All outputs are reset first, so the caller gets 0 and blnRange False when the hospital
        ' defines no price.
        blnRange = False
        decPrice = 0
        decRPrice = 0
        Dim intCount As Integer = mc.listPos.Count
        ' The position count selects the range. Example: with 4 positions, a range from 1 to 5
        ' matches, and its price is used as both price and return price. If ranges overlap, the
        ' first row returned wins.
        Dim dt As DataTable = ParamTable("select Price from HospitalPriceRange where PName=@p0 and SNum<=@p2 and ENum>=@p2 and Hid in (select ID from Hospital where Name=@p1 and isnull(isexist,0)<>1)", mc.strPName, strHName, intCount)
        If dt.Rows.Count > 0 Then
            blnRange = True
            decPrice = Val(dt.Rows(0)(0) & "")
            decRPrice = decPrice
            Exit Sub
        End If
        ' Without a matching range, the hospital's fixed price and return price from PValue are
        ' used.
        dt = ParamTable("select Isnull(Price,0),Isnull(RPrice,0) from PValue where PName=@p0 and HID in (select ID from Hospital where Name=@p1 and isnull(isexist,0)<>1)", mc.strPName, strHName)
        If dt.Rows.Count > 0 Then
            decPrice = dt.Rows(0)(0)
            decRPrice = dt.Rows(0)(1)
        End If
    End Sub

    '刷新明细显示：每个产品一行（数量、义齿类型、牙位、牙色、材料、价格、说明），右键可删除或上移
    Private Sub addRow(ByVal intStart As Integer, ByVal intCol As Integer, ByVal intKind As Integer)
        ' Left edges and widths in pixels for the seven columns below. Both arrays must match the
        ' length of arrText.
        Dim intX() As Integer = {0, 40, 171, 304, 349, 433, 497}
        Dim intW() As Integer = {38, 129, 131, 43, 82, 62, 54}
        pnlImage.SuspendLayout()
        ' Disposing a control removes it from Controls, so the loop runs from the end to avoid
        ' skipping entries.
        For i As Integer = pnlImage.Controls.Count - 1 To 0 Step -1
            pnlImage.Controls(i).Dispose()
        Next
        For i As Integer = 0 To listDetail.Count - 1
            Dim mc As Content = CType(listDetail(i), Content)
            Dim strPos As String = ""
            For Each p As Object In mc.listPos
                If strPos <> "" Then strPos &= ","
                ' Codes 50 and 60 are the whole upper and lower arch, which addDetail adds from
                ' chkUp and chkDown.
                If CStr(p) = "50" Then
                    strPos &= "上颌"
                ElseIf CStr(p) = "60" Then
                    strPos &= "下颌"
                Else
                    strPos &= CStr(p)
                End If
            Next
            ' Example: positions 11 and 12 at 80 each show "2", "11,12" and "160.00".
            Dim arrText() As String = {CStr(mc.listPos.Count), mc.strPName, strPos, mc.strColor, mc.strMaterial, mc.decPrice.ToString("0.00"), mc.strDetailInfo}
            For j As Integer = 0 To arrText.Length - 1
                Dim lbl As New Label
                lbl.Name = "lblDetail" & i & "_" & j
                lbl.Text = arrText(j)
                ' Tag holds the line's index in listDetail, which identifies the line on a click.
                lbl.Tag = i
                lbl.AutoSize = False
                ' Each line takes 20 pixels.
                lbl.Location = New Point(intX(j), 2 + i * 20)
                lbl.Size = New Size(intW(j), 18)
                lbl.ContextMenu = ctmMSG
                AddHandler lbl.MouseDown, AddressOf lblDetail_MouseDown
                pnlImage.Controls.Add(lbl)
            Next
        Next
        ' The panel is at least 50 pixels high; three lines give 64.
        pnlImage.Height = Math.Max(50, listDetail.Count * 20 + 4)
        pnlImage.ResumeLayout()
        lblRemind.Text = CountNum_tj()
    End Sub

    '按当前录入的产品、牙位、颜色和价格加入（或更新）明细
    Private Sub addDetail()
        ' The product code wins over the visible text. With neither set, nothing changes.
        Dim strPro As String = ExCbo.AccessibleDescription
        If strPro = "" Then strPro = ExCbo.Text
        If strPro = "" Then Exit Sub
        Dim listPos As New ArrayList
        ' Each character becomes a position code led by its quadrant digit. Example: "12" in
        ' txtYSH gives "11" and "12", and "3" in txtYX gives "43".
        For Each c As Char In txtYSH.Text
            listPos.Add("1" & c)
        Next
        For Each c As Char In txtZSH.Text
            listPos.Add("2" & c)
        Next
        For Each c As Char In txtZX.Text
            listPos.Add("3" & c)
        Next
        For Each c As Char In txtYX.Text
            listPos.Add("4" & c)
        Next
        If chkUp.Checked Then listPos.Add("50")
        If chkDown.Checked Then listPos.Add("60")
        ' Any line for the same product is removed first, so entering a product again replaces it.
        ' With no positions entered, the product is dropped.
        For i As Integer = listDetail.Count - 1 To 0 Step -1
            If CType(listDetail(i), Content).strPName = strPro Then listDetail.RemoveAt(i)
        Next
        If listPos.Count > 0 Then
            Dim mc As Content
            mc.strPName = strPro
            mc.listPos = listPos
            mc.strColor = cboColor.Text
            mc.strMaterial = cboMaterial1.Text
            mc.decOnePrice = Val(txtPrice.Text)
            ' Example: a price of 150 with 3 positions gives decPrice 450. The per-unit return
            ' price comes from selectPrice(1).
            mc.decPrice = mc.decOnePrice * listPos.Count
            mc.decOneRPrice = selectPrice(1)
            mc.decRPrice = mc.decOneRPrice * listPos.Count
            mc.intIsCount = 1
            mc.strDetailInfo = txtDetailInfo.Text
            mc.listPrice = New ArrayList
            mc.listRPrice = New ArrayList
            ' One price is stored per position, matching listPos by index, as readMechanic does.
            For i As Integer = 0 To listPos.Count - 1
                mc.listPrice.Add(mc.decOnePrice)
                mc.listRPrice.Add(mc.decOneRPrice)
            Next
            listDetail.Add(mc)
        End If
        ' Totals are updated before the panel is redrawn, and addRow's lblRemind text reflects the
        ' new list.
        SumDetail()
        addRow(0, 0, 0)
    End Sub

    '按明细重算总价（免费单不算）
    Private Sub SumDetail()
        ' Example: lines of 450 and 160 with material 40 give txtSub 650. A free order keeps its
        ' totals, and txtPriced follows txtSub unless strPriced is "1".
        Dim decSub As Decimal = 0
        For Each mc As Content In listDetail
            decSub += mc.decPrice
        Next
        If Not chkFree.Checked Then
            txtSub.Text = decSub + Val(txtMSub.Text)
            If strPriced <> "1" Then txtPriced.Text = txtSub.Text
        End If
    End Sub

    '记录桥（起止牙位）
    Private Sub SaveBridge(ByVal intStart As Integer, ByVal intEnd As Integer)
        Dim bal As BrigeAndLost
        bal.intKind = 0
        bal.intStart = intStart
        bal.intEnd = intEnd
        ' The entry belongs to the currently selected product code.
        bal.strPro = ExCbo.AccessibleDescription
        listBLDetail.Add(bal)
    End Sub
#End Region

#Region "订单号"
    '自动生成订单号：0 年月日+流水，1 客户编码+年月日+流水，3 四位年份的年月日+流水，4 指定编码+年月日+流水；
    '失败返回 ""，超出允许长度返回 "-1"
    Private Function AutoIndex(ByVal strTable As String, ByVal strPrefix As String, ByVal intKind As Integer, ByVal strCode As String) As String
        Try
            ' The date comes from the database server's getdate(), not from the local clock.
            Dim datNow As Date = CDate(GetFirstRecord("select getdate()", 0, 0))
            Dim strHead As String = strPrefix
            Select Case intKind
                ' Kinds 1 and 4 put strCode between the prefix and the date. Kind 3 uses a
                ' four-digit year, and every other kind uses yyMMdd.
                Case 1, 4
                    strHead &= strCode & datNow.ToString("yyMMdd")
                Case 3
                    strHead &= datNow.ToString("yyyyMMdd")
                Case Else
                    strHead &= datNow.ToString("yyMMdd")
            End Select
            Dim intNo As Integer = 0
            ' Takes the highest numeric tail among numbers that share the head; non-numeric tails
            ' are ignored. Example: with H007 and H012 present, the tail is 12 and the new number
            ' is H013. Past 999 the tail simply grows longer.
            For Each dr As DataRow In ParamTable("select FactureNo from Mechanic where FactureNo like @p0", strHead & "%").Rows
                Dim strTail As String = (dr(0) & "").Substring(strHead.Length)
                If strTail <> "" AndAlso IsNumeric(strTail) AndAlso CInt(strTail) > intNo Then intNo = CInt(strTail)
            Next
            Dim strID As String = strHead & (intNo + 1).ToString("000")
            ' A positive intFNoMaxCount caps the length, while 0 or less means no limit. Any error
            ' is logged and returned as "".
            If intFNoMaxCount > 0 And strID.Length > intFNoMaxCount Then Return "-1"
            Return strID
        Catch ex As Exception
            WriteErrLogFile("frmInputInfo", "AutoIndex", ex.Message)
            Return ""
        End Try
    End Function

    '新的试戴或重做生成的订单记下原订单号
    Private Sub CopyNewOrder(ByVal intTryKind As Integer, ByVal intOld As Integer, ByVal intNew As Integer)
        ' IDs of 0 or less do nothing. OldNum is written only while it is still empty, so an
        ' existing link is kept.
        If intOld <= 0 Or intNew <= 0 Then Exit Sub
        ParamExecute("update Mechanic set OldNum=(select FactureNo from Mechanic where ID=@p0) where ID=@p1 and Isnull(OldNum,'')=''", intOld, intNew)
    End Sub
#End Region

#Region "图片"
    '把订单照片保存到数据库
    Private Sub SavePicToDB()
        ' A saved order ID is required before any picture is stored.
        If intMID <= 0 Then Exit Sub
        ' SqlConnection rejects a Provider keyword, so the OLE DB provider part is removed from
        ' the shared connection string.
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            conn.Open()
            For Each pic As PictureBox In New PictureBox() {picOne, picTwo, picThree}
                ' Pictures with no image, or with a Tag set, are skipped. Each remaining picture
                ' is saved as a JPEG in its own insert.
                If pic.Image Is Nothing Or pic.Tag IsNot Nothing Then Continue For
                Dim ms As New IO.MemoryStream
                pic.Image.Save(ms, Imaging.ImageFormat.Jpeg)
                Dim cmd As New SqlCommand("insert into MPicture (MID,MPic,MDate,Kind,IsPicture) values (@MID,@Pic,getdate(),0,1)", conn)
                cmd.Parameters.AddWithValue("@MID", intMID)
                cmd.Parameters.Add("@Pic", SqlDbType.Image).Value = ms.ToArray
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub
#End Region

#Region "打印"
    '订单打印纸张：A5 横向
    Private Sub pdocYdAPagesize()
        ' Uses the first A5 size the printer reports. Without one, the current paper size stays,
        ' but the page is still set to landscape.
        For Each ps As PaperSize In pdocYDA.PrinterSettings.PaperSizes
            If ps.Kind = PaperKind.A5 Then
                pdocYDA.DefaultPageSettings.PaperSize = ps
                Exit For
            End If
        Next
        pdocYDA.DefaultPageSettings.Landscape = True
    End Sub

    '打印订单（本机设置的订单打印机）
    Private Sub PrintCheck()
        ' An empty strform keeps the printer already set on pdocYDA.
        If strform <> "" Then pdocYDA.PrinterSettings.PrinterName = strform
        pdocYDA.Print()
    End Sub

    '订单内容
    Private Sub PrintOrder(ByVal g As Graphics)
        Dim fntTitle As New Font("宋体", 14, FontStyle.Bold)
        Dim fnt As New Font("宋体", 10)
        Dim x As Single = 40
        Dim y As Single = 30
        ' Spacing under the title is its font height plus 10.
        Dim h As Single = fnt.GetHeight(g) + 6
        g.DrawString(g_strCaption & " 制作单", fntTitle, Brushes.Black, x, y)
        y += fntTitle.GetHeight(g) + 10
        For Each strLine As String In New String() { _
            "制作单号：" & txtID.Text & "    盒号：" & txtBoxNo.Text & "    客户单号：" & txtCustomNum.Text, _
            "医院：" & cboHName.Text & "    医生：" & cboDoctor.Text & "    业务员：" & txtSalesMan.Text, _
            "患者：" & txtPName.Text & "    性别：" & cboSex.Text & "    年龄：" & txtAge.Text, _
            "收模时间：" & dtpStart.Value.ToString("yyyy-MM-dd HH:mm") & "    预交货时间：" & dtpEnd.Value.ToString("yyyy-MM-dd HH:mm"), _
            "产品：" & CountNum_tj(), _
            "颜色：" & getColors(), _
            "备注：" & txtRemark.Text}
            ' Each line wraps within 700 units, and y moves on by its measured height plus 6, so a
            ' long remark pushes the lines after it down.
            g.DrawString(strLine, fnt, Brushes.Black, New RectangleF(x, y, 700, h * 3))
            y += g.MeasureString(strLine, fnt, 700).Height + 6
        Next
    End Sub
#End Region
End Class
