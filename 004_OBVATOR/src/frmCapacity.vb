''' <summary>
''' Shows a capacity form with a two-bar chart and a grid whose columns depend on whether one day or
''' a range of days is chosen. On load the chart is drawn with the fixed values 100 and 95. The two
''' radio buttons switch which date controls are enabled and reload an empty grid layout through
''' clsDGV. Closing the form resets the shared blnCapacity flag.
''' </summary>
Public Class frmCapacity

    ''' <summary>
    ''' Failures here are shown in a message box and also logged with the form and handler names.
    ''' </summary>
    Private Sub frmCapacity_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnCapacity = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmCapacity", "frmCapacity_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmCapacity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any exception while drawing is swallowed silently, unlike the other handlers, so a
            ' failed chart just leaves the control blank.
            CreateChart(ZGChart, 100, 95)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub radDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDay.CheckedChanged
        Try
            ' CheckedChanged also fires on the button being unchecked, so this test makes only the
            ' newly selected option reset the grid, once per switch.
            If radDay.Checked Then
                dtpDay.Enabled = True
                pnlDays.Enabled = False
                clsDGV(0)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmCapacity", "radDay_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub radDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDays.CheckedChanged
        Try
            ' Mirrors radDay: enables the multi-day panel instead of the single date picker and
            ' loads the date-based column layout.
            If radDays.Checked Then
                dtpDay.Enabled = False
                pnlDays.Enabled = True
                clsDGV(1)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmCapacity", "radDays_CheckedChanged", Err.Description)
        End Try
    End Sub
#Region "声明函数（创建表格）"
    ''' <summary>
    ''' Each value array has one element, so each series draws one bar in the single text category:
    ''' x in red, y in green.
    ''' </summary>
    Private Sub CreateChart(ByVal zgc As ZedGraph.ZedGraphControl, ByVal x As Double, ByVal y As Double)
        Dim intX(0), intY(0) As Double
        Dim strX(0) As String
        intX(0) = x
        intY(0) = y
        strX(0) = "额定量/任务量"
        Dim myPane As ZedGraph.GraphPane = zgc.GraphPane
        ' Clearing the curves first makes repeated calls replace the bars instead of adding more.
        myPane.CurveList.Clear()
        ' Set the Titles
        myPane.Title.Text = ""
        myPane.XAxis.Title.Text = ""
        myPane.YAxis.Title.Text = ""
        myPane.YAxis.Scale.FontSpec.Size = 40
        Dim barX As ZedGraph.BarItem = myPane.AddBar("", Nothing, intX, Drawing.Color.Red)
        barX.Bar.Fill = New ZedGraph.Fill(Drawing.Color.Red, Drawing.Color.White, Drawing.Color.Red)
        Dim barY As ZedGraph.BarItem = myPane.AddBar("", Nothing, intY, Drawing.Color.Green)
        barY.Bar.Fill = New ZedGraph.Fill(Drawing.Color.Green, Drawing.Color.White, Drawing.Color.Green)
        myPane.XAxis.MajorTic.IsBetweenLabels = True
        myPane.XAxis.Scale.TextLabels = strX
        myPane.XAxis.Type = ZedGraph.AxisType.Text
        myPane.XAxis.Scale.FontSpec.Size = 30
        myPane.XAxis.Scale.FontSpec.Angle = 0
        myPane.XAxis.Scale.IsPreventLabelOverlap = True
        myPane.Chart.Fill = New ZedGraph.Fill(Drawing.Color.White, Drawing.Color.FromArgb(250, 255, 177), 90.0F)
        myPane.Fill = New ZedGraph.Fill(Drawing.Color.FromArgb(250, 250, 255))
        ' AxisChange recomputes the axis ranges from the new bars before Refresh repaints.
        ZGChart.AxisChange()
        ZGChart.Refresh()
    End Sub
    Private Sub clsDGV(ByVal kind As Integer)
        Dim table As New DataTable
        Dim y As Integer = 0
        ' kind 0 gives per-department and process columns, and any other value gives per-date
        ' columns; "top 0" returns no rows, only the column schema.
        If kind = 0 Then
            table = DataS("select top 0 0 '序号','' '部门','' '工序',0 '完成产量',0 '额定产量',0 '任务量',0 '产量差额',0 '人数'")
        Else
            table = DataS("select top 0 0 '序号','' '日期','' '完成产量',0 '额定产量',0 '任务量',0 '产量差额',0 '人数'")
        End If
        ' Setting DataSource to Nothing first makes the grid rebuild its columns from the new
        ' table.
        dgvCapacity.DataSource = Nothing
        dgvCapacity.DataSource = table
    End Sub
#End Region
End Class
