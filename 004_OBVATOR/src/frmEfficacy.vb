''' <summary>
''' Sets up an empty capacity grid whose columns depend on the selected condition tab, and switches
''' which date control the user can use. Load and every tab change call clsDGV with the tab index to
''' rebuild the grid's columns. The two radio buttons make the single-date picker and the days panel
''' mutually exclusive. On close, the form clears the shared blnEfficacy flag. Each handler reports
''' errors in a message box and writes them to the error log.
''' </summary>
Public Class frmEfficacy
    '窗体关闭后将窗体变量设置为false
    Private Sub frmEfficacy_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' blnEfficacy is declared outside this class, so clearing it here is what marks the
            ' form as closed.
            blnEfficacy = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", vbOKCancel, 1)
            WriteErrLogFile("frmEfficacy", "frmEfficacy_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmEfficacy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The grid gets the layout of whichever tab is selected at startup.
            Call clsDGV(tbcCondition.SelectedIndex)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", vbOKCancel, 1)
            WriteErrLogFile("frmEfficacy", "frmEfficacy_Load", Err.Description)
        End Try
    End Sub

    Private Sub radDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDay.CheckedChanged
        Try
            ' CheckedChanged also fires when the button is unchecked, so the controls are set only
            ' for the button that became checked.
            If radDay.Checked Then
                dtpDay.Enabled = True
                pnlDays.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", vbOKCancel, 1)
            WriteErrLogFile("frmEfficacy", "radDay_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub radDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDays.CheckedChanged
        Try
            If radDays.Checked Then
                dtpDay.Enabled = False
                pnlDays.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", vbOKCancel, 1)
            WriteErrLogFile("frmEfficacy", "radDays_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub tbcCondition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcCondition.SelectedIndexChanged
        Try
            Call clsDGV(tbcCondition.SelectedIndex)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", vbOKCancel, 1)
            WriteErrLogFile("frmEfficacy", "tbcCondition_TabIndexChanged", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Uses "top 0" so DataS returns only column names and types with no rows. Kind 0 gives nine
    ''' per-employee columns; any other value gives seven per-date columns.
    ''' </summary>
    Private Sub clsDGV(ByVal kind As Integer)
        Dim dt As New DataTable
        Dim intChart As Integer = 0
        If kind = 0 Then
            dt = DataS("select top 0 0 '序号','' '部门','' '工号','' '姓名',0 '小时产量',0 '任务量',0 '日均时长',0 '额定时长',0 '加班时长'")
        Else
            dt = DataS("select top 0 0 '序号','' '日期',0 '小时产量',0 '任务量',0 '日均时长',0 '额定时长',0 '加班时长'")
        End If
        ' Unbinding first drops the previous layout's columns before the new empty table is bound.
        dgvCapacity.DataSource = Nothing
        dgvCapacity.DataSource = dt
    End Sub
End Class
