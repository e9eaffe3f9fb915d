'工作量计算：按完成时间统计各部门、员工每种产品的颗数与工作量（WorkLoadDB），并逐日存入 employwork 供工资计算
Public Class frmNWorkCount
    ''' <summary>
    ''' One WorkLoadDB instance serves both the counted grid and the per-day saves.
    ''' </summary>
    Dim workLoad As New WorkLoadDB

    Private Sub frmNWorkCount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centers the form horizontally on sizePForm and places it a quarter of the spare height
        ' down.
        Me.Top = (sizePForm.Height - Me.Height) / 4
        Me.Left = (sizePForm.Width - Me.Width) / 2
    End Sub

    Private Sub frmNWorkCount_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnWorkCount = False
    End Sub

    '按部门、员工、产品统计；存入 employwork 时再按员工与工序（EID、PID）分行，工资计算按这两列取点数
    Private Sub cmdCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCount.Click
        Try
            Dim dt As New DataTable
            ' The columns are added without a type, so every cell holds its value as text.
            For Each strCol As String In New String() {"部门", "员工", "产品", "颗数", "工作量"}
                dt.Columns.Add(strCol)
            Next
            ' The end date is included by using the next midnight as an exclusive bound, e.g.
            ' start 1st and end 3rd give dotime >= 1st 00:00 and < 4th 00:00.
            For Each wl As WorkLoadDetail In workLoad.getWorkLoadList("dept, ename, toothkind,", " AND dotime >= @p0 AND dotime < @p1 ", False, "", False, "", dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1))
                dt.Rows.Add(wl.getDepartmentName(), wl.getEmployeeName(), wl.getToothName(), wl.getToothCount(), wl.getProcedureCount())
            Next
            dgvList.DataSource = dt
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmNWorkCount", "cmdCount_Click", Err.Description)
        End Try
    End Sub

    '逐日保存；已存过的部门、员工、产品和日期不再重复存入
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim intCount As Integer = 0
            Dim datDay As Date = dtpStart.Value.Date
            ' Each day from start to end date, both included, is saved separately, and intCount
            ' sums the rows reported for all of them.
            Do While datDay <= dtpEnd.Value.Date
                ' A negative count stops the loop at once without the success message; days saved
                ' before it stay saved.
                Dim intDay As Integer = workLoad.saveWorkLoadToDB(datDay)
                If intDay < 0 Then Return
                intCount += intDay
                datDay = datDay.AddDays(1)
            Loop
            showMSG("保存成功！共 " & intCount & " 条。", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmNWorkCount", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
