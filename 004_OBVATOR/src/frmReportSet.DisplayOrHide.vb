Partial Public Class frmReportSet
    Inherits System.Windows.Forms.Form

    '表头（intKind=0）或表尾（1）中显示或隐藏一项：勾选菜单项时加入同名标签，取消时移去
    Private Sub DisplayOrHide(ByVal tsmItem As ToolStripMenuItem, ByVal intKind As Integer)
        ' IIf returns Object, so the picture box is picked at run time; kind 0 gives the title
        ' area and any other value gives the tail area.
        Dim picArea As PictureBox = IIf(intKind = 0, picTableTitle, picTableTail)
        ' The label takes its name from the menu item, so each item has at most one label per area
        ' and ContainsKey/RemoveByKey find it.
        Dim strName As String = "lbl" & tsmItem.Name
        ' The check state is flipped first, and the new state decides whether to add or remove.
        tsmItem.Checked = Not tsmItem.Checked
        If tsmItem.Checked Then
            If picArea.Controls.ContainsKey(strName) Then Exit Sub
            Dim lbl As New Label
            lbl.Name = strName
            lbl.AutoSize = True
            lbl.BackColor = Color.Transparent
            lbl.Text = tsmItem.Text
            ' New labels fill a grid four wide, 150 px per column and 20 px per row, indexed by
            ' how many controls the area already holds. For example, 5 controls gives column 5 Mod
            ' 4 = 1 and row 5 \ 4 = 1, so the label goes to (155, 25).
            lbl.Location = New Point(5 + (picArea.Controls.Count Mod 4) * 150, 5 + (picArea.Controls.Count \ 4) * 20)
            ' These are the same handlers as LabelExp, so added labels can be selected, dragged
            ' and kept inside the area in the same way.
            AddHandler lbl.MouseDown, AddressOf LabelExp_MouseDown
            AddHandler lbl.MouseMove, AddressOf LabelExp_MouseMove
            AddHandler lbl.MouseUp, AddressOf LabelExp_MouseUp
            AddHandler lbl.SizeChanged, AddressOf LabelExp_SizeChanged
            picArea.Controls.Add(lbl)
        ElseIf picArea.Controls.ContainsKey(strName) Then
            picArea.Controls.RemoveByKey(strName)
        End If
    End Sub
End Class
