' Loads a network order (a TryMechanic row and its TryMDetail rows) into this form so it can be
' turned into a regular order. On load the form fills its lists and grid, picks the order to show,
' then selectNo copies the header into the controls and selectDetail expands each detail row into
' priced grid lines, using ChangePos for prices and getProName for product names. ChangePos reads
' cboHName.Text, so selectNo must run before selectDetail for hospital prices to apply. Flags in
' gUserPurview then hide price controls or disable editing buttons. ReadXML separately copies
' settings from set.xml into shared fields, picking each node by its position.
Imports System.Xml
Imports ADODB
Partial Public Class frmTranOrders
    Inherits System.Windows.Forms.Form

#Region "初始化及关闭"
    Private Sub frmTranOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the form horizontally in sizePForm and places it a quarter of the free
            ' height from the top, e.g. parent height 800 and form height 400 give Top = 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            Call clsAll()
            Call getPar()
            Call selectHName()
            Call getArea()
            Call selectMaterial()
            Call selectKind()
            Call selectPro()
            Call selectColor()
            Call selectQuality()
            Call selectAnnex()
            Call selectProKind()
            Call selectBoxColor()
            ' Runs before selectDetail because that method writes grid rows from index 1 onward
            ' and relies on the layout prepared here.
            setGrid()
            '没有指定网络订单时，调出最早一张还没有转为订单的网络订单
            If TMID = 0 Then
                ' Selects the lowest TryMechanic ID whose text form is not yet stored in
                ' Mechanic.FontColor. The `is not null` filter matters because NOT IN against a
                ' list containing NULL matches no rows.
                Dim dtWait As DataTable = ParamTable("select min(ID) from TryMechanic where cast(ID as varchar(50)) not in (select FontColor from Mechanic where FontColor is not null)")
                ' MIN over an empty set still returns one row holding NULL, so the DBNull check
                ' leaves TMID at 0 when every network order has already been converted.
                If dtWait.Rows.Count > 0 AndAlso Not IsDBNull(dtWait.Rows(0)(0)) Then TMID = CInt(dtWait.Rows(0)(0))
            End If
            ' If TMID is still 0, no order is loaded and the form stays in its cleared state.
            If TMID > 0 Then
                selectNo(TMID)
                selectDetail(TMID)
            End If
            ' gUserPurview is read as one flag character per position, so it must be at least 61
            ' characters long or Substring throws and the Catch below reports it. Position 28 set
            ' to "0" hides both price panels and shrinks grid column 5, which holds the unit price
            ' written by selectDetail.
            If gUserPurview.Substring(28, 1) = "0" Then
                pnlPrice.Visible = False
                pnlSum.Visible = False
                msgPrice.ColWidth(5) = 0
            End If
            If gUserPurview.Substring(27, 1) = "0" Then
                chkReDo.Enabled = False
            End If
            If gUserPurview.Substring(35, 1) = "0" Then
                cmdDel.Enabled = False
            End If
            If gUserPurview.Substring(60, 1) = "0" Then
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure during loading is only shown to the user, so the form can stay open with
            ' only some controls filled.
            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub frmTranOrders_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            ' Clears the shared blnTranOrders flag when the form closes.
            blnTranOrders = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "程序处理"
    ''' <summary>
    ''' Copies the TryMechanic row with ID intMID into the header controls. A control whose column
    ''' is NULL keeps its previous value unless a branch below sets it explicitly. The function
    ''' always returns Nothing.
    ''' </summary>
    Private Function selectNo(ByVal intMID As Integer)
        Dim dblPrice As Decimal = 0
        Dim dblPriced As Decimal = 0
        Dim rsMain As New Recordset
        Dim strSQL As String
        strSQL = "select * from TryMechanic where ID=" & intMID.ToString & ""
        rsMain.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' If no row matches, the method exits without touching any control.
        If rsMain.RecordCount = 0 Then
            rsMain.Close()
            Exit Function
        End If
        intMID = CInt(rsMain.Fields("ID").Value)
        If Not IsDBNull(rsMain.Fields("FactureNo").Value) Then
            txtID.Text = rsMain.Fields("FactureNo").Value
        End If
        If Not IsDBNull(rsMain.Fields("BoxNo").Value) Then
            txtBoxNo.Text = rsMain.Fields("BoxNo").Value
        End If
        If Not IsDBNull(rsMain.Fields("CustomNum").Value) Then
            txtCustomNum.Text = rsMain.Fields("CustomNum").Value
        End If
        If Not IsDBNull(rsMain.Fields("HName").Value) Then
            cboHName.Text = rsMain.Fields("HName").Value
        End If
        If Not IsDBNull(rsMain.Fields("Area").Value) Then
            txtArea.Text = rsMain.Fields("Area").Value
        End If
        If Not IsDBNull(rsMain.Fields("DName").Value) Then
            cboDoctor.Text = rsMain.Fields("DName").Value
        End If
        If Not IsDBNull(rsMain.Fields("PName").Value) Then
            txtPName.Text = rsMain.Fields("PName").Value
        End If
        If Not IsDBNull(rsMain.Fields("PSex").Value) Then
            cboSex.Text = rsMain.Fields("PSex").Value
        End If
        If Not IsDBNull(rsMain.Fields("PAge").Value) Then
            txtAge.Text = rsMain.Fields("PAge").Value
        End If
        '开单时间
        If Not IsDBNull(rsMain.Fields("AcceptDate").Value) Then
            dtpStart.Value = rsMain.Fields("AcceptDate").Value
            ' setAmPm derives the half-day combo index from the time just loaded. The same pattern
            ' repeats for the finish and send times.
            cboGetTT.SelectedIndex = setAmPm(dtpStart.Value)
        End If
        If Not IsDBNull(rsMain.Fields("DeliverDate").Value) Then
            dtpEnd.Value = rsMain.Fields("DeliverDate").Value
            cboWillTT.SelectedIndex = setAmPm(dtpEnd.Value)
        End If
        If Not IsDBNull(rsMain.Fields("Remark").Value) Then
            txtRemark.Text = rsMain.Fields("Remark").Value
        End If
        If Not IsDBNull(rsMain.Fields("IsFree").Value) Then
            ' Only IsFree = 1 ticks the box; any other value or NULL clears it.
            If rsMain.Fields("IsFree").Value = 1 Then
                chkFree.Checked = True
            Else
                chkFree.Checked = False
            End If
        Else
            chkFree.Checked = False
        End If
        ' A free order shows 0 for both amounts, whatever values are stored.
        If chkFree.Checked Then
            txtSub.Text = "0"
            txtPriced.Text = "0"
        Else
            If Not IsDBNull(rsMain.Fields("Sub").Value) Then
                txtSub.Text = rsMain.Fields("Sub").Value
                dblPrice = rsMain.Fields("Sub").Value
            End If
            If Not IsDBNull(rsMain.Fields("Priced").Value) Then
                txtPriced.Text = rsMain.Fields("Priced").Value
                dblPriced = rsMain.Fields("Priced").Value
            End If
        End If

        ' chkReDo is not set in this method, so ReDoKind is applied only when the box is already
        ' ticked: 0 selects index 0 and any other value selects index 1.
        If chkReDo.Checked Then
            '重做种类
            If Not IsDBNull(rsMain.Fields("ReDoKind").Value) Then
                If rsMain.Fields("ReDoKind").Value = 0 Then
                    cboReDoKind.SelectedIndex = 0
                Else
                    cboReDoKind.SelectedIndex = 1
                End If
            End If
        Else
            cboReDoKind.SelectedIndex = -1
        End If
        If Not IsDBNull(rsMain.Fields("ProKind").Value) Then
            cboProKind.Text = rsMain.Fields("ProKind").Value
        End If
        If Not IsDBNull(rsMain.Fields("MQuality").Value) Then
            cboMQuality.Text = rsMain.Fields("MQuality").Value
        End If
        If Not IsDBNull(rsMain.Fields("TryState").Value) Then
            ' TryState is used as a 1-based index into cboTryKind, e.g. TryState 3 selects index
            ' 2. TryState 0 gives -1, which clears the selection.
            cboTryKind.SelectedIndex = rsMain.Fields("Trystate").Value - 1
            If rsMain.Fields("TryState").Value > 0 Then
                chkTry.Checked = True
                ' A TryState above 2 relabels the end date as the planned delivery date. A
                ' TryState of 1 or 2 labels it as the try-in date and replaces the DeliverDate
                ' already loaded into dtpEnd with TryDate, so these steps must run after the
                ' DeliverDate assignment.
                If rsMain.Fields("TryState").Value > 2 Then
                    lblFinishDate.Text = "计划交货日期"
                Else
                    lblFinishDate.Text = "试戴日期"
                    If Not IsDBNull(rsMain.Fields("TryDate").Value) Then
                        dtpEnd.Value = rsMain.Fields("TryDate").Value
                    End If
                End If
            Else
                chkTry.Checked = False
            End If
        End If

        If Not IsDBNull(rsMain.Fields("BoxColor").Value) Then
            Me.cboBoxColor.Text = rsMain.Fields("BoxColor").Value
        Else
            Me.cboBoxColor.Text = ""
        End If

        If Not IsDBNull(rsMain.Fields("FinishDate").Value) Then
            dtpFinish.Value = rsMain.Fields("FinishDate").Value
            cboFinishTT.SelectedIndex = setAmPm(dtpFinish.Value)
        End If
        If Not IsDBNull(rsMain.Fields("SendTime").Value) Then
            dtpSendTime.Value = rsMain.Fields("SendTime").Value
            cboSendTT.SelectedIndex = setAmPm(dtpSendTime.Value)
        Else
            ' A NULL SendTime sets a fixed far-future date instead of leaving the previous order's
            ' value.
            dtpSendTime.Value = CDate("9990-09-09")
        End If
        If Not IsDBNull(rsMain.Fields("DefEnclosed").Value) Then
            txtAnnexInfo.Text = rsMain.Fields("DefEnclosed").Value
        End If
        If Not IsDBNull(rsMain.Fields("Enclosed").Value) Then
            Call getEnclosed(rsMain.Fields("Enclosed").Value)
        End If
        rsMain.Close()
        selectNo = Nothing
    End Function

    ''' <summary>
    ''' Rebuilds the price grid from the order's TryMDetail rows, sorted by ToothKind. ChangePos
    ''' splits each row's TPosition on "/" into arrPName, and each position becomes its own grid
    ''' line with the row's product, colour, material and unit price. For example, "11/12" at price
    ''' 300 gives two lines and adds 600 to the total. listMDID gets the detail ID once per grid
    ''' line, so grid row n matches listMDID(n - 1).
    ''' </summary>
    Private Function selectDetail(ByVal intMID As Integer)
        listMDID.Clear()
        Dim intCount As Integer = 0
        Dim arrPName As New ArrayList
        Dim dblPrice, dblPriced As Decimal
        dblPrice = 0
        dblPriced = 0
        Dim rsMDetail As New Recordset
        Dim strSQL As String
        strSQL = "select * from TryMDetail where MID=" & intMID & " order by ToothKind"
        rsMDetail.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsMDetail.RecordCount > 0 Then
            rsMDetail.MoveFirst()
            For i As Integer = 0 To rsMDetail.RecordCount - 1
                ' Rows with neither a product code nor positions add no grid lines, but the cursor
                ' still has to advance before skipping.
                If IsDBNull(rsMDetail.Fields("ToothKind").Value) And IsDBNull(rsMDetail.Fields("TPosition").Value) Then

                    rsMDetail.MoveNext()
                    Continue For
                End If
                dblPrice = ChangePos(rsMDetail.Fields("TPosition").Value.ToString(), arrPName, rsMDetail.Fields("ToothKind").Value.ToString())
                For j As Integer = 0 To arrPName.Count - 1
                    ' Column 0 holds the 1-based line number, because row 0 of the grid is the
                    ' header.
                    msgPrice.TextMatrix(intCount + 1, 0) = intCount + 1
                    listMDID.Add(rsMDetail.Fields("ID").Value)
                    Call getProName(rsMDetail.Fields("ToothKind").Value.ToString(), msgPrice, intCount + 1)
                    ' Position codes "50" and "60" stand for the whole upper and lower jaw. They
                    ' are shown as those labels and tick chkUp or chkDown instead of a single
                    ' tooth box.
                    If arrPName(j) = "50" Then
                        msgPrice.TextMatrix(intCount + 1, 2) = "上颌"
                        If Not chkUp.Checked Then
                            chkUp.Checked = True
                        End If
                    ElseIf arrPName(j) = "60" Then
                        msgPrice.TextMatrix(intCount + 1, 2) = "下颌"
                        If Not chkDown.Checked Then
                            chkDown.Checked = True
                        End If
                    Else
                        msgPrice.TextMatrix(intCount + 1, 2) = arrPName(j)
                    End If

                    If Not IsDBNull(rsMDetail.Fields("Color").Value) Then
                        msgPrice.TextMatrix(intCount + 1, 3) = rsMDetail.Fields("Color").Value
                    End If
                    If Not IsDBNull(rsMDetail.Fields("Material").Value) Then
                        msgPrice.TextMatrix(intCount + 1, 4) = rsMDetail.Fields("Material").Value
                    End If
                    msgPrice.TextMatrix(intCount + 1, 5) = dblPrice
                    dblPriced = dblPriced + dblPrice
                    ' Each line appends a fresh blank row, so the grid always ends with one empty
                    ' row. This is why the loop below stops at Rows - 2.
                    msgPrice.AddItem("")
                    intCount = intCount + 1
                Next
                rsMDetail.MoveNext()
            Next
        End If
        rsMDetail.Close()
        ' The summed detail price overwrites the txtSub value that selectNo set from the Sub
        ' column.
        Me.txtSub.Text = dblPriced
        txtPrice.Text = dblPriced
        ' Data lines are rows 1 to Rows - 2. Each position text is compared with characters 3–4 of
        ' each control name in grbPos, and only the first matching checkbox is ticked.
        If msgPrice.Rows > 2 Then
            For i As Integer = 1 To msgPrice.Rows - 2
                If Trim(msgPrice.TextMatrix(i, 2)) <> "" Then
                    For j As Integer = 0 To grbPos.Controls.Count - 1
                        If grbPos.Controls.Item(j).Name.Substring(3, 2) = msgPrice.TextMatrix(i, 2) Then
                            Dim tplfc As CheckBox = grbPos.Controls.Item(j)
                            If Not tplfc.Checked Then
                                tplfc.Checked = True
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        selectDetail = Nothing
    End Function

    ''' <summary>
    ''' Writes a display name for strCode into column 1 of row intRow. It first looks for a Product
    ''' whose NetCode equals the code. If none is found and the code has at least 3 characters, it
    ''' looks up SystemSet Value2 for Value1 equal to the first two characters or the third
    ''' character; e.g. "XYZ" tries "XY" or "Z". If that also finds nothing, the raw code is shown.
    ''' </summary>
    Private Function getProName(ByVal strCode As String, ByRef msg As AxMSFlexGridLib.AxMSFlexGrid, ByVal intRow As Integer)
        Dim strProKind As String = ""
        Dim tplStr As String = ""
        tplStr = GetFirstRecord("select Name from Product where NetCode='" & Replace(strCode, "'", "''") & "'", 0, 0)
        If tplStr = "" Then
            If strCode.Length >= 3 Then
                strProKind = GetFirstRecord("select Value2 from SystemSet where Kind='NetCode' and (Value1='" & Replace(strCode.Substring(0, 2), "'", "''") & "' or Value1='" & Replace(strCode.Substring(2, 1), "'", "''") & "')", 0, 1)
            End If
            If strProKind = "" Then
                strProKind = strCode
            End If
        Else
            strProKind = tplStr
        End If
        msg.TextMatrix(intRow, 1) = strProKind
        getProName = Nothing
    End Function

    ''' <summary>
    ''' Returns a unit price and, when intKind is 0, refills list with strPos split on "/". It
    ''' returns 0 before any price query when no Product has the NetCode strPro. Otherwise it first
    ''' reads the PValue price for the product and the hospital named in cboHName, and
    ''' intProPriceKind then decides: 0 keeps that price, 1 always replaces it with Product.Price,
    ''' and 2 uses Product.Price only when the hospital price is not above 0. For example, with kind
    ''' 2, a hospital price of 0 and a catalogue price of 300, the result is 300.
    ''' </summary>
    Private Function ChangePos(ByVal strPos As String, ByRef list As ArrayList, ByVal strPro As String, Optional ByVal intKind As Integer = 0) As Decimal
        ChangePos = 0
        Dim rsMain As New Recordset
        Dim strSQL As String
        Dim strProName As String = Nothing
        If intKind = 0 Then
            list.Clear()
            For i As Integer = 0 To strPos.Split("/").Length - 1
                list.Add(strPos.Split("/")(i))
            Next
            strProName = GetFirstRecord("select Name from Product where NetCode='" & Replace(strPro, "'", "''") & "'", 0, 0)
            If strProName = "" Then
                Exit Function
            End If
        End If
        strSQL = "select Price from PValue where PName='" & Replace(strProName, "'", "''") & "' and HID in (select ID from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "')"

        rsMain.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsMain.RecordCount > 0 Then
            rsMain.MoveFirst()
            If Not IsDBNull(rsMain.Fields(0).Value) Then
                ChangePos = rsMain.Fields(0).Value
            End If
        End If
        rsMain.Close()

        ' With intAllowUnDefPro = 1, the user is warned when the chosen price is zero, but the
        ' zero price is still returned.
        If intProPriceKind = 0 Then '0-专用的价格换要让用户选择
            If intAllowUnDefPro = 1 Then
                If ChangePos = "0" Then
                    MsgBox("当前产品没有定价，请和管理员联系。")
                End If
            End If
            Exit Function
        ElseIf intProPriceKind = 1 Then '1-完全用常规价格

        Else '2-如果该医院没有定价，就用正常价格。
            If ChangePos > 0 Then
                Exit Function
            End If
        End If
        strSQL = "select Price from Product where Name='" & Replace(strProName, "'", "''") & "'"

        rsMain.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsMain.RecordCount > 0 Then
            rsMain.MoveFirst()
            If Not IsDBNull(rsMain.Fields(0).Value) Then
                ChangePos = rsMain.Fields(0).Value
            End If
        End If
        rsMain.Close()
        If intAllowUnDefPro = 1 Then
            If ChangePos = "0" Then
                MsgBox("当前产品没有定价，请和管理员联系。")
            End If
        End If
    End Function

    ''' <summary>
    ''' Loads set.xml from the application folder and reads each setting by child position under the
    ''' second top-level node, so reordering elements in the file changes which values land in the
    ''' fields. Setting XmlResolver to Nothing stops Load from resolving external resources.
    ''' </summary>
    Private Function ReadXML()
        xmlInfo.XmlResolver = Nothing
        xmlInfo.Load(Application.StartupPath & "\set.xml")
        strFValue = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText

        strInputKind = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(0).InnerText
        strFValue1 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(1).InnerText
        strFValue2 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(2).InnerText
        strFValue3 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(3).InnerText
        strFValue4 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(4).InnerText
        strFValue5 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(9).InnerText
        strFValue6 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(12).InnerText
        ' Non-numeric values in these three settings are replaced with fixed defaults, so callers
        ' can parse them as numbers.
        If Not IsNumeric(strFValue2) Then
            strFValue2 = "7"
        End If
        If Not IsNumeric(strFValue3) Then
            strFValue3 = "9"
        End If
        If Not IsNumeric(strFValue4) Then
            strFValue4 = "00"
        End If

    End Function
#End Region
End Class
