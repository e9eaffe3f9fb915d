Partial Public Class frmReportSet
    Inherits System.Windows.Forms.Form

    '当前选中的列（其属性显示在"列的属性"中）
    Private lsvItemCurrent As ListViewItem

    '列的属性框，与表内容列表中各列所存属性（SubItems 1 起）一一对应：显示名、列宽、字体、字号、加粗、列头字体、列头字号、列头加粗、时间格式、分隔符、显示时分、合并
    Private Function ColumnBoxes() As Control()
        ' The order of these boxes fixes each column property's position: box k is stored in
        ' SubItems(k + 1), and btnSave_Click reads the same positions as v(k). For example, v(8)
        ' is the time-format text and v(9) is the separator text. Reordering this list without
        ' changing the save code would write properties into the wrong database columns.
        Return New Control() {txtDisplayName, txtWeight, cboColumsFont, cboColumsSize, chkFiledIsBold, cboColumsTitleFont, cboColumsTitleSize, chkColumIsBold, _
                              cboColTime, cboColSp, chkShowColTimeDetail, chkISMerger}
    End Function

    ''' <summary>
    ''' Check boxes become "1" or "0". Other boxes give their text, so a combo box's displayed text
    ''' is kept in the list, not its index.
    ''' </summary>
    Private Function BoxValue(ByVal ctl As Control) As String
        If TypeOf ctl Is CheckBox Then Return IIf(CType(ctl, CheckBox).Checked, "1", "0")
        Return ctl.Text
    End Function

    ''' <summary>
    ''' Inverse of BoxValue. A check box is ticked only for exactly "1". A combo box gets
    ''' SelectedIndex -1 (no selection) when the value is not one of its items.
    ''' </summary>
    Private Sub SetBoxValue(ByVal ctl As Control, ByVal strValue As String)
        If TypeOf ctl Is CheckBox Then
            CType(ctl, CheckBox).Checked = strValue = "1"
        ElseIf TypeOf ctl Is ComboBox Then
            CType(ctl, ComboBox).SelectedIndex = CType(ctl, ComboBox).Items.IndexOf(strValue)
        Else
            ctl.Text = strValue
        End If
    End Sub

    '选中列的属性框内容存回该列
    Private Sub KeepColumn()
        ' Does nothing when no column is selected or the item has left the list, for example after
        ' lsvCurrent.Items.Clear when a template is loaded.
        If lsvItemCurrent Is Nothing OrElse lsvItemCurrent.ListView Is Nothing Then Exit Sub
        Dim ctls() As Control = ColumnBoxes()
        For i As Integer = 0 To ctls.Length - 1
            ' SubItems(0) is the item's own text, so the properties start at index 1.
            lsvItemCurrent.SubItems(i + 1).Text = BoxValue(ctls(i))
        Next
        ' A blank display name leaves the caption unchanged, but the blank is still stored in
        ' SubItems(1).
        If txtDisplayName.Text.Trim <> "" Then lsvItemCurrent.Text = txtDisplayName.Text.Trim
    End Sub

    '双击字段列表中的项，加入表内容（列的属性取当前属性框的内容）
    Private Sub lsvAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvAll.DoubleClick
        If lsvAll.SelectedItems.Count = 0 Then Exit Sub
        ' A clone is added so the field stays available in lsvAll.
        Dim itm As ListViewItem = CType(lsvAll.SelectedItems(0).Clone(), ListViewItem)
        For Each ctl As Control In ColumnBoxes()
            ' The box values are appended after the clone's existing subitems. KeepColumn, the
            ' selection handler and the save read them at positions 1 to 12.
            itm.SubItems.Add(BoxValue(ctl))
        Next
        ' The display name is set from the field's caption rather than from the display-name box.
        itm.SubItems(1).Text = itm.Text
        lsvCurrent.Items.Add(itm)
    End Sub

    '选中表内容中的列：先存回上一列的属性，再显示这一列的
    Private Sub lsvCurrent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvCurrent.SelectedIndexChanged
        ' Must run before lsvItemCurrent is reassigned, so edits go back to the column that was
        ' selected before. On deselection the method exits here and lsvItemCurrent still points at
        ' that column.
        KeepColumn()
        If lsvCurrent.SelectedItems.Count = 0 Then Exit Sub
        lsvItemCurrent = lsvCurrent.SelectedItems(0)
        Dim ctls() As Control = ColumnBoxes()
        For i As Integer = 0 To ctls.Length - 1
            SetBoxValue(ctls(i), lsvItemCurrent.SubItems(i + 1).Text)
        Next
        ' Tag holds the field name. Appending "" turns Nothing into an empty string.
        txtName.Text = lsvItemCurrent.Tag & ""
    End Sub

    '表头、表尾标签（其名为 lbl 加菜单项名）的字段名：菜单项名去掉 TSM / TSML（业务员、付款方式按其处理过程名取 SendMan、CPayKind）
    Private Function ItemField(ByVal strItemName As String) As String
        ' A prefix of 4 characters is removed for names starting with TSML, otherwise 3. For
        ' example, "TSMLPrintTime" gives "PrintTime", and "TSMSalesman" gives "Salesman", which is
        ' returned as "SendMan".
        Dim strField As String = strItemName.Substring(IIf(strItemName.StartsWith("TSML"), 4, 3))
        If strField = "Salesman" Then Return "SendMan"
        If strField = "PayKind" Then Return "CPayKind"
        Return strField
    End Function

    '下拉框第 objIndex 项的文字（时间格式、分隔符按序号存）
    Private Function ComboText(ByVal cbo As ComboBox, ByVal objIndex As Object) As String
        ' DBNull gives -1, and other values pass through Val. For example, a stored 2 with three
        ' items returns the third item's text, while 5 returns "".
        Dim i As Integer = IIf(IsDBNull(objIndex), -1, Val(objIndex & ""))
        If i < 0 Or i >= cbo.Items.Count Then Return ""
        Return cbo.Items(i) & ""
    End Function

    '存：模版（纸张、边距、行高、表头表尾高度、报表属性）、表头表尾的标签、表内容的各列
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Templates are found by name, so a blank name could not be saved or reloaded.
            If cboPrintName.Text.Trim = "" Then
                MsgBox("请输入模版名称！")
                Exit Sub
            End If
            ' Writes the open property boxes back to the selected column first, so unsaved edits
            ' are included.
            KeepColumn()
            Dim objID As Object = ParamScalar("select id from printpanel where PanelName=@p0", cboPrintName.Text.Trim)
            ' A new name inserts a row and takes its identity. An existing name is overwritten by
            ' the update below.
            If objID Is Nothing Then objID = ParamScalar("insert into printpanel (PanelName) values (@p0) select @@identity", cboPrintName.Text.Trim)
            Dim intID As Integer = CInt(objID)
            ' Several boxes are stored under differently named columns, for example
            ' txtColumnHeight to startTableX, txtFooter to endTableX and chkShowBorder to
            ' RowsCount. cboPrintName_SelectedIndexChanged reads back with the same pairing, so
            ' change both together.
            ParamExecute("update printpanel set PaperName=@p0,HorRoVer=@p1,ShowProVer=@p2,LeftMargin=@p3,RightMargin=@p4,TopMargin=@p5,BottomMargin=@p6," & _
                         "RowHeight=@p7,startTableX=@p8,StartTableY=@p9,endTableY=@p10,endTableX=@p11,RowsCount=@p12,ShowInPro=@p13,IsFormStyle=@p14,NoBinmaterial=@p15 where id=@p16", _
                         IIf(cboPaperSize.Text = "", Nothing, cboPaperSize.Text), IIf(rdbLeftRight.Checked, 1, 0), IIf(chkStopEnd.Checked, 1, 0), Val(TxtLeftMargin.Text), _
                         Val(TxtRightMargin.Text), Val(TxtTopMargin.Text), Val(TxtBottomMargin.Text), Val(txtRowHeight.Text), Val(txtColumnHeight.Text), _
                         Val(txtTitleHeight.Text), Val(txtTailHeight.Text), Val(txtFooter.Text), IIf(chkShowBorder.Checked, 1, 0), IIf(chkShowSumPrice.Checked, 1, 0), _
                         IIf(chkIsFormStyle.Checked, 1, 0), IIf(chkNoBinmaterial.Checked, 1, 0), intID)
            ' Saving is delete-then-reinsert: the stored labels and columns are replaced by
            ' exactly what is on screen now.
            ClearPanel(intID)
            For Each picArea As PictureBox In New PictureBox() {picTableTitle, picTableTail}
                ' itemKind is 0 for header labels and 1 for footer labels.
                For Each lbl As Label In picArea.Controls.OfType(Of Label)().Where(Function(l) l.Name.StartsWith("lbl"))
                    Dim strField As String = ItemField(lbl.Name.Substring(3))
                    ' Only the print-time labels store the form-level time format, separator and
                    ' detail settings. All other labels get -1, -1 and 0.
                    Dim blnTime As Boolean = strField = "PrintTime" Or strField = "PrintTimes"
                    ' IsEnd is the position of the label's Tag among "Every", "End" and "Group".
                    ' Any other tag, including none, gives -1, which is raised to 0.
                    ParamExecute("insert into printItems (PanelID,itemKind,ItemName,ItemField,ItemX,ItemY,ItemFont,ItemSize,ItemBold,IsEnd,IsTime,IsSp,IsDetail) " & _
                                 "values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12)", intID, IIf(picArea Is picTableTail, 1, 0), lbl.Text, strField, _
                                 lbl.Left, lbl.Top, lbl.Font.Name, lbl.Font.SizeInPoints, IIf(lbl.Font.Bold, 1, 0), Math.Max(0, Array.IndexOf(New String() {"Every", "End", "Group"}, lbl.Tag & "")), _
                                 IIf(blnTime, cboTime.SelectedIndex, -1), IIf(blnTime, cboSP.SelectedIndex, -1), IIf(blnTime And chkShowTimeDetail.Checked, 1, 0))
                Next
            Next
            ' ColNum is i + 1, so the reload's ORDER BY ColNum restores the list order.
            For i As Integer = 0 To lsvCurrent.Items.Count - 1
                '字段类型、汇总方式由字段定：时间字段 DateTime；小计为金额汇总，产品数量（明细 ID）为个数汇总；牙位为定位列
                Dim itm As ListViewItem = lsvCurrent.Items(i)
                Dim strField As String = itm.Tag & ""
                ' v(0) to v(11) are SubItems 1 to 12, in ColumnBoxes order.
                Dim v(11) As String
                For k As Integer = 0 To 11
                    v(k) = itm.SubItems(k + 1).Text
                Next
                '未选字体、字号时内容取该项的字体，列头留空（报表取其默认）
                If v(2) = "" Then v(2) = itm.Font.Name
                If v(3) = "" Then v(3) = itm.Font.SizeInPoints
                ' A printField row is inserted for each column on every save. Its fieldType is
                ' DateTime when the name ends in Date or Time. fieldState is 1 for a caption
                ' ending in 小计, otherwise 2 for the field ID, otherwise 0.
                Dim intField As Integer = ParamScalar("insert into printField (fieldName,fieldType,tableName,fieldfont,fieldsize,fieldbold,Isposition,fieldState) values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7) select @@identity", _
                                                      strField, IIf(strField.EndsWith("Date") Or strField.EndsWith("Time"), "DateTime", "Varchar"), itm.ToolTipText, v(2), Val(v(3)), Val(v(4)), _
                                                      IIf(strField = "Tposition", 1, 0), IIf(itm.Text.EndsWith("小计"), 1, IIf(strField = "ID", 2, 0)))
                ' A blank header font or size is stored as Nothing. Time format and separator are
                ' stored as their index in the combo box, or -1 when the text is not found.
                ' ComboText turns them back into text on load.
                ParamExecute("insert into printTable (panelID,fieldID,colName,ColNum,colWidth,columFont,columSize,columBold,ColumTime,ColumTimeSP,ColumTimeDetail,ColumMerger) " & _
                             "values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11)", intID, intField, itm.Text, i + 1, Val(v(1)), IIf(v(5) = "", Nothing, v(5)), IIf(v(6) = "", Nothing, Val(v(6))), Val(v(7)), _
                             cboColTime.Items.IndexOf(v(8)), cboColSp.Items.IndexOf(v(9)), Val(v(10)), Val(v(11)))
            Next
            ' Refreshes the template names while keeping the typed name.
            ListPanel()
            MsgBox("保存成功！")
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReportSet", "btnSave_Click", Err.Description)
        End Try
    End Sub

    '删：所选模版及其标签、列
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' Deletion is by the name currently typed or selected.
            Dim objID As Object = ParamScalar("select id from printpanel where PanelName=@p0", cboPrintName.Text.Trim)
            If objID Is Nothing Then
                MsgBox("请选择模版！")
                Exit Sub
            End If
            If MsgBox("确定删除模版[" & cboPrintName.Text.Trim & "]？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
            ' Child rows are removed before the template row itself.
            ClearPanel(objID)
            ParamExecute("delete from printpanel where id=@p0", objID)
            ListPanel()
            cboPrintName.Text = ""
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReportSet", "btnDelete_Click", Err.Description)
        End Try
    End Sub

    '模版的标签（printItems）和各列（printTable、printField）：删模版、重存时清掉
    Private Sub ClearPanel(ByVal intID As Integer)
        ParamExecute("delete from printItems where PanelID=@p0", intID)
        ' Runs before printTable is emptied, because the subquery finds this template's field rows
        ' through printTable. In the opposite order, those field rows would no longer be found.
        ParamExecute("delete from printField where id in (select fieldID from printTable where panelID=@p0)", intID)
        ParamExecute("delete from printTable where panelID=@p0", intID)
    End Sub

    Private Sub ListPanel()
        ' The typed text is restored after the names are reloaded.
        Dim strName As String = cboPrintName.Text
        ' Rows with a null or empty name are left out. The rest are ordered by id.
        ResultToCBO(cboPrintName, "select PanelName from printpanel where Isnull(PanelName,'')<>'' order by id")
        cboPrintName.Text = strName
    End Sub

    '选模版：读回其设置、标签和列
    Private Sub cboPrintName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrintName.SelectedIndexChanged
        Try
            ' An unknown name changes nothing on the form.
            Dim dt As DataTable = ParamTable("select * from printpanel where PanelName=@p0", cboPrintName.Text)
            If dt.Rows.Count = 0 Then Exit Sub
            With dt.Rows(0)
                ' A stored HorRoVer of 1 selects left-right; anything else selects front-back.
                rdbLeftRight.Checked = Val(.Item("HorRoVer") & "") = 1
                rdbFrontBack.Checked = Not rdbLeftRight.Checked
                ' Each pair links a control to its printpanel column, using the same pairing as
                ' the save's update statement.
                For Each arrValue As Object() In New Object()() {New Object() {chkStopEnd, "ShowProVer"}, New Object() {chkShowBorder, "RowsCount"}, New Object() {chkShowSumPrice, "ShowInPro"}, _
                                                                  New Object() {chkIsFormStyle, "IsFormStyle"}, New Object() {chkNoBinmaterial, "NoBinmaterial"}, New Object() {TxtLeftMargin, "LeftMargin"}, _
                                                                  New Object() {TxtRightMargin, "RightMargin"}, New Object() {TxtTopMargin, "TopMargin"}, New Object() {TxtBottomMargin, "BottomMargin"}, _
                                                                  New Object() {txtRowHeight, "RowHeight"}, New Object() {txtColumnHeight, "startTableX"}, New Object() {txtTitleHeight, "StartTableY"}, _
                                                                  New Object() {txtTailHeight, "endTableY"}, New Object() {txtFooter, "endTableX"}}
                    ' For check boxes the stored value goes through Val, so null becomes "0" and 1
                    ' becomes "1", which SetBoxValue checks. Text boxes get the raw text.
                    SetBoxValue(arrValue(0), IIf(TypeOf arrValue(0) Is CheckBox, Val(.Item(arrValue(1)) & "") & "", .Item(arrValue(1)) & ""))
                Next
            End With
            For Each picArea As PictureBox In New PictureBox() {picTableTitle, picTableTail}
                ' ToArray takes a snapshot first, because removing controls while enumerating
                ' picArea.Controls would change the collection being walked.
                For Each lbl As Label In picArea.Controls.OfType(Of Label)().Where(Function(l) l.Name.StartsWith("lbl")).ToArray()
                    picArea.Controls.Remove(lbl)
                Next
            Next
            For Each cms As ContextMenuStrip In New ContextMenuStrip() {cmsTitle, cmsTail}
                For Each tsm As ToolStripMenuItem In cms.Items.OfType(Of ToolStripMenuItem)()
                    ' Every menu item is unchecked before the saved labels are restored.
                    tsm.Checked = False
                Next
            Next
            For Each dr As DataRow In ParamTable("select * from printItems where PanelID=@p0 order by ID", dt.Rows(0)("id")).Rows
                Dim intKind As Integer = Val(dr("itemKind") & "")
                Dim cms As ContextMenuStrip = IIf(intKind = 1, cmsTail, cmsTitle)
                ' Uses the same ItemField mapping as the save, so a stored field finds its menu
                ' item again. Rows with no matching item are skipped.
                Dim tsm As ToolStripMenuItem = cms.Items.OfType(Of ToolStripMenuItem)().FirstOrDefault(Function(t) ItemField(t.Name) = dr("ItemField") & "")
                If tsm Is Nothing Then Continue For
                DisplayOrHide(tsm, intKind)
                ' The label is found by "lbl" plus the menu item name, in the area chosen by
                ' itemKind.
                Dim lbl As Label = CType(IIf(intKind = 1, picTableTail, picTableTitle), PictureBox).Controls("lbl" & tsm.Name)
                lbl.Text = dr("ItemName") & ""
                lbl.Location = New Point(Val(dr("ItemX") & ""), Val(dr("ItemY") & ""))
                lbl.Font = New Font(CStr(dr("ItemFont") & ""), CSng(Val(dr("ItemSize") & "")), CType(IIf(Val(dr("ItemBold") & "") = 1, FontStyle.Bold, FontStyle.Regular), FontStyle))
                ' Only footer labels get a Tag. IsEnd is clamped to 0–2 and mapped back to
                ' "Every", "End" or "Group".
                If intKind = 1 Then lbl.Tag = New String() {"Every", "End", "Group"}(Math.Max(0, Math.Min(2, Val(dr("IsEnd") & ""))))
            Next
            ' Cleared before the list is emptied, so KeepColumn cannot write into a removed item.
            lsvItemCurrent = Nothing
            lsvCurrent.Items.Clear()
            ' The left join still loads a column whose printField row is missing, with its field
            ' values empty.
            For Each dr As DataRow In ParamTable("select t.*,f.fieldName,f.tableName,f.fieldfont,f.fieldsize,f.fieldbold from printTable t left join printField f on f.id=t.fieldID where t.panelID=@p0 order by t.ColNum", dt.Rows(0)("id")).Rows
                Dim itm As New ListViewItem(CStr(dr("colName") & ""), 0)
                itm.Tag = dr("fieldName") & ""
                itm.ToolTipText = dr("tableName") & ""
                ' This order must match ColumnBoxes. The time-format and separator indices are
                ' turned back into combo text.
                For Each strValue As String In New String() {dr("colName") & "", dr("colWidth") & "", dr("fieldfont") & "", dr("fieldsize") & "", dr("fieldbold") & "", dr("columFont") & "", _
                                                             dr("columSize") & "", dr("columBold") & "", ComboText(cboColTime, dr("ColumTime")), ComboText(cboColSp, dr("ColumTimeSP")), _
                                                             dr("ColumTimeDetail") & "", dr("ColumMerger") & ""}
                    itm.SubItems.Add(strValue)
                Next
                lsvCurrent.Items.Add(itm)
            Next
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReportSet", "cboPrintName_SelectedIndexChanged", Err.Description)
        End Try
    End Sub
End Class
