''' <summary>
''' Edits a rework reason that the caller passes in and reads back through the public strReason
''' field. Load fills cboDept with a leading "全部" entry followed by the Dept names, then fills
''' cboReason with candidate reasons and shows strReason in txtReason. Picking a department reloads
''' the candidates. Picking a reason, or pressing Enter in cboReason, appends it to txtReason. OK
''' copies the text back into strReason. Cancel closes without touching strReason, so the caller
''' keeps the value it set. Every handler reports errors in a message box and logs them with
''' WriteErrLogFile.
''' </summary>
Public Class frmReDoReason
    Public strReason As String = ""


    Private Sub frmReDoReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' getDept must run first because it sets cboDept.Text to "全部", and getReason decides
            ' which query to run from that text.
            getDept()
            getReason()
            txtReason.Text = strReason
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReDoReason", "frmReDoReason_Load", Err.Description)
        End Try
    End Sub
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            strReason = txtReason.Text
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReDoReason", "cmdOk_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdCancle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancle.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReDoReason", "cmdCancle_Click", Err.Description)
        End Try
    End Sub

    Private Sub cboDept_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged
        Try
            ' An empty department leaves the current reason list as it is.
            If cboDept.Text = "" Then Exit Sub
            getReason()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReDoReason", "cboDept_SelectedIndexChanged", Err.Description)
        End Try
    End Sub

    Private Sub cboReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReason.SelectedIndexChanged
        Try
            addReasonItem()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReDoReason", "cboReason_SelectedIndexChanged", Err.Description)
        End Try
    End Sub

    Private Sub cboReason_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboReason.KeyUp
        Try
            ' Only Enter appends, so ordinary typing in cboReason is not added one keystroke at a
            ' time.
            If e.KeyCode <> Windows.Forms.Keys.Enter Then Exit Sub
            addReasonItem()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmReDoReason", "cboReason_KeyUp", Err.Description)
        End Try
    End Sub
    '获取返工原因,将所有返工原因，不同部门存入，在点击返工部门时，将原因放入cboReason中
    Private Function getReason()
        Dim i As Int32
        Dim rs As New ADODB.Recordset
        cboReason.Items.Clear()
        Dim strSQL As String
        ' "全部" or no department lists the distinct Value1 of the OutReDoReason rows. A named
        ' department lists Value2 of the ReDoReason rows whose Value1 equals that name.
        If cboDept.Text = "全部" Or cboDept.Text = "" Then
            strSQL = "select distinct Value1 from SystemSet where Kind='OutReDoReason'"
        Else
            ' Doubling single quotes keeps a name such as O'Neil inside the SQL string literal.
            strSQL = "select Value2 from SystemSet where Kind='ReDoReason' and Value1='" & Replace(cboDept.Text, "'", "''") & "'"
        End If
        rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                ' Null values are skipped, but MoveNext still runs, so the loop still steps
                ' through every record.
                If IsDBNull(rs.Fields(0).Value) = False Then
                    cboReason.Items.Add(rs.Fields(0).Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function
    '将cboReason中内容追加到txtReason尾部
    Private Function addReasonItem()
        ' The append is refused outright rather than cut short. For example, 190 existing plus 12
        ' new gives 202 by CountByteNUM, so nothing is added and cboReason keeps its text.
        If CountByteNUM(txtReason.Text + cboReason.Text) > 200 Then
            Exit Function
        End If
        txtReason.Text = txtReason.Text & cboReason.Text
        cboReason.Text = ""
    End Function

    '获取部门,并默认
    Private Function getDept()
        Dim i As Int32
        Dim rs As New ADODB.Recordset
        cboDept.Items.Clear()
        Dim strSQL As String
        strSQL = "select Name from Dept"
        rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' "全部" is added only when Dept has rows. If it has none, cboDept stays empty and getReason
        ' falls back to the OutReDoReason list.
        If rs.RecordCount > 0 Then
            cboDept.Items.Add("全部")
            cboDept.Text = "全部"
            For i = 0 To rs.RecordCount - 1
                If IsDBNull(rs.Fields(0).Value) = False Then
                    cboDept.Items.Add(rs.Fields(0).Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function
End Class
