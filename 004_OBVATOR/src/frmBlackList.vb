' Builds a window for keeping a blacklist of organisations: it shows the names now blacklisted and
' lets the user add one or remove one. Hospital names for adding come from the Hospital table and
' can be narrowed by area. Both the area and name queries leave out rows with IsVip = 1 unless the
' 30th character of gUserPurview is 1. Changes are written through AddBlacklist, passing 1 to add
' and 0 to remove, together with a reason. The on-screen list is updated only after that call
' returns, and closing the window clears the shared flag blnBlackList.
Imports ADODB

Public Class frmBlackList

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The list, the areas and the hospitals load in this order. An exception in any step is
    ''' reported and the later steps are skipped.
    ''' </summary>
    Private Sub frmBlackList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Puts the form a quarter of the way down sizePForm and centred across it. For
            ' example, a height of 800 with a form 400 high gives Top 100, and a width of 1000
            ' with a form 600 wide gives Left 200.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2

            getBlacklist()
            selectArea()
            selectHos()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmBlackList", "frmBlackList_Load", Err.Description)
        End Try
    End Sub


    Private Sub frmBlackList_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Resets the shared flag blnBlackList each time this window closes.
            blnBlackList = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmBlackList", "frmBlackList_Closed", Err.Description)
        End Try
    End Sub
#End Region


    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        Try
            ' With nothing selected, Trim turns the missing item into an empty string, so the
            ' prompt is shown and no call is made.
            If (Trim(lstBlackList.SelectedItem) = "") Then
                MsgBox("请选择黑名单中的单位名称。")
                Exit Sub
            End If
            ' The second argument is 0 here and 1 in cmdAdd_Click. If the call throws, the
            ' Catch reports it and leaves the item in the list.
            Call AddBlacklist(lstBlackList.SelectedItem, 0, txtDReason.Text)

            lstBlackList.Items.RemoveAt(lstBlackList.SelectedIndex)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmBlackList", "mnuDel_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads lstBlackList from the database with one entry per distinct HName whose State is 1.
    ''' Errors are not caught here and go up to the caller's Catch.
    ''' </summary>
    Private Function getBlacklist()
        lstBlackList.Items.Clear()
        Dim nCount As Integer
        Dim AdrsX As New ADODB.Recordset
        Dim strSQL As String = "select distinct HName from Blacklist where State=1"
        AdrsX.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' The loop runs RecordCount times. If RecordCount is zero or negative, the list stays
        ' empty.
        If AdrsX.RecordCount > 0 Then
            For nCount = 0 To AdrsX.RecordCount - 1
                ' Null names are skipped, but the cursor still moves on, so the loop count still
                ' matches the rows.
                If Not IsDBNull(AdrsX.Fields(0).Value) Then lstBlackList.Items.Add(AdrsX.Fields(0).Value)
                AdrsX.MoveNext()
            Next
        End If
        AdrsX.Close()

    End Function

    ''' <summary>
    ''' Fills cboArea with a fixed first entry followed by each distinct, non-empty area, sorted.
    ''' </summary>
    Private Function selectArea()
        Dim adrsX As New ADODB.Recordset
        Dim strSQL As String
        Dim nCount As Integer

        cboArea.Items.Clear()
        cboArea.Items.Add("全部")
        ' CDbl throws if that character is not numeric, and a string shorter than 30 characters
        ' makes Substring throw. In Load, either one stops the remaining steps.
        If CDbl(gUserPurview.Substring(29, 1)) = 1 Then
            strSQL = "select Distinct Area from Hospital where Area<>''"
        Else
            strSQL = "select Distinct Area from Hospital where IsVip<>1 and Area<>''"
        End If
        strSQL = strSQL & " order by Area"
        adrsX.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If adrsX.RecordCount > 0 Then
            adrsX.MoveFirst()
            For nCount = 0 To adrsX.RecordCount - 1
                If Not IsDBNull(adrsX.Fields("Area").Value) Then cboArea.Items.Add(Trim(adrsX.Fields("Area").Value))
                adrsX.MoveNext()
            Next
        End If
        adrsX.Close()
    End Function

    ''' <summary>
    ''' Fills cboName with the trimmed Name of every permitted hospital in table order. It also runs
    ''' when the area box is set back to its first entry.
    ''' </summary>
    Private Function selectHos()
        Dim adrsX As New ADODB.Recordset
        Dim strSQL As String
        Dim nCount As Integer

        cboName.Items.Clear()

        If CDbl(gUserPurview.Substring(29, 1)) = 1 Then
            strSQL = "select * from Hospital"
        Else
            strSQL = "select * from Hospital where IsVip<>1"
        End If

        adrsX.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If adrsX.RecordCount > 0 Then
            adrsX.MoveFirst()
            For nCount = 0 To adrsX.RecordCount - 1
                If Not IsDBNull(adrsX.Fields("Name").Value) Then cboName.Items.Add(Trim(adrsX.Fields("Name").Value))
                adrsX.MoveNext()
            Next
        End If
        adrsX.Close()
    End Function

    ''' <summary>
    ''' Rebuilds the list from the database. Because the query uses distinct, a name added twice in
    ''' this session then shows only once.
    ''' </summary>
    Private Sub cmdCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCount.Click
        Try
            getBlacklist()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboName.SelectedIndexChanged
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the name typed or picked in cboName, which need not be one of the loaded hospitals,
    ''' with the reason in txtAReason.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If Trim(cboName.Text) = "" Then
                MsgBox("请输入单位名称。")
                cboName.Focus()
                Exit Sub
            End If
            AddBlacklist(cboName.Text, 1, txtAReason.Text)
            ' Runs only if AddBlacklist did not throw. The list is not checked for duplicates
            ' here.
            lstBlackList.Items.Add(cboName.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmBlackList", "cmdAdd_Click", Err.Description)
        End Try
    End Sub

    Private Sub cboArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged
        Try
            ' Choosing the first entry, the one added by selectArea, reloads every permitted
            ' hospital instead of filtering by area.
            If cboArea.Text = "全部" Then
                selectHos()
                Exit Sub
            End If
            Dim adrsX As New ADODB.Recordset
            Dim strSQL As String
            Dim nCount As Integer

            cboName.Items.Clear()
            If CDbl(gUserPurview.Substring(29, 1)) = 1 Then
                ' Doubling any single quote keeps the area inside its SQL string literal. For
                ' example, an area of O'Hara is sent as 'O''Hara'.
                strSQL = "select Name from Hospital where area='" & cboArea.Text.Replace("'", "''") & "'"
            Else
                strSQL = "select Name from Hospital where IsVip<>1 and area='" & cboArea.Text.Replace("'", "''") & "'"
            End If

            adrsX.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If adrsX.RecordCount > 0 Then
                adrsX.MoveFirst()
                For nCount = 0 To adrsX.RecordCount - 1
                    If Not IsDBNull(adrsX.Fields("Name").Value) Then cboName.Items.Add(Trim(adrsX.Fields("Name").Value))
                    adrsX.MoveNext()
                Next
            End If
            adrsX.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmBlackList", "cboArea_SelectedIndexChanged", Err.Description)
        End Try
    End Sub

    Private Sub cboArea_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboArea.KeyUp
        Try
            ' Pressing Enter is turned into Tab, which moves focus to the next control. The three
            ' handlers below do the same.
            If e.KeyCode = Keys.Enter Then
                System.Windows.Forms.SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboName.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                System.Windows.Forms.SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtAReason_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAReason.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                System.Windows.Forms.SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDReason_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDReason.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                System.Windows.Forms.SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
