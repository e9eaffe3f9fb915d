' Code for an order-entry form. On load it sizes and positions the form, fills its lists, and then
' uses single-character flags at fixed positions of modGlobalparameter.gUserPurview to hide or
' lock price panels and buttons. It turns on the picture timers only when the screen is wide
' enough. F7 saves through SaveAll, throttled by tmrTest, and F12 marks the current order (intMID)
' as delivered. The helper functions walk listDetail, reusing the shared MContent field as a
' cursor, to build position, count and colour summaries. They also look up prices, trying the
' hospital-specific PValue row first and then the Product row, with the fallback chosen by
' intProPriceKind.
Imports ADODB
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Threading.Thread


Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

    Private Sub frmInputInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            IsFirst = 1
            Me.Width = 910
            ' The form sits a quarter of the way down the free height, minus 41, and is centred
            ' horizontally. For example, with an 800x600 area and a 500-high form, Top is
            ' CInt(259/4) = CInt(64.75) = 65 and Left is CInt((800-910)/2) = -55.
            Me.Top = CInt((modGlobalparameter.sizePForm.Height - Me.Height - 41) / 4)
            Me.Left = CInt((modGlobalparameter.sizePForm.Width - Me.Width) / 2)
            Application.DoEvents()
            ' The selection lists are filled before clsAll and before the global default labels
            ' are copied in.
            getPar()
            selectPro()
            selectBoxColor()
            selectColor()
            selectProKind()
            selectGetPerson()
            clsAll()
            lblTryKindDef.Text = modGlobalparameter.gstrTryKind
            lblPSex.Text = modGlobalparameter.gstrSex
            lblBKind.Text = modGlobalparameter.gstrBKind
            ' Each permission is one character of gUserPurview, and "0" removes it. A string
            ' shorter than 122 characters makes Substring throw, and the Catch then shows the
            ' message and skips the rest of the setup.
            If modGlobalparameter.gUserPurview.Substring(49, 1) = "0" Then dtpSendTime.Enabled = False
            ' The same flag at position 28 also decides whether getOnePrice returns any text at
            ' all.
            If modGlobalparameter.gUserPurview.Substring(28, 1) = "0" Then
                pnlPrice.Visible = False
                pnlSum.Visible = False
                pnlMSub.Visible = False
            End If
            If modGlobalparameter.gUserPurview.Substring(27, 1) = "0" Then chkReDo.Enabled = False
            If modGlobalparameter.gUserPurview.Substring(35, 1) = "0" Then cmdDel.Enabled = False
            If modGlobalparameter.gUserPurview.Substring(39, 1) = "0" Then cmdLog.Enabled = False
            If modGlobalparameter.gUserPurview.Substring(52, 1) = "0" Then
                txtPrice.ReadOnly = True
                txtSub.ReadOnly = True
                txtPriced.ReadOnly = True
            End If
            If modGlobalparameter.gUserPurview.Substring(121, 1) = "0" Then cmdNew.Enabled = False
            readSeqFouce()
            Application.DoEvents()
            ' tmrSavePlace is started whenever IsPic is 1, before the screen check, so it runs
            ' even when pictures are switched off below.
            If IsPic = 1 Then tmrSavePlace.Enabled = True
            If IsPic = 1 Then
                ' The threshold is 1360 pixels of primary-screen width, so a 1360-wide screen
                ' still shows the picture panel.
                If Not My.Computer.Screen.Bounds.Width < 1360 Then
                    PnlPicAll.Visible = True
                    tmrStarPic.Enabled = True
                Else
                    IsPic = 0
                    MsgBox("当前分辩率不支持订单照片，请使用1366*768及其以上分辩率！")
                End If
            End If
            Activate()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmInputInfo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Clearing intID, the quadrant boxes and ExCbo.AccessibleDescription (which the
            ' product lookups below use as the product key) leaves nothing behind if the same
            ' instance is shown again.
            intID = 0
            txtYSH.Clear()
            txtZSH.Clear()
            txtZX.Clear()
            txtYX.Clear()
            ExCbo.Text = ""
            ExCbo.AccessibleDescription = ""
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmInputInfo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' These global flags tell the rest of the program that the form is no longer open;
            ' guanbiyingshe runs only when SavePlace is 1.
            modGlobalparameter.blnInputInfo = False
            modGlobalparameter.g_blnSearch = False
            If SavePlace = 1 Then guanbiyingshe()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' No value is assigned, so the function returns False and the key still goes on to
            ' normal processing.
            If keyData = Keys.F7 Then
                ' tmrTest acts as a guard: while it is enabled, further F7 presses do nothing, so
                ' a held key cannot start overlapping saves.
                If tmrTest.Enabled Then Exit Function
                SaveAll(0)
                tmrTest.Enabled = True
            ElseIf keyData = Keys.F12 Then
                FinishedOrder()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub FinishedOrder()
        Dim intFinished As Integer
        Dim strSQL As String = ""
        ' Nothing happens when no order is loaded (intMID is 0 or less).
        If intMID > 0 Then
            modGlobalFunction.SetMprocedureNotFinished(intMID)
            modGlobalFunction.SaveBLog("交货", CStr(intMID), "", "订单录入界面", "")
            intFinished = CInt(modDataBase.GetFirstRecord("Select Isnull(Finished,0) From Mechanic Where ID=" & CStr(intMID) & "", 1, 0))
            ' Both updates run in one batch. A Finished state of 0 moves to 1 and a state of 4
            ' moves to 5, and both set NeedSend and FinishDate. Any other state is left untouched,
            ' yet the success message still shows.
            strSQL = "Update Mechanic Set Finished=1,NeedSend=1,FinishDate=getdate()  where Finished=0 and ID =" & CStr(intMID)
            strSQL = strSQL & " Update Mechanic Set Finished=5,NeedSend=1,FinishDate=getdate()  where Finished=4 and ID =" & CStr(intMID)
            modDataBase.executeSQL(strSQL)
            modGlobalFunction.showMSG("订单交货成功！", msgStyle.sysOK)
        End If
    End Sub

    Private Sub ReadDoctorRemark()
        ' A blank clinic or a blank doctor clears the remark instead of querying.
        If cboHName.Text.Trim() = "" Or cboDoctor.Text.Trim() = "" Then
            txtDocRemark.Text = ""
        Else
            ' Remark and ActivityHabits are joined by CR then LF. Only a doctor under a clinic
            ' whose IsExist is 0 or null is matched.
            txtDocRemark.Text = modDataBase.GetFirstRecord("Select Isnull(Remark,'')+CHAR(13)+CHAR(10)+isnull(ActivityHabits,'')  from Doctor  Where HID in(Select ID from Hospital where Name ='" & Replace(cboHName.Text, "'", "''") & "' and Isnull(IsExist,0)=0) and Name ='" & Replace(cboDoctor.Text, "'", "''") & "' ", 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Returns nothing; it is called only for its effect on the two date pickers.
    ''' </summary>
    Private Function changeTimeByArea() As Object
        Dim decDays As Decimal
        decDays = 0
        Dim dt As DataTable
        Dim strSQL As String = ""
        dt = New DataTable
        ' The area must match AreaName exactly, and only the first returned row is used.
        strSQL = "select isnull(TimeLongth,0) from AreaDef where AreaName='" & Replace(txtArea.Text, "'", "''") & "'"
        dt = modDataBase.DataS(strSQL)
        If dt.Rows.Count > 0 Then
            decDays = CDec(dt.Rows(0)(0))
            ' Due date = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now, 1) plus TimeLongth days, and fractions count: 2.5
            ' adds 2 days 12 hours. Zero, a negative value or no matching area leaves both dates
            ' unchanged.
            If decDays > 0 Then
                dtpEnd.Value = CDate(modGlobalFunction.getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now, 1)).AddDays(Convert.ToDouble(decDays))
                dtpFinish.Text = dtpEnd.Text
            End If
        End If
    End Function

    ''' <summary>
    ''' Collects each distinct position across all detail lines in first-seen order and maps the two
    ''' jaw labels to 50 and 60. For example, lines with {11,12} and {12,上颌} give "11,12,50".
    ''' </summary>
    Private Function getPos() As String
        Dim strPos As String = ""
        Dim i, j As Integer
        Dim listPos As New ArrayList
        For i = 0 To listDetail.Count - 1
            MContent = CType(listDetail(i), Content)
            For j = 0 To MContent.listPos.Count - 1
                If listPos.IndexOf(MContent.listPos(j)) < 0 Then listPos.Add(MContent.listPos(j))
            Next
        Next
        For i = 0 To listPos.Count - 1
            If strPos <> "" Then strPos &= ","
            If listPos(i) = "上颌" Then
                strPos &= "50"
            ElseIf listPos(i) = "下颌" Then
                strPos &= "60"
            Else
                strPos = strPos & listPos(i)
            End If
        Next
        Return strPos
    End Function

    Private Function getOnePrice(ByVal strPro As String) As String
        Dim strPrice As String = ""
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        ' Without the flag at position 28, the result is always an empty string and no query runs.
        If modGlobalparameter.gUserPurview.Substring(28, 1) = "1" Then
            rs = New ADODB.Recordset
            strSQL = "select Price,id from PValue where PName='" & Replace(strPro, "'", "''") & "' and HID in (select ID from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1) "
            rs.Open(strSQL, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                If Not IsDBNull(rs.Fields(0).Value) Then strPrice = CStr(rs.Fields(0).Value)
            End If
            rs.Close()
            ' When intProPriceKind is 0, the hospital price is returned raw, without the 单价…元
            ' wrapping, even when it is empty. When it is 1, the hospital price is ignored. For
            ' any other value, a non-empty, non-"0" hospital price wins: "120" gives "单价120元".
            If intProPriceKind = 0 Then
                Return strPrice
            ElseIf intProPriceKind <> 1 Then
                If strPrice <> "0" And strPrice <> "" Then
                    strPrice = "单价" & strPrice & "元"
                    Return strPrice
                End If
                strPrice = ""
            End If
            ' The same Recordset object is reopened for the general Product price. A missing row
            ' or a price of "0" gives an empty string.
            strSQL = "select Price,id from Product where IsInvalid<>1 and Name='" & Replace(strPro, "'", "''") & "'"
            rs.Open(strSQL, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                If Not IsDBNull(rs.Fields(0).Value) Then strPrice = CStr(rs.Fields(0).Value)
            End If
            rs.Close()
            If strPrice <> "0" And strPrice <> "" Then
                strPrice = "单价" & strPrice & "元"
            Else
                strPrice = ""
            End If
        End If
        Return strPrice
    End Function

    ''' <summary>
    ''' Describes one product's positions as "(quadrants…,up,down) N个" plus its unit-price text. An
    ''' empty strKind returns Nothing.
    ''' </summary>
    Private Function getItemNum_tj(ByVal strKind As String) As String
        Dim strNum As String = Nothing
        Dim i As Integer
        Dim intNum As Integer
        Dim listPos As ArrayList
        Dim strPos As String
        Dim strYSH, strZSH, strZX, strYX, strUp, strDown As String
        If strKind <> "" Then
            intNum = 0
            strUp = ""
            strDown = ""
            listPos = New ArrayList
            strPos = ""
            listPos.Clear()
            ' Only the first detail line with this product name counts, and N is its number of
            ' positions, including jaw entries.
            For i = 0 To listDetail.Count - 1
                MContent = CType(listDetail(i), Content)
                If MContent.strPName = strKind Then
                    listPos = MContent.listPos
                    intNum = listPos.Count
                    Exit For
                End If
            Next
            For i = 0 To listPos.Count - 1
                If strPos <> "" Then strPos &= ","
                ' Numeric positions are kept, 上颌 becomes 50, and any other non-numeric entry
                ' becomes 60.
                If IsNumeric(listPos(i)) Then
                    strPos = strPos & listPos(i)
                ElseIf listPos(i) = "上颌" Then
                    strPos &= "50"
                Else
                    strPos &= "60"
                End If
            Next
            strYSH = ""
            strZSH = ""
            strZX = ""
            strYX = ""
            modGlobalFunction.ChrToPos(strPos, strYSH, strZSH, strZX, strYX, strUp, strDown, "", "", "", "", 0)
            ' With no positions, strNum stays Nothing, which VB treats as equal to "", so neither
            ' the bracket nor the count is added.
            If listPos.Count > 0 Then strNum = "("
            If strYSH <> "" Then strNum = strNum & "右上" & strYSH
            If strZSH <> "" Then strNum = strNum & "左上" & strZSH
            If strZX <> "" Then strNum = strNum & "左下" & strZX
            If strYX <> "" Then strNum = strNum & "右下" & strYX
            If strUp <> "" Then strNum = strNum & "," & strUp
            If strDown <> "" Then strNum = strNum & "," & strDown
            If strNum <> "" Then
                strNum = strNum & ") " & intNum.ToString() & "个" & getOnePrice(strKind)
            End If
        End If
        Return strNum
    End Function

    ''' <summary>
    ''' Lists each distinct non-empty product name once, in first-seen order, each followed by its
    ''' getItemNum_tj summary, and joins them with commas.
    ''' </summary>
    Private Function CountNum_tj() As String
        Dim strNum As String = ""
        Dim i As Integer
        Dim listName As New ArrayList
        For i = 0 To listDetail.Count - 1
            MContent = CType(listDetail(i), Content)
            If MContent.strPName <> "" Then
                If listName.IndexOf(MContent.strPName) < 0 Then listName.Add(MContent.strPName)
            End If
        Next
        ' listName is consumed from the front, so the loop ends once every name has been appended.
        Do While listName.Count >= 1
            If strNum <> "" Then strNum &= ","
            strNum = strNum & listName(0) & getItemNum_tj(CStr(listName(0)))
            listName.RemoveAt(0)
        Loop
        Return strNum
    End Function

    ''' <summary>
    ''' Distinct non-empty colours are joined with no separator: "A1","A2","A1" gives "A1A2".
    ''' </summary>
    Private Function getColors() As String
        Dim strColor As String = ""
        Dim i As Integer
        Dim listColor As New ArrayList
        For i = 0 To listDetail.Count - 1
            MContent = CType(listDetail(i), Content)
            If MContent.strColor <> "" Then
                If listColor.IndexOf(MContent.strColor) < 0 Then listColor.Add(MContent.strColor)
            End If
        Next
        For i = 0 To listColor.Count - 1
            strColor = strColor & listColor(i)
        Next
        Return strColor
    End Function

    ''' <summary>
    ''' The combo text is first tried as an exact product name. If that matches, only the materials
    ''' are reloaded. Otherwise the positions are cleared, the text is treated as a product Type,
    ''' and the first matching name replaces it. After that come the materials, the price and, if a
    ''' detail line already exists for the product, its saved positions.
    ''' </summary>
    Private Function selectProCode() As Object
        Dim i As Integer
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        If ExCbo.Text <> "" Then
            ' IsIDSelect stays True only while the lookup is running and is reset on both exit
            ' paths.
            IsIDSelect = True
            rs = New ADODB.Recordset
            strSQL = "select Name from Product where IsInvalid<>1 and Name='" & Replace(ExCbo.Text, "'", "''") & "'"
            rs.Open(strSQL, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                ' A DBNull name falls through to the Type lookup after the Recordset is closed.
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ExCbo.Text = CStr(rs.Fields(0).Value)
                    rs.Close()
                    selectMaterial(ExCbo.AccessibleDescription)
                    IsIDSelect = False
                    Exit Function
                End If
            End If
            rs.Close()
            clsPos()
            strSQL = "select Name from Product where  IsInvalid<>1 and Type='" & Replace(ExCbo.Text, "'", "''") & "'"
            rs.Open(strSQL, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' If no Type matches either, the typed text is left as it is and the remaining steps
            ' still run.
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields(0).Value) Then ExCbo.Text = CStr(rs.Fields(0).Value)
            End If
            rs.Close()
            selectMaterial(ExCbo.AccessibleDescription)
            txtPrice.Text = CStr(selectPrice(0))
            For i = 0 To listDetail.Count - 1
                MContent = CType(listDetail(i), Content)
                If MContent.strPName = ExCbo.AccessibleDescription Then
                    setProInfo()
                    Exit For
                End If
            Next
            IsIDSelect = False
        End If
    End Function

    ''' <summary>
    ''' Refreshes the price and its range, then refills the quadrant boxes from the first detail
    ''' line whose product matches ExCbo.AccessibleDescription. ChrToPos splits the comma-joined
    ''' positions into the four quadrants plus the upper and lower flags.
    ''' </summary>
    Private Function setProInfo() As Object
        Dim i, j As Integer
        Dim strPos As String
        Dim strYSH, strZSH, strZX, strYX, strUp, strDown As String
        If ExCbo.Text <> "" Then
            txtPrice.Text = CStr(selectPrice(0))
            getPriceRange("")
            clsPos()
            For i = 0 To listDetail.Count - 1
                MContent = CType(listDetail(i), Content)
                If MContent.strPName = ExCbo.AccessibleDescription Then
                    strPos = ""
                    For j = 0 To MContent.listPos.Count - 1
                        If strPos = "" Then
                            strPos = CStr(MContent.listPos(j))
                        Else
                            strPos = strPos & "," & MContent.listPos(j)
                        End If
                    Next
                    strYSH = ""
                    strZSH = ""
                    strZX = ""
                    strYX = ""
                    strUp = ""
                    strDown = ""
                    modGlobalFunction.ChrToPos(strPos, strYSH, strZSH, strZX, strYX, strUp, strDown, "", "", "", "", 0)
                    txtYSH.Text = strYSH
                    txtZSH.Text = strZSH
                    txtZX.Text = strZX
                    txtYX.Text = strYX
                    ' The jaw checkboxes are only ever switched on here, never switched off.
                    If strUp <> "" Then chkUp.Checked = True
                    If strDown <> "" Then chkDown.Checked = True
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Numeric counterpart of getOnePrice, without the permission check. A hospital price above 0
    ''' is returned unless intProPriceKind is 1. Otherwise the Product price is used. For example, a
    ''' hospital price of 0 with a product price of 80 gives 80.
    ''' </summary>
    Private Function getPrice(ByVal strPName As String) As Decimal
        Dim decPrice As Decimal = CDec("0")
        Dim intFree As Integer = 0
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        If intProductPrice = 1 Then intFree = CInt(modDataBase.GetFirstRecord("select Isnull(IsFreeP,0) from Product where  IsInvalid<>1 and Name='" & Replace(strPName, "'", "''") & "'", 1, 0))
        rs = New ADODB.Recordset
        strSQL = "select Price from PValue where PName='" & Replace(strPName, "'", "''") & "' and HID in (select ID from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1) "
        rs.Open(strSQL, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            If Not IsDBNull(rs.Fields(0).Value) Then decPrice = CDec(rs.Fields(0).Value)
        End If
        rs.Close()
        If intProPriceKind = 0 Then
            If decPrice > 0 Then Return decPrice
        ElseIf intProPriceKind <> 1 Then
            If decPrice > 0 Then Return decPrice
        End If
        ' If no Product row is found, decPrice keeps whatever the hospital lookup left, which can
        ' be 0 or a non-positive hospital price.
        strSQL = "select Price from Product where  IsInvalid<>1 and Name='" & Replace(strPName, "'", "''") & "'"
        rs.Open(strSQL, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            If Not IsDBNull(rs.Fields(0).Value) Then decPrice = CDec(rs.Fields(0).Value)
        End If
        rs.Close()
        Return decPrice
    End Function

End Class
