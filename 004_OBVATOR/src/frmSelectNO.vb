''' <summary>
''' Lists the Mechanic records that match a search key in the msgSelect grid and hands the user's
''' choice back to the caller through public fields. The caller sets strFNO, intParaKind, StrContent
''' and isVisibleTry before the form loads, because Load runs showItems with them. The OK button, a
''' double-click or the Enter key copies the current row's ID, TryState, Finished and number into
''' intFID, intTrystate, intFinished and strFNO, sets intResult to 1 and closes. The New button sets
''' intResult to 2 instead, and Close leaves intResult at 0.
''' </summary>
Public Class frmSelectNO
    ''' <summary>
    ''' Serves as the search key on the way in and holds the chosen row's FactureNO on the way out.
    ''' </summary>
    Public strFNO As String = ""
    Public intFID As Integer = 0
    ''' <summary>
    ''' Read by the caller after the form closes: 0 means closed without a choice, 1 means a row was
    ''' chosen, 2 means a new order was requested.
    ''' </summary>
    Public intResult As Integer = 0
    Public intParaKind As Integer = 0
    ''' <summary>
    ''' Defaults to -1, the same value showItems puts in column 11 when Finished is null.
    ''' </summary>
    Public intFinished As Integer = -1
    Public intTrystate As Integer = 0
    ''' <summary>
    ''' Extra SQL appended as-is after the key filter in showItems.
    ''' </summary>
    Public StrContent As String = ""
    ''' <summary>
    ''' Also acts as an output, because cmdNew_Click sets it to 3 when chkTry is checked.
    ''' </summary>
    Public isVisibleTry As Integer = 0 '是否显示试戴现象：1-显示；0-隐藏

    Private Sub frmSelectNO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Columns 10 and 11 are hidden at zero width but still hold TryState and Finished,
            ' which the selection handlers read back.
            msgSelect.ColWidth(10) = 0
            msgSelect.ColWidth(11) = 0
            Call showItems()

            ' Any value other than 0 or 1 leaves chkTry's visibility unchanged.
            If isVisibleTry = 0 Then
                chkTry.Visible = False
            ElseIf isVisibleTry = 1 Then
                chkTry.Visible = True
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmSelectNO", "frmSelectNO_Load", Err.Description)
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            'intResult = 2:当用户需要新建订单时，通过该值主窗体中根据intResult的值来判断，如果为 2 ，则
            '必须由单位给出一个订单号，以便调用新建订单函数
            If chkTry.Checked = True Then
                ' The caller can only see this when chkTry was checked at the moment New was
                ' pressed.
                isVisibleTry = 3 '代表选择再次试戴
            End If
            intResult = 2
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmSelectNO", "cmdNew_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            '如果返回空值，则不予赋值
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 1)) = True Then
                intFID = CInt(msgSelect.TextMatrix(msgSelect.Row, 1))
            Else
                Exit Sub
            End If
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 10)) = True Then
                intTrystate = CInt(msgSelect.TextMatrix(msgSelect.Row, 10))
            Else
                Exit Sub
            End If
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 11)) = True Then
                intFinished = CInt(msgSelect.TextMatrix(msgSelect.Row, 11))
            Else
                Exit Sub
            End If
            ' Replaces the search key with the chosen row's number, which is empty if FactureNO
            ' was null.
            strFNO = msgSelect.TextMatrix(msgSelect.Row, 2)
            'intResult = 1:表明用户正常选择订单
            intResult = 1
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmSelectNO", "cmdOK_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmSelectNO", "cmdClose_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same selection rules as cmdOK_Click to the row under the cursor.
    ''' </summary>
    Private Sub msgSelect_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msgSelect.DblClick
        Try
            '如果返回空值，则不予赋值
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 1)) = True Then
                intFID = CInt(msgSelect.TextMatrix(msgSelect.Row, 1))
            Else
                Exit Sub
            End If
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 10)) = True Then
                intTrystate = CInt(msgSelect.TextMatrix(msgSelect.Row, 10))
            Else
                Exit Sub
            End If
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 11)) = True Then
                intFinished = CInt(msgSelect.TextMatrix(msgSelect.Row, 11))
            Else
                Exit Sub
            End If
            strFNO = msgSelect.TextMatrix(msgSelect.Row, 2)
            'intResult = 1:表明用户正确选择订单
            intResult = 1
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmSelectNO", "msgSelect_DblClick", Err.Description)
        End Try
    End Sub

    Private Function showItems()
        Dim rdShow As New ADODB.Recordset
        Dim strSql As String
        Dim intRow As Integer
        Dim strItems As String = ""
        ' Doubles any single quote so the key stays inside the SQL string literal. For example,
        ' "A'1" becomes "A''1".
        Dim strKey As String = Replace(strFNO, "'", "''")
        ' intParaKind picks the column to match: 0 uses FactureNO, 1 uses CustomNum, and any other
        ' value uses BoxNo.
        If intParaKind = 0 Then
            strItems = " And  FactureNO='" & strKey & "'"
        ElseIf intParaKind = 1 Then
            strItems = " And  CustomNum='" & strKey & "'"
        Else
            strItems = " And BoxNo='" & strKey & "'"
        End If
        ' The fixed "ID >0" condition lets every filter begin with " And". Rows come back newest
        ' ID first.
        strSql = "select ID,FactureNo,HName,DName,InputDate,Remark,AcceptDate,DeliverDate,TryState,Finished from Mechanic where ID >0  " & strItems & StrContent
        strSql = strSql & " order by ID desc"

        rdShow.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rdShow.RecordCount > 0 Then
            rdShow.MoveFirst()
            ' The loop runs RecordCount times. Each record lands in grid row intRow + 1, so the
            ' first record goes to row 1.
            For intRow = 0 To rdShow.RecordCount - 1
                msgSelect.AddItem("")
                msgSelect.TextMatrix(intRow + 1, 1) = rdShow.Fields("ID").Value()
                If Not IsDBNull(rdShow.Fields("FactureNO").Value()) Then msgSelect.TextMatrix(intRow + 1, 2) = rdShow.Fields("FactureNO").Value()
                If Not IsDBNull(rdShow.Fields("HName").Value()) Then msgSelect.TextMatrix(intRow + 1, 3) = rdShow.Fields("HName").Value()
                If Not IsDBNull(rdShow.Fields("DName").Value()) Then msgSelect.TextMatrix(intRow + 1, 4) = rdShow.Fields("DName").Value()
                If Not IsDBNull(rdShow.Fields("InputDate").Value()) Then msgSelect.TextMatrix(intRow + 1, 5) = rdShow.Fields("InputDate").Value()
                If Not IsDBNull(rdShow.Fields("Remark").Value()) Then msgSelect.TextMatrix(intRow + 1, 6) = rdShow.Fields("Remark").Value()
                If Not IsDBNull(rdShow.Fields("AcceptDate").Value()) Then msgSelect.TextMatrix(intRow + 1, 7) = rdShow.Fields("AcceptDate").Value()
                If Not IsDBNull(rdShow.Fields("DeliverDate").Value()) Then msgSelect.TextMatrix(intRow + 1, 8) = rdShow.Fields("DeliverDate").Value()
                ' Column 9 is filled by a separate query per record, which looks up the distinct
                ' ToothKind values in MDetail for this ID.
                msgSelect.TextMatrix(intRow + 1, 9) = GetFirstRecord("select Distinct ToothKind from MDetail where MID=" & rdShow.Fields("ID").Value, 0, 1)
                ' Null TryState is written as 0 and null Finished as -1, so loaded rows always
                ' pass the numeric checks in the selection handlers.
                If Not IsDBNull(rdShow.Fields("TryState").Value()) Then msgSelect.TextMatrix(intRow + 1, 10) = rdShow.Fields("TryState").Value() Else msgSelect.TextMatrix(intRow + 1, 10) = 0
                If Not IsDBNull(rdShow.Fields("Finished").Value()) Then msgSelect.TextMatrix(intRow + 1, 11) = rdShow.Fields("Finished").Value() Else msgSelect.TextMatrix(intRow + 1, 11) = -1
                rdShow.MoveNext()
            Next
        End If
        rdShow.Close()
    End Function

    Private Sub msgSelect_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msgSelect.Enter

    End Sub

    Private Sub msgSelect_KeyUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_KeyUpEvent) Handles msgSelect.KeyUpEvent
        Try
            ' Only the Enter key selects. Other keys leave the grid's normal navigation alone.
            If e.keyCode <> Keys.Enter Then Exit Sub
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 1)) = True Then
                intFID = CInt(msgSelect.TextMatrix(msgSelect.Row, 1))
            Else
                Exit Sub
            End If
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 10)) = True Then
                intTrystate = CInt(msgSelect.TextMatrix(msgSelect.Row, 10))
            Else
                Exit Sub
            End If
            If IsNumeric(msgSelect.TextMatrix(msgSelect.Row, 11)) = True Then
                intFinished = CInt(msgSelect.TextMatrix(msgSelect.Row, 11))
            Else
                Exit Sub
            End If
            ' Has the same outcome as OK and double-click, so all three paths return identical
            ' fields.
            strFNO = msgSelect.TextMatrix(msgSelect.Row, 2)
            intResult = 1
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmSelectNO", "msgSelect_KeyUpEvent", Err.Description)
        End Try
    End Sub
End Class
