Partial Public Class FormExcel
    Inherits System.Windows.Forms.Form

    '载入：可导出的字段内容（tb_xm 中 lxid 为 1、2、5、6 的项目，ClassExcel 按名称或 xmdata 填写）列入字段表和表格的下拉，已有模板列入两个模板树
    Private Sub FormExcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' IsFirst stays True while the form loads and is set False in FormExcel_Shown.
            IsFirst = True
            listXMname.Clear()
            lbColums.Items.Clear()
            ColumnName.Items.Clear()
            ' listXMname, lbColums and ColumnName are filled from the same rows, so they hold the
            ' same names in the same xmid order. The & "" turns DBNull into an empty string.
            For Each dr As DataRow In DataS("select xmname from tb_xm where lxid in (1,2,5,6) and Isnull(xmname,'')<>'' order by xmid").Rows
                listXMname.Add(dr(0) & "")
                lbColums.Items.Add(dr(0) & "")
                ColumnName.Items.Add(dr(0) & "")
            Next
            LoadFormwork()
            ' The first entry is chosen only when nothing is selected yet. And evaluates both
            ' sides, which is harmless here.
            If cmbTposKind.Items.Count > 0 And cmbTposKind.SelectedIndex < 0 Then cmbTposKind.SelectedIndex = 0
            If cboTimeStyle.Items.Count > 0 And cboTimeStyle.SelectedIndex < 0 Then cboTimeStyle.SelectedIndex = 0
        Catch ex As Exception
            ' Inside Catch, the Err object still holds the caught exception's number, source and
            ' description.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "FormExcel_Load", Err.Description)
        End Try
    End Sub

    '已有模板（ExcelFormwork）列入两个模板树
    Private Sub LoadFormwork()
        ' Both trees are rebuilt from the same rows, so each template appears in both with its
        ' ExcelFormwork.ID in Tag. Later code reads the Tag with CInt.
        tvName.Nodes.Clear()
        tvNewName.Nodes.Clear()
        For Each dr As DataRow In DataS("select ID,FormworkName from ExcelFormwork order by ID").Rows
            tvName.Nodes.Add(dr("FormworkName") & "").Tag = dr("ID")
            tvNewName.Nodes.Add(dr("FormworkName") & "").Tag = dr("ID")
        Next
    End Sub

    '显示后选中第一个模板，列出它的字段位置
    Private Sub FormExcel_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            IsFirst = False
            ' Selecting the first node raises tvName.AfterSelect, which fills the grid through
            ' ShowFormwork.
            If tvName.Nodes.Count > 0 Then tvName.SelectedNode = tvName.Nodes(0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "FormExcel_Shown", Err.Description)
        End Try
    End Sub

    Private Sub tvName_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvName.AfterSelect
        Try
            ShowFormwork(CInt(e.Node.Tag))
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "tvName_AfterSelect", Err.Description)
        End Try
    End Sub

    '模板 intID 的字段：行号、列号、字段内容、类型（列 / 表头表尾）、列属性、时间格式；及其导出选项
    Private Sub ShowFormwork(ByVal intID As Integer)
        ' Clearing the grid first means unsaved edits are dropped whenever another template is
        ' selected.
        dgvFormwork.Rows.Clear()
        ' Rows are ordered by FieldKind and then X, Y, so column fields (kind 0) are listed before
        ' header and footer fields. Missing kinds default to 0.
        For Each dr As DataRow In ParamTable("select d.X,d.Y,t.xmname,Isnull(d.FieldKind,0) FieldKind,Isnull(d.ColKind,0) ColKind,Isnull(d.Dtimestyle,0) Dtimestyle " & _
                                             "from ExcelFormworkDetail d join tb_xm t on t.xmid=d.FieldID where d.FID=@p0 order by d.FieldKind,d.X,d.Y", intID).Rows
            Dim n As Integer = dgvFormwork.Rows.Add()
            With dgvFormwork.Rows(n)
                .Cells(Column1.Index).Value = dr("X") & ""
                .Cells(Column2.Index).Value = dr("Y") & ""
                ' The name is set only if it is in the combo's items, because a value not in the
                ' list makes the combo cell raise a data error. A name left empty then blocks
                ' btnSave until it is filled.
                If ColumnName.Items.Contains(dr("xmname") & "") Then .Cells(ColumnName.Index).Value = dr("xmname") & ""
                ' FieldKind 0 maps to the first item and any other value to the second. ColKind
                ' below is mapped the same way.
                .Cells(ColumnKind.Index).Value = ColumnKind.Items(IIf(CInt(dr("FieldKind")) = 0, 0, 1))
                .Cells(ColumnAtt.Index).Value = ColumnAtt.Items(IIf(CInt(dr("ColKind")) = 0, 0, 1))
                .Cells(Time.Index).Value = dr("Dtimestyle") & ""
            End With
        Next
        Dim dt As DataTable = ParamTable("select * from ExcelFormwork where ID=@p0", intID)
        ' If the template row is gone, the option controls keep their previous state.
        If dt.Rows.Count = 0 Then Exit Sub
        With dt.Rows(0)
            ' FKind is decoded as follows: any positive value checks the hospital box, 2 and 4
            ' check the doctor box, and 3 and 4 check the no-sheet box. For example, 4 checks all
            ' three. This matches the encoding in SaveSetting.
            chkHName.Checked = Val(.Item("FKind") & "") > 0
            chkDoctor.Checked = Val(.Item("FKind") & "") Mod 2 = 0 And Val(.Item("FKind") & "") > 0
            chkNoSheet.Checked = Val(.Item("FKind") & "") > 2
            chbToothKind.Checked = Val(.Item("ToothKind") & "") = 1
            CkbToothKind.Checked = Val(.Item("ToothKind") & "") = 2
            ' IsHaveLine means a row number only when ToothKind is 1. Otherwise it is a 0/1 flag
            ' for chbIsHaveLine.
            txtCoTitlelRow.Text = IIf(chbToothKind.Checked, Val(.Item("IsHaveLine") & ""), 0)
            chbIsHaveLine.Checked = Not chbToothKind.Checked And Val(.Item("IsHaveLine") & "") = 1
            ' A null or negative colmunskind means automatic width. SaveSetting writes -1 for it.
            ' OrElse keeps DBNull from being compared.
            rdbAuto.Checked = IsDBNull(.Item("colmunskind")) OrElse .Item("colmunskind") < 0
            rdbGdcolm.Checked = Not rdbAuto.Checked
            ' A stored width outside nudcolmW's Minimum..Maximum throws, and the Catch in
            ' tvName_AfterSelect reports it.
            If rdbGdcolm.Checked Then nudcolmW.Value = Val(.Item("colmunskind") & "")
            ' tposkind is stored 1-based and clamped to the list. With 3 items, a stored 5 gives
            ' min(3,5)−1=2, and an empty or 0 value gives max(0,−1)=0.
            cmbTposKind.SelectedIndex = Math.Max(0, Math.Min(cmbTposKind.Items.Count, Val(.Item("tposkind") & "")) - 1)
            For Each arrFlag As Object() In FlagBoxes()
                ' Each flag column checks its box only when it equals exactly 1.
                CType(arrFlag(1), CheckBox).Checked = Val(.Item(arrFlag(0)) & "") = 1
            Next
        End With
    End Sub

    '导出选项中的开关：ExcelFormwork 的列与其勾选框
    Private Function FlagBoxes() As Object()()
        ' Each pair is an ExcelFormwork column name and its checkbox. ShowFormwork and SaveSetting
        ' both read this one list, so adding a pair covers both loading and saving. The names are
        ' placed directly into SQL text, so they must be real column names.
        Return New Object()() {New Object() {"IsGroup", chkGroup}, New Object() {"IsPriceZero", chkPriceZero}, New Object() {"IsMergeRow", chkMergeRow}, _
                               New Object() {"IsNotShowMaterial", chkNotShowMaterial}, New Object() {"ForeignToothkind", ckbWDTooth}, _
                               New Object() {"LostFee", ckbLostFee}, New Object() {"isusa", ckbIsUSA}, New Object() {"isul", ckbUL}}
    End Function

    '导出选项存入模板 intID：分医院（客户）1、分医生 2，不分Sheet 时各加 2（合并）；产品分列导出 ToothKind 1（此时 IsHaveLine 为产品列头所在行），产品名只占一格 2
    Private Sub SaveSetting(ByVal intID As Integer)
        ' Doctor counts as 2 and hospital as 1, and no-sheet adds 2. Doctor plus no-sheet gives
        ' 2+2=4. With neither hospital nor doctor checked the result is 0, whatever no-sheet is.
        Dim intFKind As Integer = IIf(chkHName.Checked Or chkDoctor.Checked, IIf(chkDoctor.Checked, 2, 1) + IIf(chkNoSheet.Checked, 2, 0), 0)
        ' If both tooth boxes are checked, chbToothKind wins and 1 is stored.
        Dim intToothKind As Integer = IIf(chbToothKind.Checked, 1, IIf(CkbToothKind.Checked, 2, 0))
        ' Val turns non-numeric row text into 0.
        Dim intLine As Integer = IIf(chbToothKind.Checked, Val(txtCoTitlelRow.Text), IIf(chbIsHaveLine.Checked, 1, 0))
        ParamExecute("update ExcelFormwork set FKind=@p0,ToothKind=@p1,IsHaveLine=@p2,colmunskind=@p3,tposkind=@p4 where ID=@p5", _
                     intFKind, intToothKind, intLine, IIf(rdbGdcolm.Checked, CInt(nudcolmW.Value), -1), cmbTposKind.SelectedIndex + 1, intID)
        For Each arrFlag As Object() In FlagBoxes()
            ' Each flag gets its own update, setting the column to 1 or 0.
            ParamExecute("update ExcelFormwork set " & arrFlag(0) & "=@p0 where ID=@p1", IIf(CType(arrFlag(1), CheckBox).Checked, 1, 0), intID)
        Next
    End Sub

    '保存：新建模板页按所选字段的次序建模板（第2行起，依次各占一列）；已有模板页存所选模板的字段位置；都存导出选项
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim intID As Integer
            If TabControl1.SelectedTab Is TabPage2 Then
                If txtMBname.Text.Trim = "" Then
                    MsgBox("请输入新建模板名！")
                    Exit Sub
                End If
                If lbchoosed.Items.Count = 0 Then
                    MsgBox("请选择字段内容！")
                    Exit Sub
                End If
                ' Names must be unique across all templates. The same check, excluding the
                ' template's own ID, runs on rename.
                If ParamScalar("select count(*) from ExcelFormwork where FormworkName=@p0", txtMBname.Text.Trim) > 0 Then
                    MsgBox("模板名已存在！")
                    Exit Sub
                End If
                ' The new template's ID comes back from the same batch through @@identity.
                intID = ParamScalar("insert into ExcelFormwork (FormworkName,formworkkind) values (@p0,0) select @@identity", txtMBname.Text.Trim)
                For i As Integer = 0 To lbchoosed.Items.Count - 1
                    ' Each chosen field is placed in row 2 (X) and column i+1 (Y). Three fields
                    ' fill columns 1–3. With duplicate names, top 1 by xmid takes the lowest xmid.
                    ' A name with no tb_xm match inserts nothing.
                    ParamExecute("insert into ExcelFormworkDetail (FID,FieldID,FieldKind,ColKind,X,Y) select top 1 @p0,xmid,0,0,2,@p1 from tb_xm where xmname=@p2 and lxid in (1,2,5,6) order by xmid", intID, i + 1, lbchoosed.Items(i))
                Next
                txtMBname.Text = ""
                lbchoosed.Items.Clear()
            Else
                If tvName.SelectedNode Is Nothing Then
                    MsgBox("请选择模板！")
                    Exit Sub
                End If
                intID = CInt(tvName.SelectedNode.Tag)
                ' Every row is checked before anything is deleted, so an incomplete row leaves the
                ' stored fields untouched.
                For Each row As DataGridViewRow In dgvFormwork.Rows
                    If row.IsNewRow Then Continue For
                    If Not IsNumeric(row.Cells(Column1.Index).Value) Or Not IsNumeric(row.Cells(Column2.Index).Value) Or row.Cells(ColumnName.Index).Value & "" = "" Then
                        MsgBox("请填写第" & row.Index + 1 & "行的行号、列号和字段内容！")
                        Exit Sub
                    End If
                Next
                ' The stored fields are replaced as a whole: all are deleted, then each grid row
                ' is inserted again.
                ParamExecute("delete from ExcelFormworkDetail where FID=@p0", intID)
                For Each row As DataGridViewRow In dgvFormwork.Rows
                    If row.IsNewRow Then Continue For
                    ' Kind and attribute are saved as the index of the cell's value in its combo
                    ' items (first item 0, second 1), which is what ShowFormwork decodes. Val
                    ' turns an empty time-format cell into 0.
                    ParamExecute("insert into ExcelFormworkDetail (FID,FieldID,FieldKind,ColKind,X,Y,Dtimestyle) select top 1 @p0,xmid,@p1,@p2,@p3,@p4,@p5 from tb_xm where xmname=@p6 and lxid in (1,2,5,6) order by xmid", _
                                 intID, ColumnKind.Items.IndexOf(row.Cells(ColumnKind.Index).Value), ColumnAtt.Items.IndexOf(row.Cells(ColumnAtt.Index).Value), _
                                 CInt(row.Cells(Column1.Index).Value), CInt(row.Cells(Column2.Index).Value), Val(row.Cells(Time.Index).Value & ""), row.Cells(ColumnName.Index).Value)
                Next
            End If
            ' Both branches reach this point with intID set, so the options are saved for new and
            ' existing templates alike.
            SaveSetting(intID)
            LoadFormwork()
            TabControl1.SelectedTab = TabPage1
            ' Reselecting the saved template raises AfterSelect, so the grid and options are
            ' reloaded from what was just stored.
            tvName.SelectedNode = tvName.Nodes.Cast(Of TreeNode)().First(Function(n) CInt(n.Tag) = intID)
            MsgBox("保存成功！")
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "btnSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnClosed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClosed.Click
        Me.Close()
    End Sub

    '导入模板文件：所选模板的 Excel 文件（导出时以它为底）
    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        ' OpenFileDialog1_FileOk writes to tvName's selected node, so a selection is needed before
        ' the dialog opens.
        If tvName.SelectedNode Is Nothing Then
            MsgBox("请选择模板！")
            Exit Sub
        End If
        OpenFileDialog1.ShowDialog()
        ' FileOk is raised during ShowDialog, before this line, so it still sees the chosen path.
        ' Clearing it afterwards means the dialog opens empty next time.
        OpenFileDialog1.FileName = ""
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        Try
            ' The whole file is read into memory and stored as bytes in FormworkFile.
            ParamExecute("update ExcelFormwork set FormworkFile=@p0 where ID=@p1", IO.File.ReadAllBytes(OpenFileDialog1.FileName), CInt(tvName.SelectedNode.Tag))
            MsgBox("导入成功！")
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "OpenFileDialog1_FileOk", Err.Description)
        End Try
    End Sub

    '产品分列导出时填产品列头所在行
    Private Sub chbToothKind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbToothKind.CheckedChanged
        ' This also runs when ShowFormwork sets the checkbox, so selecting a template shows or
        ' hides the panel.
        Panel1.Visible = chbToothKind.Checked
    End Sub

