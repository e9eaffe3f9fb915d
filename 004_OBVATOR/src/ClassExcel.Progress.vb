Partial Public Class ClassExcel

    '导出进度：blnNew 为 True 时显示新的进度窗体（最大值 intMax），否则进度加一；返回进度条
    Private Function Progress(ByVal intMax As Integer, ByVal blnNew As Boolean, ByVal pb As ProgressBar) As ProgressBar
        If blnNew Then
            Dim frm As New Form
            frm.Text = "正在导出，请稍候……"
            frm.FormBorderStyle = FormBorderStyle.FixedToolWindow
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ClientSize = New Size(320, 40)
            frm.TopMost = True
            pb = New ProgressBar
            pb.SetBounds(10, 10, 300, 20)
            ' Maximum is at least 1, so intMax 0 still gives a bar with a range of 1.
            pb.Maximum = Math.Max(intMax, 1)
            frm.Controls.Add(pb)
            frm.Show()
        ElseIf pb.Value < pb.Maximum Then
            ' Steps past Maximum are ignored, so extra calls leave the bar full.
            pb.Value += 1
        End If
        ' Lets the form and bar repaint between export steps.
        Application.DoEvents()
        ' Later calls with blnNew False need this bar passed back in.
        Return pb
    End Function
End Class
