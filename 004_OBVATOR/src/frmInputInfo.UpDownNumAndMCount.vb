Imports CALRONOR.WinForm.Component
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports ReworkManage
Imports System.Management
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Net.Sockets

Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

#Region "打印"
    ''' <summary>
    ''' Hands the page's Graphics to PrintOrder and leaves e.HasMorePages at its default of False,
    ''' so each print job produces a single page. Any exception is shown in a message box instead of
    ''' passing into the print loop.
    ''' </summary>
    Private Sub pdocYDA_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocYDA.PrintPage
        Try
            PrintOrder(e.Graphics)
        Catch ex As Exception
            MessageBox.Show("系统执行时发生以下错误：" & Chr(10) & "错误源：" & ex.Source.ToString + Chr(10) + "错误信息：" + ex.Message.ToString + Chr(10) + Chr(10) + "请记录错误信息，并与管理员联系。", "系统提示")
        End Try
    End Sub
#End Region

#Region "textbox-textenter growing-textbox-setting"

    ''' <summary>
    ''' Enter moves focus to ExCbo only when OrderDefaultEnter is off. A failure is shown, written
    ''' to the error log, and clears IsIDSelect.
    ''' </summary>
    Private Sub txtCustomNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomNum.KeyUp
        Try
            If e.KeyCode = Keys.Enter And Not OrderDefaultEnter Then
                ExCbo.Focus()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；" & "错误源：" & Err.Source & "；" & "错误描述：" & Err.Description)
            WriteErrLogFile("frmInputInfo", "txtID_KeyUp", Err.Description)
            IsIDSelect = False
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, turns the upper count typed in txtUpNum into digit strings in txtZSH and txtYSH.
    ''' It accepts a plain whole number from 1 to 16 or a three-character "digit-digit" form. Any
    ''' rejected input clears the box.
    ''' </summary>
    Private Sub txtUpNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpNum.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            Dim vStr As String = txtUpNum.Text
            Dim strzsh As String = ""
            Dim stryxh As String = ""
            Dim i As Integer
            Dim intMinG As Integer = 0
            Dim intMinO As Integer = 0
            ' Will not overwrite: if either target box already holds text, the input is cleared
            ' and nothing is written.
            If txtZSH.Text <> "" Or txtYSH.Text <> "" Then
                txtUpNum.Clear()
                Exit Sub
            End If
            ' Plain form: the text must be numeric, between 1 and 16, and contain no decimal
            ' point, so "5.0" and "17" are both rejected.
            If txtUpNum.Text.IndexOf("-") < 0 Then
                If Not IsNumeric(txtUpNum.Text) Then
                    txtUpNum.Clear()
                    Exit Sub
                End If
                If CDbl(txtUpNum.Text) < 1 Or CDbl(txtUpNum.Text) > 16 Or txtUpNum.Text.IndexOf("-") >= 0 Or txtUpNum.Text.IndexOf(".") >= 0 Then
                    txtUpNum.Clear()
                    Exit Sub
                End If
            Else
                ' These checks must run in this order. A leading dash would make IndexOf("-") - 1
                ' equal to -1 in the next Substring. A trailing dash would push IndexOf("-") + 1
                ' past the end. The length test comes last, so "12-3" passes the digit checks but
                ' is then cleared.
                If vStr.Substring(0, 1) = "-" Then
                    txtUpNum.Clear()
                    Exit Sub
                End If
                If Not IsNumeric(vStr.Substring(vStr.IndexOf("-") - 1, 1)) Then
                    txtUpNum.Clear()
                    Exit Sub
                Else
                    intMinG = CInt(vStr.Substring(vStr.IndexOf("-") - 1, 1))
                End If
                If vStr.Substring(vStr.Length - 1, 1) = "-" Then
                    txtUpNum.Clear()
                    Exit Sub
                End If
                If Not IsNumeric(vStr.Substring(vStr.IndexOf("-") + 1, 1)) Then
                    txtUpNum.Clear()
                    Exit Sub
                Else
                    intMinO = CInt(vStr.Substring(vStr.IndexOf("-") + 1, 1))
                End If
                If vStr.Length <> 3 Then
                    txtUpNum.Clear()
                    Exit Sub
                End If
            End If
            ' Plain form example, "10": i = 1..8 are prepended to give strzsh = "87654321". After
            ' that, i = 9 and 10 go to stryxh, renumbered from 1, giving "12".
            If txtUpNum.Text.IndexOf("-") < 0 Then
                For i = 1 To CInt(txtUpNum.Text)
                    If strzsh.Length = 8 Then
                        stryxh = stryxh & (i - 8).ToString
                    Else
                        strzsh = i.ToString & strzsh
                    End If
                Next
            Else
                ' Only a 9 can reach this test, because each side is a single digit. It exits
                ' without clearing the input or filling either target box.
                If intMinG > 8 Or intMinO > 8 Then
                    Exit Sub
                End If
                ' Dash form example, "3-5": the left digit fills stryxh with "123" and the right
                ' digit fills strzsh with "12345".
                For i = 1 To intMinG
                    stryxh = stryxh & CStr(i)
                Next
                For i = 1 To intMinO
                    strzsh = strzsh & CStr(i)
                Next
                ' Passes two-digit codes made by putting 1 before the left digit and 2 before the
                ' right digit, so "3-5" gives SaveBridge(13, 25).
                SaveBridge(CInt("1" & intMinG.ToString), CInt("2" & intMinO.ToString))
            End If
            ' Both boxes are always assigned. With a plain count of 8 or less, txtYSH is set to
            ' empty.
            txtZSH.Text = strzsh
            txtYSH.Text = stryxh
        Catch e1 As Exception
            MsgBox(e1.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors txtUpNum_KeyUp for the lower count. It fills txtZX and txtYX, and the dash form
    ''' prefixes 4 to the left digit and 3 to the right digit before calling SaveBridge.
    ''' </summary>
    Private Sub txtDownNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownNum.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            Dim vStr As String = txtDownNum.Text
            Dim strzxh As String = ""
            Dim stryxh As String = ""
            Dim i As Integer
            Dim intMinG As Integer = 0
            Dim intMinO As Integer = 0
            ' As in the upper handler, existing text in txtZX or txtYX blocks the entry and clears
            ' the input.
            If txtZX.Text <> "" Or txtYX.Text <> "" Then
                txtDownNum.Clear()
                Exit Sub
            End If
            If txtDownNum.Text.IndexOf("-") < 0 Then
                If Not IsNumeric(txtDownNum.Text) Then
                    txtDownNum.Clear()
                    Exit Sub
                End If
                If CDbl(txtDownNum.Text) < 1 Or CDbl(txtDownNum.Text) > 16 Or txtDownNum.Text.IndexOf("-") >= 0 Or txtDownNum.Text.IndexOf(".") >= 0 Then
                    txtDownNum.Clear()
                    Exit Sub
                End If
            Else
                If vStr.Substring(0, 1) = "-" Then
                    txtDownNum.Clear()
                    Exit Sub
                End If
                If Not IsNumeric(vStr.Substring(vStr.IndexOf("-") - 1, 1)) Then
                    txtDownNum.Clear()
                    Exit Sub
                Else
                    intMinG = CInt(vStr.Substring(vStr.IndexOf("-") - 1, 1))
                End If
                If vStr.Substring(vStr.Length - 1, 1) = "-" Then
                    txtDownNum.Clear()
                    Exit Sub
                End If
                If Not IsNumeric(vStr.Substring(vStr.IndexOf("-") + 1, 1)) Then
                    txtDownNum.Clear()
                    Exit Sub
                Else
                    intMinO = CInt(vStr.Substring(vStr.IndexOf("-") + 1, 1))
                End If
                If vStr.Length <> 3 Then
                    txtDownNum.Clear()
                    Exit Sub
                End If
            End If
            ' Example, "12": txtZX becomes "87654321" and txtYX becomes "1234".
            If txtDownNum.Text.IndexOf("-") < 0 Then
                For i = 1 To CInt(txtDownNum.Text)
                    If strzxh.Length = 8 Then
                        stryxh = stryxh & (i - 8).ToString
                    Else
                        strzxh = i.ToString & strzxh
                    End If
                Next
            Else
                If intMinG > 8 Or intMinO > 8 Then
                    Exit Sub
                End If
                For i = 1 To intMinG
                    stryxh = stryxh & CStr(i)
                Next
                For i = 1 To intMinO
                    strzxh = strzxh & CStr(i)
                Next
                ' For example, "2-6" gives SaveBridge(42, 36), with txtYX = "12" and txtZX =
                ' "123456".
                SaveBridge(CInt("4" & intMinG.ToString), CInt("3" & intMinO.ToString))
            End If
            txtZX.Text = strzxh
            txtYX.Text = stryxh
        Catch e1 As Exception
            MsgBox(e1.Message)
        End Try
    End Sub

#End Region

#Region "材料选择后加入备注条"
    ''' <summary>
    ''' Appends the chosen remark to txtRemark with no separator. An item is skipped when its text
    ''' already appears anywhere in the remark, including inside a longer phrase.
    ''' </summary>
    Private Sub cboRemark_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRemark.SelectedIndexChanged
        Try
            Dim intLI As Object
            intLI = txtRemark.Text.IndexOf(cboRemark.SelectedItem)
            ' Empty items are never appended.
            If intLI < 0 And cboRemark.SelectedItem <> "" Then
                txtRemark.Text = txtRemark.Text & cboRemark.SelectedItem
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "输入【重量后回车】，自动计算金额"
    ''' <summary>
    ''' On Enter, saves the entered weight of the selected material against the current product in
    ''' BInMaterial. It writes a log entry for each change, then recomputes the order's material
    ''' total and adjusts the running sum.
    ''' </summary>
    Private Sub txtMCount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMCount.KeyUp
        Try
            ' The order number, product, material and a numeric weight are all required. Without
            ' them the key press does nothing.
            If e.KeyCode <> Keys.Enter Or txtID.Text = "" Or ExCbo.Text = "" Or cboMaterial1.Text = "" Or Not IsNumeric(txtMCount.Text) Then
                Exit Sub
            End If
            Dim tmpSql As String = ""
            ' The order is found by intMID when it is positive, otherwise by the FactureNo typed
            ' in txtID.
            If intMID > 0 Then
                tmpSql = " ID=" & intMID
            Else
                tmpSql = " FactureNo='" & Replace(txtID.Text, "'", "''") & "'"
            End If
            ' Exactly one Mechanic row must match the order and the hospital name. Zero or several
            ' matches abort silently.
            If countKind("Select ID from Mechanic where " & tmpSql & " and HName='" & Replace(cboHName.Text, "'", "''") & "'") <> 1 Then Exit Sub
            Dim mid As Integer = GetFirstRecord("Select ID from Mechanic where " & tmpSql & " and HName='" & Replace(cboHName.Text, "'", "''") & "'", 1, 0)
            If mid <= 0 Then Exit Sub

            ' The starting price is the hospital-specific PValue price. With intProPriceKind 0
            ' that price is kept, and a zero price only warns when intAllowUnDefPro is 1. With 1,
            ' the PJ material price always replaces it. Any other value uses PJ only when the
            ' hospital price is not positive.
            Dim mPrice As Decimal = GetFirstRecord("select Price from PValue where PName='" & Replace(cboMaterial1.Text, "'", "''") & "' and HID in (select ID from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1)", 1, 0)
            If intProPriceKind = 0 Then
                If intAllowUnDefPro = 1 Then
                    If mPrice = 0 Then
                        MsgBox("当前材料没有定价，请和管理员联系。")
                    End If
                End If
            ElseIf intProPriceKind = 1 Then
                mPrice = GetFirstRecord("select Price from PJ where Name='" & Replace(cboMaterial1.Text, "'", "''") & "' and IsMaterial =1 and Isnull(IsDelete,0)=0 ", 1, 0)
            Else
                If mPrice <= 0 Then
                    mPrice = GetFirstRecord("select Price from PJ where Name='" & Replace(cboMaterial1.Text, "'", "''") & "' and IsMaterial =1 and Isnull(IsDelete,0)=0 ", 1, 0)
                End If
            End If
            Dim i As Integer = 0
            Dim sSql As String = ""
            Dim aDs As New ADODB.Recordset
            Dim sDs As New DataTable
            Dim tmpID As String = ""
            Dim tmpStr As String = ""
            ' Builds a quoted, comma-separated IN list of the product names in listDetail, with
            ' single quotes doubled.
            For i = 0 To listDetail.Count - 1
                MContent = listDetail(i)
                If sSql = "" Then
                    sSql = "'" & Replace(MContent.strPName, "'", "''") & "'"
                Else
                    sSql = sSql & ",'" & Replace(MContent.strPName, "'", "''") & "'"
                End If
            Next
            tmpStr = ""
            ' Material rows whose product is no longer in listDetail are logged row by row and
            ' then deleted. When listDetail is empty, nothing is deleted.
            If sSql <> "" Then
                sDs = DataS(" Select * from BInMaterial where MID =" & mid & " and ProName not in (" & sSql & ")")
                If sDs.Rows.Count > 0 Then
                    For i = 0 To sDs.Rows.Count - 1
                        tmpStr = tmpStr & "  删除贵金记录 产品【" & sDs.Rows(i)("ProName") & "】，贵金【" & sDs.Rows(i)("MName") & "】，重量" & sDs.Rows(i)("MCount") & "，金额" & sDs.Rows(i)("MSub")
                    Next
                    If tmpStr <> "" Then
                        SaveBLog("删除", mid, Trim(txtID.Text), "删除贵金表记录 " & tmpStr, "")
                    End If
                End If
                sSql = "delete from BInMaterial where MID =" & mid & " and ProName not in (" & sSql & ")"
                executeSQL(sSql)
            End If

            tmpStr = ""
            ' Looks for the current product's row, or for an unassigned row with an empty or null
            ' ProName. No match inserts a new row. Otherwise the first row returned is updated and
            ' assigned to the product.
            sSql = "select ID,MName,MCount,MSub,Proname from BInMaterial where MID =" & mid & " and (ProName='" & Replace(ExCbo.AccessibleDescription, "'", "''") & "' or ProName='' or ProName is null)"
            sDs = DataS(sSql)
            If sDs.Rows.Count <= 0 Then
                ' MSub is price times weight, for example 50 × 2.5 = 125. LCount stores the unit
                ' price. The weight goes into the SQL unquoted because it was already checked with
                ' IsNumeric.
                sSql = "insert into BInMaterial (MID,MName,MCount,LCount,MSub,ProName,inputDate) Values (" & mid & ",'" & Replace(cboMaterial1.Text, "'", "''") & "'," & txtMCount.Text & "," & mPrice & "," & mPrice * CDbl(txtMCount.Text) & ",'" & Replace(ExCbo.AccessibleDescription, "'", "''") & "',getdate())"
                tmpStr = "添加贵金记录产品【" & ExCbo.AccessibleDescription & "】，贵金【" & cboMaterial1.Text & "】，重量【" & txtMCount.Text & "】，金额【" & mPrice * CDbl(txtMCount.Text) & "】"
                tmpID = "添加"
            Else
                sSql = "update BInMaterial set MName='" & Replace(cboMaterial1.Text, "'", "''") & "',ProName='" & Replace(ExCbo.AccessibleDescription, "'", "''") & "',MCount=" & txtMCount.Text & ",inputDate=getdate(), MSub=" & mPrice * CDbl(txtMCount.Text) & ",LCount=" & mPrice & " where ID =" & sDs.Rows(0)("ID")
                tmpStr = "修改贵金记录产品【" & ExCbo.AccessibleDescription & "】，贵金【" & cboMaterial1.Text & "】，重量由" & sDs.Rows(0)("MCount") & "改为" & txtMCount.Text & "，金额由" & sDs.Rows(0)("MSub") & " 变为 " & mPrice * CDbl(txtMCount.Text)
                tmpID = "修改"
            End If
            ' The Mdetail update is appended to the same batch, so one executeSQL call saves the
            ' material row and sets the material on detail rows of this product's Toothkind.
            sSql = sSql & " update Mdetail set Material='" & Replace(cboMaterial1.Text, "'", "''") & "' where mid =" & mid & " and Toothkind ='" & Replace(ExCbo.AccessibleDescription, "'", "''") & "'"
            executeSQL(sSql)
            If tmpStr <> "" Then
                SaveBLog(tmpID, mid, Trim(txtID.Text), tmpStr, "")
            End If
            ' A negative weight is first saved and logged as an add or a change, then removed
            ' here. Entering a negative number therefore deletes the product's material row.
            sSql = "delete from BInMaterial where MID=" & mid & " and MCount<0"
            executeSQL(sSql)

            ' The order total is summed over all its material rows.
            sSql = "select sum(MSub) from BInMaterial where MID =" & mid
            mPrice = GetFirstRecord(sSql, 1, 0)
            If Not chkFree.Checked Then
                ' Unless chkFree is ticked, txtSub moves by the change in the material total. For
                ' example, txtSub 1000, old txtMSub 125 and new total 200 give txtSub 1075 and
                ' txtMSub 200. txtPriced follows txtSub unless strPriced is "1".
                txtSub.Text = CDbl(txtSub.Text) + CDbl(mPrice - txtMSub.Text)
                txtMSub.Text = mPrice
                If strPriced <> "1" Then
                    txtPriced.Text = txtSub.Text
                End If
            End If
            ' Only the box is reset to 0. The stored row was already removed above.
            If CDbl(txtMCount.Text) < 0 Then
                txtMCount.Text = 0
            End If
            ' addDetail runs last, after the database and the totals reflect the new weight.
            addDetail()
        Catch eX As Exception
            MsgBox(eX.Message)
        End Try
    End Sub
#End Region

#Region "txtDocRemark——ToolTip"
    ''' <summary>
    ''' The tooltip is active only while the remark has text, and it always shows the full current
    ''' remark.
    ''' </summary>
    Private Sub txtDocRemark_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDocRemark.TextChanged
        Try
            If txtDocRemark.Text = "" Then
                tlpMsg.Active = False
            Else
                tlpMsg.Active = True
            End If
            tlpMsg.SetToolTip(Me.txtDocRemark, txtDocRemark.Text)
        Catch eg As Exception
            MsgBox(eg.Message)
        End Try
    End Sub
#End Region

End Class
