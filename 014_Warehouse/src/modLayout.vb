'窗体设计器的简单布局：控件依次排在自动换行的面板里
Module modLayout

    '新建一个自动换行的面板放进 parent（停靠时排在先建的面板之内）；dock 为停靠方式，intHeight 为停靠在上下时的高度
    Public Function NewFlow(ByVal parent As Control, ByVal dock As DockStyle, Optional ByVal intHeight As Integer = 0) As FlowLayoutPanel
        ' The panel fills its docked edge and scrolls once its controls overflow, so a row wider
        ' than the form can still be reached.
        Dim flp As New FlowLayoutPanel
        flp.Dock = dock
        flp.AutoScroll = True
        ' A zero or negative height keeps the panel's default height.
        If intHeight > 0 Then flp.Height = intHeight
        parent.Controls.Add(flp)
        ' WinForms lays out docked controls from the back of the z-order to the front, so the
        ' panel brought to the front takes whatever space its earlier siblings leave.
        flp.BringToFront()
        Return flp
    End Function

    '把控件放进面板：标签、按钮、选项的文字为 strText；输入框、列表、表格取合适的大小；bBreak 时其后换行
    Public Sub Place(ByVal flp As FlowLayoutPanel, ByVal ctl As Control, Optional ByVal strText As String = Nothing, Optional ByVal intWidth As Integer = 0, Optional ByVal bBreak As Boolean = False)
        If TypeOf ctl Is Label Or TypeOf ctl Is CheckBox Or TypeOf ctl Is RadioButton Then
            ctl.AutoSize = True
            ctl.Margin = New Padding(3, 7, 0, 3)
        ElseIf TypeOf ctl Is Button Then
            ctl.Size = New Size(90, 25)
        ElseIf TypeOf ctl Is TextBox Or TypeOf ctl Is ComboBox Then
            ctl.Width = 120
        ElseIf TypeOf ctl Is DateTimePicker Then
            ctl.Width = 120
            CType(ctl, DateTimePicker).Format = DateTimePickerFormat.Short
        ElseIf TypeOf ctl Is ListBox Then
            ctl.Size = New Size(160, 140)
        ElseIf TypeOf ctl Is DataGridView Then
            ctl.Size = New Size(900, 180)
        ElseIf TypeOf ctl Is GroupBox Or TypeOf ctl Is Panel Then
            ctl.Size = New Size(900, 120)
        End If
        ' Text is set after the sizing above. Nothing keeps the control's own text, while an empty
        ' string clears it.
        If strText IsNot Nothing Then ctl.Text = strText
        ' A positive width overrides the type's default above: a TextBox placed with 200 is 200
        ' wide, not 120.
        If intWidth > 0 Then ctl.Width = intWidth
        flp.Controls.Add(ctl)
        If bBreak Then flp.SetFlowBreak(ctl, True)
    End Sub

    '表格的列：arrSpec 每项为 "名称|标题" 或只有标题（名称同标题）；标题为空的列隐藏
    Public Sub AddColumns(ByVal dgv As DataGridView, ByVal arrColumn() As DataGridViewColumn, ByVal arrSpec() As String)
        ' arrSpec must hold at least as many entries as arrColumn. For "_BID|" the name is "_BID"
        ' and the header is empty, so the column is hidden; for "名称" both name and header are
        ' "名称".
        For i As Integer = 0 To arrColumn.Length - 1
            Dim arr() As String = arrSpec(i).Split("|"c)
            arrColumn(i).Name = arr(0)
            arrColumn(i).HeaderText = arr(arr.Length - 1)
            If arrColumn(i).HeaderText = "" Then arrColumn(i).Visible = False
        Next
        dgv.Columns.AddRange(arrColumn)
    End Sub
End Module
