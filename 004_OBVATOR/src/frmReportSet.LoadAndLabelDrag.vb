Imports System.Reflection

Partial Public Class frmReportSet
    Inherits System.Windows.Forms.Form

    '当前选中的表头/表尾标签
    Private lblCurrent As Label

    Private Sub frmReportSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '表头、表尾右键菜单：每项接上同名的处理过程（TSMxxx_Click），没有的直接显示或隐藏
            Dim dictAlias As New Dictionary(Of String, String)
            ' These menu items have handlers whose names do not follow the itemName_Click pattern,
            ' so their names are mapped to the real method name here.
            dictAlias.Add("TSMSalesman", "TSMSendMan_Click")
            dictAlias.Add("TSMLSalesman", "TSMLSendMan_Click")
            dictAlias.Add("TSMCompanyMedicalRegisterNum", "CompanyMedicalRegisterNum_Click")
            dictAlias.Add("TSMPayKind", "TSMCPayKind_Click")
            For Each cms As ContextMenuStrip In New ContextMenuStrip() {cmsTitle, cmsTail}
                ' The title menu passes kind 0 and the tail menu kind 1; DisplayOrHide uses this
                ' to choose the area.
                Dim intKind As Integer = IIf(cms Is cmsTail, 1, 0)
                For Each itm As ToolStripItem In cms.Items
                    ' Separators and other non-menu items are skipped, because the cast below
                    ' needs a ToolStripMenuItem.
                    If Not TypeOf itm Is ToolStripMenuItem Then Continue For
                    Dim strSub As String = If(dictAlias.ContainsKey(itm.Name), dictAlias(itm.Name), itm.Name & "_Click")
                    ' Only private instance methods are searched. CreateDelegate needs a (Object,
                    ' EventArgs) signature; otherwise it throws and the Catch ends the wiring.
                    Dim mi As MethodInfo = Me.GetType().GetMethod(strSub, BindingFlags.Instance Or BindingFlags.NonPublic)
                    If mi IsNot Nothing Then
                        AddHandler itm.Click, CType([Delegate].CreateDelegate(GetType(EventHandler), Me, mi), EventHandler)
                    Else
                        ' Local copies made on each pass let every lambda capture its own item and
                        ' kind.
                        Dim tsm As ToolStripMenuItem = CType(itm, ToolStripMenuItem)
                        AddHandler itm.Click, Sub(o As Object, ev As EventArgs) DisplayOrHide(tsm, intKind)
                    End If
                Next
            Next
            ' The installed font family names fill the three font boxes, all in the same order.
            For Each ff As FontFamily In FontFamily.Families
                cboFontName.Items.Add(ff.Name)
                cboColumsFont.Items.Add(ff.Name)
                cboColumsTitleFont.Items.Add(ff.Name)
            Next
            LabelExp.AutoSize = True
            LabelExp.Visible = False
            ' LabelExp starts hidden inside the title area, so it counts in
            ' picTableTitle.Controls.Count when DisplayOrHide places labels.
            picTableTitle.Controls.Add(LabelExp)
            ListPanel()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReportSet", "frmReportSet_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmReportSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmReportSet = False
    End Sub

#Region "标签：选中、拖动"
    '按下：选中标签，属性区显示它的位置、字体；拖动开始
    Private Sub LabelExp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelExp.MouseDown
        ' Any label routed here becomes the current one, and its parent decides TitleOrTail below.
        lblCurrent = CType(sender, Label)
        m_blnPic = True
        ' The grab point inside the label is saved so MouseMove keeps that point under the cursor.
        x0 = e.X
        y0 = e.Y
        txtX.Text = lblCurrent.Left
        txtY.Text = lblCurrent.Top
        txtFName.Text = lblCurrent.Text
        cboFontName.Text = lblCurrent.Font.Name
        cboFontSize.Text = lblCurrent.Font.SizeInPoints
        chkIsBold.Checked = lblCurrent.Font.Bold
        TitleOrTail = IIf(lblCurrent.Parent Is picTableTail, 1, 0)
        ' Appending "" turns a missing Tag into an empty string, which matches no case and leaves
        ' the radio buttons as they were.
        Select Case lblCurrent.Tag & ""
            Case "Group" : rdbGroup.Checked = True
            Case "Every" : rdbEvery.Checked = True
            Case "End" : rdbEnd.Checked = True
        End Select
    End Sub

    Private Sub LabelExp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelExp.MouseMove
        ' A move is handled only while a drag that started on this same label is in progress.
        If Not m_blnPic Or lblCurrent IsNot sender Then Exit Sub
        ' e.X is relative to the label. For example, a label at Left 100 grabbed at x0 10 with the
        ' mouse now at 25 moves to 115.
        x = lblCurrent.Left + e.X - x0
        y = lblCurrent.Top + e.Y - y0
        ' Negative positions are clamped to 0 so the label cannot leave the top or left edge.
        lblCurrent.Location = New Point(Math.Max(0, x), Math.Max(0, y))
    End Sub

    Private Sub LabelExp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelExp.MouseUp
        If lblCurrent Is Nothing Then Exit Sub
        m_blnPic = False
        ' The position fields are refreshed with the final spot after the drag.
        txtX.Text = lblCurrent.Left
        txtY.Text = lblCurrent.Top
    End Sub

    '文字变长时不越出表头/表尾区
    Private Sub LabelExp_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelExp.SizeChanged
        Dim lbl As Label = CType(sender, Label)
        If lbl.Parent Is Nothing Then Exit Sub
        ' If the text grew past the right edge, the label is pulled back so it ends at the edge.
        ' If it is wider than the area, it sits at 0.
        If lbl.Right > lbl.Parent.ClientSize.Width Then lbl.Left = Math.Max(0, lbl.Parent.ClientSize.Width - lbl.Width)
    End Sub

    '表尾项目的显示位置：分组尾、每页、末页
    Private Sub rdbTail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbGroup.CheckedChanged, rdbEvery.CheckedChanged, rdbEnd.CheckedChanged
        ' Only a button becoming checked counts, and only for a tail label. MouseDown setting a
        ' radio button also reaches here and writes back the same Tag.
        If lblCurrent Is Nothing OrElse Not CType(sender, RadioButton).Checked OrElse lblCurrent.Parent IsNot picTableTail Then Exit Sub
        ' Anything other than the Group or Every button is stored as End.
        lblCurrent.Tag = IIf(sender Is rdbGroup, "Group", IIf(sender Is rdbEvery, "Every", "End"))
    End Sub
#End Region
End Class