#Region "新建模板：字段内容拖入已选内容，上移、下移"
    Private Sub lbColums_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbColums.MouseDown
        ' IndexFromPoint returns -1 when the press is not on an item, and no drag starts then. The
        ' drag carries the item's name string.
        Dim i As Integer = lbColums.IndexFromPoint(e.Location)
        If i >= 0 Then lbColums.DoDragDrop(lbColums.Items(i), DragDropEffects.Copy)
    End Sub

    Private Sub lbchoosed_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lbchoosed.DragEnter
        ' Only string data can be dropped.
        e.Effect = IIf(e.Data.GetDataPresent(GetType(String)), DragDropEffects.Copy, DragDropEffects.None)
    End Sub

    Private Sub lbchoosed_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lbchoosed.DragDrop
        Dim strName As String = e.Data.GetData(GetType(String))
        ' Duplicates are ignored, so each field appears at most once in a new template.
        If Not lbchoosed.Items.Contains(strName) Then lbchoosed.Items.Add(strName)
    End Sub

    ''' <summary>
    ''' One handler serves both buttons, with sender choosing a direction of -1 or +1. SelectIndex
    ''' is a form-level field.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click, btnDown.Click
        SelectIndex = lbchoosed.SelectedIndex
        Dim intTo As Integer = SelectIndex + IIf(sender Is btnUp, -1, 1)
        ' The move is skipped with no selection or at an end. With 3 items, moving index 2 down
        ' gives 3, which is not less than 3, so nothing happens.
        If SelectIndex < 0 Or intTo < 0 Or intTo >= lbchoosed.Items.Count Then Exit Sub
        Dim item As Object = lbchoosed.Items(SelectIndex)
        ' The item is removed and then inserted at the target index. This works both ways: moving
        ' b down in [a,b,c] gives [a,c] and then [a,c,b].
        lbchoosed.Items.RemoveAt(SelectIndex)
        lbchoosed.Items.Insert(intTo, item)
        ' Reselecting the moved item lets repeated presses keep moving it.
        lbchoosed.SelectedIndex = intTo
    End Sub
#End Region

#Region "右键菜单：模板改名、删除；字段行删除"
    '菜单所在页的模板树
    Private Function MenuTree() As TreeView
        ' The rename and delete menu items act on the tree of whichever tab is showing.
        Return IIf(TabControl1.SelectedTab Is TabPage2, tvNewName, tvName)
    End Function

    Private Sub tsmChangeName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmChangeName.Click
        Dim tv As TreeView = MenuTree()
        If tv.SelectedNode Is Nothing Then Exit Sub
        ' LabelEdit is on only for this edit and is turned off again in AfterLabelEdit, so labels
        ' cannot be edited outside the menu.
        tv.LabelEdit = True
        tv.SelectedNode.BeginEdit()
    End Sub

    Private Sub tvName_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvName.AfterLabelEdit, tvNewName.AfterLabelEdit
        Try
            CType(sender, TreeView).LabelEdit = False
            ' A null label means the edit ended without a change, and a blank name is refused.
            ' Either way the node keeps its old text.
            If e.Label Is Nothing OrElse e.Label.Trim = "" Then
                e.CancelEdit = True
                Exit Sub
            End If
            ' The template's own ID is excluded, so keeping the same name is allowed.
            If ParamScalar("select count(*) from ExcelFormwork where FormworkName=@p0 and ID<>@p1", e.Label.Trim, CInt(e.Node.Tag)) > 0 Then
                MsgBox("模板名已存在！")
                e.CancelEdit = True
                Exit Sub
            End If
            ParamExecute("update ExcelFormwork set FormworkName=@p0 where ID=@p1", e.Label.Trim, CInt(e.Node.Tag))
            ' Each tree has its own node for the same ID, so both are renamed by matching Tag.
            For Each tv As TreeView In New TreeView() {tvName, tvNewName}
                tv.Nodes.Cast(Of TreeNode)().First(Function(n) CInt(n.Tag) = CInt(e.Node.Tag)).Text = e.Label.Trim
            Next
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "tvName_AfterLabelEdit", Err.Description)
        End Try
    End Sub

    Private Sub TsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TsmDelete.Click
        Try
            Dim node As TreeNode = MenuTree().SelectedNode
            If node Is Nothing Then Exit Sub
            If MsgBox("确定删除模板[" & node.Text & "]？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
            ' The detail rows are deleted before the template row itself.
            ParamExecute("delete from ExcelFormworkDetail where FID=@p0", CInt(node.Tag))
            ParamExecute("delete from ExcelFormwork where ID=@p0", CInt(node.Tag))
            ' The grid is cleared because it may be showing the deleted template. LoadFormwork
            ' then rebuilds both trees with nothing selected.
            dgvFormwork.Rows.Clear()
            LoadFormwork()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "TsmDelete_Click", Err.Description)
        End Try
    End Sub

    '删去字段行，保存时生效
    Private Sub CTSMdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CTSMdelete.Click
        ' The grid's blank new-row cannot be removed, so it is excluded. The deletion reaches the
        ' database only when btnSave rewrites the details.
        If dgvFormwork.CurrentRow IsNot Nothing AndAlso Not dgvFormwork.CurrentRow.IsNewRow Then dgvFormwork.Rows.Remove(dgvFormwork.CurrentRow)
    End Sub
#End Region

    Private Sub FormExcel_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This runs however the form closes, including through btnClosed.
        blnfrmExcel = False
    End Sub
End Class
