'医院客户录入：加载、关闭、选医院、保存（医院、医生、产品价格）、产品价格的批量添加与删除
Partial Public Class frmHospitalDef
    Inherits System.Windows.Forms.Form

    Private Sub frmHospitalDef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form is centred horizontally and placed a quarter of the spare height from the
            ' top. For example, a parent height of 800 and a form height of 400 give Top 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' The pick lists are loaded before GetAllHospitalInfo further down, so the stored
            ' values it sets can match items that already exist in the lists.
            IntiBaseDefData()
            SetTreeNode(trvHosList, "", "")
            GetProList()

            '必填项（系统设置中的医院必填项）
            Dim dtRequire As DataTable = DataS("select Value1 from SystemSet where Kind='HospitalRequireOption'")
            ' An option is required only if its name appears as a Value1 row. Quotes are doubled
            ' so that a name containing ' does not break the Select filter.
            For Each opt As Model.BookOption In hopitalOptions
                opt.isRequired = dtRequire.Select("Value1='" & opt.name.Replace("'", "''") & "'").Length > 0
            Next
            ' Calling both handlers directly applies the starting checkbox states to the price
            ' columns.
            chkShowPriceRange_CheckedChanged(Nothing, Nothing)
            chkShowRPrice_CheckedChanged(Nothing, Nothing)
            ' A positive HID means the form was opened on an existing clinic, whose data is then
            ' loaded.
            If HID > 0 Then GetAllHospitalInfo()
            SaveOperatLog("Hospital", "打开", "打开医院录入界面。", 0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmHospitalDef", "frmHospitalDef_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmHospitalDef_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The shared blnDefHospital flag is cleared however the form is closed.
        blnDefHospital = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '可添加的产品（Tag 为产品ID）与贵金属（Tag 为 "M" & PJ ID）
    Private Sub GetProList()
        ' The last top-level node of trvProList holds the addable items; btnAdd_Click and
        ' chkAll_CheckedChanged read the same node.
        Dim nodeAll As TreeNode = trvProList.Nodes(trvProList.Nodes.Count - 1)
        nodeAll.Nodes.Clear()
        For Each dr As DataRow In DataS("select ID,Name,Isnull(Kind,'') Kind from Product where Isnull(IsInvalid,0)=0 order by Kind,Name").Rows
            Dim nodeKind As TreeNode = Nothing
            ' The existing kind node is found by scanning; a kind seen for the first time gets a
            ' new node on the next line.
            For Each nd As TreeNode In nodeAll.Nodes
                If nd.Text = dr("Kind") Then nodeKind = nd
            Next
            If nodeKind Is Nothing Then nodeKind = nodeAll.Nodes.Add(dr("Kind"))
            nodeKind.Nodes.Add(New TreeNode(dr("Name")) With {.Tag = dr("ID")})
        Next
        Dim nodeMetal As TreeNode = Nothing
        For Each dr As DataRow In DataS("select ID,Name from PJ where Isnull(IsMaterial,0)=1 order by Name").Rows
            ' The 贵金属 group node is created only when at least one PJ row has IsMaterial 1.
            If nodeMetal Is Nothing Then nodeMetal = nodeAll.Nodes.Add("贵金属")
            ' The "M" prefix keeps metal IDs apart from product IDs that may be equal.
            ' btnAdd_Click strips it and sets IsMaterial from it.
            nodeMetal.Nodes.Add(New TreeNode(dr("Name")) With {.Tag = "M" & dr("ID")})
        Next
    End Sub

    Private Sub trvHosList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvHosList.AfterSelect
        Try
            ' Only nodes with a numeric Tag are clinics; other tree nodes are ignored.
            If e.Node Is Nothing OrElse Not IsNumeric(e.Node.Tag) Then Exit Sub
            ' InitAll(1) clears the previous clinic's data without rebuilding the tree that raised
            ' this event.
            InitAll(1)
            HID = CInt(e.Node.Tag)
            GetAllHospitalInfo()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' EndEdit commits any cell still being edited, so its value and the CellEndEdit marker
            ' are in place before saving.
            dgvDoctor.EndEdit()
            dgvPrice.EndEdit()
            ' Doctors and prices are written only when saving the clinic record returns 1.
            If saveHospitalInfo() <> 1 Then Exit Sub
            saveDoctor()
            saveProductPrice()
            showMSG("保存成功！", msgStyle.sysOK)
            SetTreeNode(trvHosList, "", "")
            ' Reloading marks every stored price row IsHospitalP 1 and drops the edit markers, so
            ' the next save updates those rows rather than inserting them again.
            GetAllHospitalInfo()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmHospitalDef", "btnSave_Click", Err.Description)
        End Try
    End Sub

    '修改过的价格行做上标记，保存时写入
    Private Sub dgvPrice_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPrice.CellEndEdit
        ' The tick column is excluded so that selecting a row for deletion does not also mark it
        ' as edited.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex <> dgvPrice.Columns("chk").Index Then dgvPrice.Rows(e.RowIndex).Cells("EidtCol").Value = 1
    End Sub

    '把产品树中勾选的产品加入价格表
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim lstNode As New List(Of TreeNode)
            ' Only nodes two levels below the last top node are read: products under their kind
            ' node and metals under 贵金属.
            For Each nodeKind As TreeNode In trvProList.Nodes(trvProList.Nodes.Count - 1).Nodes
                For Each node As TreeNode In nodeKind.Nodes
                    If node.Checked Then lstNode.Add(node)
                Next
            Next
            If lstNode.Count = 0 Then
                MsgBox("请勾选要添加的产品！")
                Exit Sub
            End If
            For Each node As TreeNode In lstNode
                ' For example, Tag "M12" gives intMaterial 1 and intPID 12, while Tag 12 gives 0
                ' and 12.
                Dim intMaterial As Integer = IIf(node.Tag.ToString.StartsWith("M"), 1, 0)
                Dim intPID As Integer = CInt(node.Tag.ToString.TrimStart("M"c))
                Dim blnHave As Boolean = False
                For Each dgvRow As DataGridViewRow In dgvPrice.Rows
                    ' A row already present with the same PID and the same IsMaterial makes the
                    ' node be skipped.
                    If Not dgvRow.IsNewRow AndAlso Val(dgvRow.Cells("PID").Value & "") = intPID AndAlso Val(dgvRow.Cells("IsMaterial").Value & "") = intMaterial Then blnHave = True
                Next
                If blnHave Then Continue For
                ' The default price comes from PJ for metals and from Product otherwise; a Nothing
                ' result becomes 0 below.
                Dim decPrice As Object = ParamScalar(IIf(intMaterial = 1, "select Price from PJ where ID=@p0", "select Price from Product where ID=@p0"), intPID)
                Dim n As Integer = dgvPrice.Rows.Add()
                With dgvPrice.Rows(n)
                    .Cells("Product").Value = node.Text
                    .Cells("PID").Value = intPID
                    .Cells("OtherName").Value = node.Text
                    .Cells("Price").Value = IIf(decPrice Is Nothing, 0, decPrice)
                    .Cells("RPrice1").Value = 0
                    For Each strCol As String In New String() {"minNum2", "minPrice2", "maxNum2", "maxPrice2", "minRNum12", "minRPrice12", "maxRNum12", "maxRPrice12"}
                        .Cells(strCol).Value = 0
                    Next
                    .Cells("Kind").Value = node.Parent.Text
                    .Cells("IsMaterial").Value = intMaterial
                    ' IsHospitalP 0, the "add" tooltip and EidtCol 1 together are what
                    ' saveProductPrice needs in order to insert this row.
                    .Cells("IsHospitalP").Value = 0
                    .Cells("Operate").ToolTipText = "add"
                    .Cells("Operate").Value = "添加"
                    .Cells("EidtCol").Value = 1
                End With
                node.Checked = False
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '勾选的价格行：已保存的标为删除，尚未保存的直接移去
    Private Sub btnPDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDelete.Click
        Try
            dgvPrice.EndEdit()
            ' The loop runs backwards because RemoveAt shifts the indexes of the rows after it.
            For i As Integer = dgvPrice.Rows.Count - 1 To 0 Step -1
                Dim dgvRow As DataGridViewRow = dgvPrice.Rows(i)
                ' A chk cell that was never set counts as unticked.
                If dgvRow.IsNewRow OrElse Not CBool(IIf(dgvRow.Cells("chk").Value Is Nothing, False, dgvRow.Cells("chk").Value)) Then Continue For
                ' Stored rows are only marked: the "Delete" tooltip is what saveProductPrice turns
                ' into a DELETE, and the gray text shows the pending removal.
                If Val(dgvRow.Cells("IsHospitalP").Value & "") = 1 Then
                    dgvRow.Cells("Operate").ToolTipText = "Delete"
                    dgvRow.Cells("Operate").Value = "删除"
                    dgvRow.Cells("EidtCol").Value = 1
                    dgvRow.DefaultCellStyle.ForeColor = Color.Gray
                Else
                    dgvPrice.Rows.RemoveAt(i)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkShowPriceRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowPriceRange.CheckedChanged
        For Each strCol As String In New String() {"minNum2", "minPrice2", "maxNum2", "maxPrice2"}
            dgvPrice.Columns(strCol).Visible = chkShowPriceRange.Checked
        Next
        For Each strCol As String In New String() {"minRNum12", "minRPrice12", "maxRNum12", "maxRPrice12"}
            ' Quote range columns show only when both boxes are ticked. For example, with the
            ' range box on and the quote box off they stay hidden.
            dgvPrice.Columns(strCol).Visible = chkShowPriceRange.Checked And chkShowRPrice.Checked
        Next
        labRangePrice.Visible = chkShowPriceRange.Checked
    End Sub

    Private Sub chkShowRPrice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowRPrice.CheckedChanged
        dgvPrice.Columns("RPrice1").Visible = chkShowRPrice.Checked
        For Each strCol As String In New String() {"minRNum12", "minRPrice12", "maxRNum12", "maxRPrice12"}
            dgvPrice.Columns(strCol).Visible = chkShowPriceRange.Checked And chkShowRPrice.Checked
        Next
    End Sub

    '勾选/取消全部可添加的产品
    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        For Each nodeKind As TreeNode In trvProList.Nodes(trvProList.Nodes.Count - 1).Nodes
            ' Both kind nodes and their children are set explicitly, because ticking a TreeView
            ' node does not tick its children.
            nodeKind.Checked = chkAll.Checked
            For Each node As TreeNode In nodeKind.Nodes
                node.Checked = chkAll.Checked
            Next
        Next
    End Sub

    Private Sub cmdAddSaler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSaler.Click
        Try
            Dim frm As New frmAddSaler
            frm.ShowDialog()
            ' The chosen salesman is kept and restored around the list reload, so the current
            ' selection survives the rebinding.
            Dim strSalesMan As String = cboSalesMan.Text
            IntiBaseDefData()
            cboSalesMan.Text = strSalesMan
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
