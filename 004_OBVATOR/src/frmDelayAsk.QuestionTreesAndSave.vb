Partial Public Class frmDelayAsk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the delayed-enquiry workflow for one order. The question and answer trees are built
    ''' from AskQuesKind and AskQuesContent, an order is loaded by MID or by typing its number, and
    ''' double-clicks move questions and answers into the grid. Starting an enquiry creates an
    ''' AskQues record whose ID goes into ADID before the grid rows are saved under it. Finishing
    ''' saves the rows again, closes that record and can move the order to another procedure. MID
    ''' and ADID are the shared state, and each save ends by reloading through getFacInfo.
    ''' </summary>
    Private Sub frmDelayAsk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            FillTree(tvQuestion, 0)
            FillTree(tvAnswer, 1)
            ResultToCBO(cboGotoDept, "select DName from NewDept where Isnull(IsExist,0)<>1 order by ID")
            ResultToCBO(cboGotoProcedure, "select Name from Dept where Isnull(IsExist,0)<>1 order by Dorder")
            If MID > 0 Then getFacInfo()
            txtFactureNo.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmDelayAsk", "frmDelayAsk_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmDelayAsk_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnDelayOrAsk = False
    End Sub

    '问题（State 0）或回答（State 1）：大类下列出内容
    Private Sub FillTree(ByVal tv As TreeView, ByVal intState As Integer)
        tv.Nodes.Clear()
        ' Kinds become top-level nodes and their contents become children, each holding its
        ' database ID in Tag; the other handlers rely on Level 0 meaning a kind and Level 1 a
        ' content. Kinds with IsDelete=1 are left out, which also hides their contents.
        For Each drKind As DataRow In ParamTable("select ID,AQKindName from AskQuesKind where State=@p0 and Isnull(IsDelete,0)<>1 order by AQKindName", intState).Rows
            Dim nodeKind As TreeNode = tv.Nodes.Add(drKind("AQKindName") & "")
            nodeKind.Tag = drKind("ID")
            For Each drContent As DataRow In ParamTable("select ID,Content from AskQuesContent where KindID=@p0 order by ID", drKind("ID")).Rows
                nodeKind.Nodes.Add(drContent("Content") & "").Tag = drContent("ID")
            Next
        Next
        tv.ExpandAll()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '订单号：回车读出订单
    Private Sub txtFactureNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNo.KeyUp
        ' Only Enter with a non-blank number triggers a lookup, and cancelled orders are never
        ' found.
        If e.KeyCode <> Keys.Enter Or Trim(txtFactureNo.Text) = "" Then Exit Sub
        Dim intID As Integer = Val(ParFirst("select ID from Mechanic where FactureNo=@p0 and Isnull(IsCancel,0)<>1", Trim(txtFactureNo.Text)))
        If intID = 0 Then
            MsgBox("订单号【" & txtFactureNo.Text & "】不存在！")
            txtFactureNo.SelectAll()
            Exit Sub
        End If
        MID = intID
        getFacInfo()
    End Sub

    '右键菜单：问题页（State 0）编辑问题树，回答页（State 1）编辑回答树
    Private Function MenuTree() As TreeView
        ' Tab 0 is the question page and any other tab edits the answer tree, matching the 0/1
        ' states that FillTree uses.
        Return IIf(TabControl1.SelectedIndex = 0, tvQuestion, tvAnswer)
    End Function

    '大类选择窗口：选定或新增的大类 ID，关闭时为 0
    Private Function SelectKind() As Integer
        Dim frm As New frmKindSelect
        ' The tab index doubles as the State value, so the selection window deals with question
        ' kinds on tab 0 and answer kinds otherwise.
        frm.Kind = TabControl1.SelectedIndex
        frm.ShowDialog()
        Return frm.strSelectKindID
    End Function

    '增加大类
    Private Sub tsmniAddKind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmniAddKind.Click
        If SelectKind() > 0 Then FillTree(MenuTree(), TabControl1.SelectedIndex)
    End Sub

    '增加结点：所选大类下增加一条内容，随即编辑它
    Private Sub tsmniAddSecondKind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmniAddSecondKind.Click
        Dim tv As TreeView = MenuTree()
        If tv.SelectedNode Is Nothing Then Exit Sub
        ' When a content node is selected, the new entry goes under its parent kind.
        Dim nodeKind As TreeNode = IIf(tv.SelectedNode.Level = 0, tv.SelectedNode, tv.SelectedNode.Parent)
        Dim node As TreeNode = nodeKind.Nodes.Add("新结点")
        ' The row is inserted at once with the placeholder text so the node has an ID in Tag
        ' before editing. The rename then becomes an update by that ID, and a cancelled edit
        ' leaves both the database and the node reading 新结点.
        node.Tag = CInt(ParamScalar("insert into AskQuesContent (KindID,Content) values (@p0,@p1) select @@identity", nodeKind.Tag, node.Text))
        tv.SelectedNode = node
        tsmniModify_Click(sender, e)
    End Sub

    '修改：编辑所选结点的名称
    Private Sub tsmniModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmniModify.Click
        Dim tv As TreeView = MenuTree()
        If tv.SelectedNode Is Nothing Then Exit Sub
        ' Label editing is switched on only for this one edit; AfterLabelEdit turns it off again,
        ' so labels cannot be edited by clicking.
        tv.LabelEdit = True
        tv.SelectedNode.BeginEdit()
    End Sub

    '改好的名称存入大类或内容
    Private Sub tv_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvQuestion.AfterLabelEdit, tvAnswer.AfterLabelEdit
        CType(sender, TreeView).LabelEdit = False
        ' A Nothing label comes from an edit that was cancelled or left unchanged, and an empty
        ' label is refused; both keep the node's old text and write nothing.
        If e.Label Is Nothing OrElse e.Label = "" Then
            e.CancelEdit = True
        ElseIf e.Node.Level = 0 Then
            ParamExecute("update AskQuesKind set AQKindName=@p0 where ID=@p1", e.Label, e.Node.Tag)
        Else
            ParamExecute("update AskQuesContent set Content=@p0 where ID=@p1", e.Label, e.Node.Tag)
        End If
    End Sub

    '删除：大类记为删除（增加同名大类时恢复），内容直接删除
    Private Sub tsmniDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmniDelete.Click
        Dim tv As TreeView = MenuTree()
        If tv.SelectedNode Is Nothing Then Exit Sub
        ' A kind is only flagged, so its contents stay in AskQuesContent but vanish from the tree
        ' with it; a content row is deleted outright. The node is removed locally without
        ' rebuilding the tree.
        If tv.SelectedNode.Level = 0 Then
            ParamExecute("update AskQuesKind set IsDelete=1 where ID=@p0", tv.SelectedNode.Tag)
        Else
            ParamExecute("delete from AskQuesContent where ID=@p0", tv.SelectedNode.Tag)
        End If
        tv.SelectedNode.Remove()
    End Sub

    '修改所属大类：所选内容移到选定的大类下
    Private Sub tsmiModifyKind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModifyKind.Click
        Dim tv As TreeView = MenuTree()
        ' Only content nodes can be moved, and a zero from the selection window cancels the move.
        If tv.SelectedNode Is Nothing OrElse tv.SelectedNode.Level <> 1 Then Exit Sub
        Dim intKindID As Integer = SelectKind()
        If intKindID = 0 Then Exit Sub
        ParamExecute("update AskQuesContent set KindID=@p0 where ID=@p1", intKindID, tv.SelectedNode.Tag)
        FillTree(tv, TabControl1.SelectedIndex)
    End Sub

    '订单照片
    Private Sub btnPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPicture.Click
        If MID > 0 Then ShowOrderPicture(MID)
    End Sub

    '双击问题加入表格
    Private Sub tvQuestion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvQuestion.DoubleClick
        If tvQuestion.SelectedNode Is Nothing OrElse tvQuestion.SelectedNode.Level <> 1 Then Exit Sub
        ' The new row has a QuesID but no detail ID, so the next SaveAnswers inserts it; making it
        ' current lets an answer double-click fill it straight away.
        Dim n As Integer = dgvAskAnswer.Rows.Add()
        dgvAskAnswer.Rows(n).Cells("问题").Value = tvQuestion.SelectedNode.Text
        dgvAskAnswer.Rows(n).Cells("QuesID").Value = tvQuestion.SelectedNode.Tag
        dgvAskAnswer.CurrentCell = dgvAskAnswer.Rows(n).Cells("问题")
    End Sub

    '双击回答写入当前问题
    Private Sub tvAnswer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvAnswer.DoubleClick
        If tvAnswer.SelectedNode Is Nothing OrElse tvAnswer.SelectedNode.Level <> 1 Then Exit Sub
        ' The blank row for new entries cannot take an answer, since it has no question.
        If dgvAskAnswer.CurrentRow Is Nothing OrElse dgvAskAnswer.CurrentRow.IsNewRow Then
            MsgBox("请先选择问题！")
            Exit Sub
        End If
        With dgvAskAnswer.CurrentRow
            .Cells("回复").Value = tvAnswer.SelectedNode.Text
            .Cells("AnserID").Value = tvAnswer.SelectedNode.Tag
            ' The time text uses a date format that IsDate accepts, so SaveAnswers stores it
            ' rather than NULL.
            .Cells("回复时间").Value = Now.ToString("yyyy-MM-dd HH:mm")
        End With
    End Sub

    '待问：订单进入待问，记下问题和新的预交货日期
    Private Sub btnReseive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReseive.Click
        Try
            If MID <= 0 Then
                MsgBox("请输入订单号！")
                txtFactureNo.Focus()
                Exit Sub
            End If
            ' getFacInfo sets ADID to the order's open enquiry, so a second start on a waiting
            ' order is refused.
            If ADID > 0 Then
                MsgBox("该订单已经在待问中！")
                Exit Sub
            End If
            ' The count includes the blank new-entry row that the other handlers skip, so one row
            ' means no question has been chosen.
            If dgvAskAnswer.Rows.Count <= 1 Then
                MsgBox("请选择待问的问题！")
                Exit Sub
            End If
            ' ComeProcedureID is the Dept ID named by the order's latest MProcedure row, the one
            ' with the highest ID. select @@identity returns the new AskQues ID into ADID, which
            ' SaveAnswers needs, so this insert must come first.
            ADID = CInt(ParamScalar("insert into AskQues (MID,ComeProcedureID,AcceptEID,AcceptTime,AQState) values (@p0," & _
                "(select top 1 ID from Dept where Name=(select top 1 DProcedure from MProcedure where MID=@p0 order by ID desc)),@p1,getdate(),0) select @@identity", MID, gUserDID))
            SaveAnswers()
            SaveDeliverDate()
            SaveBLog("待问", MID, txtFactureNo.Text, "延期待问", txtRemark.Text)
            showMSG("订单已进入待问！", msgStyle.sysOK)
            getFacInfo()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmDelayAsk", "btnReseive_Click", Err.Description)
        End Try
    End Sub

    '完成：记下回复，结束待问；选了去向工序时订单转到该工序
    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Try
            If MID <= 0 Or ADID <= 0 Then
                MsgBox("该订单不在待问中！")
                Exit Sub
            End If
            SaveAnswers()
            SaveDeliverDate()
            ' AQState=1 closes the enquiry, so the open-enquiry lookups in getFacInfo no longer
            ' match this record.
            ParamExecute("update AskQues set AQState=1 where ID=@p0", ADID)
            ' The order is moved only when a target procedure is chosen; the department text is
            ' passed along even when it is empty.
            If cboGotoProcedure.Text <> "" Then
                saveOne(MID, cboGotoDept.Text, "", "", Now, Now, "待问完成", "", -1, -1, 0, -1, 0, 0, cboGotoProcedure.Text, 0, "", 1, "")
            End If
            SaveBLog("待问完成", MID, txtFactureNo.Text, "延期待问", txtRemark.Text)
            showMSG("待问已完成！", msgStyle.sysOK)
            getFacInfo()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmDelayAsk", "btnFinish_Click", Err.Description)
        End Try
    End Sub

    '问题和回复写入 AskQuesDetail
    Private Sub SaveAnswers()
        For Each dgvRow As DataGridViewRow In dgvAskAnswer.Rows
            ' Rows without a question ID are skipped, including the blank new-entry row.
            If dgvRow.IsNewRow OrElse Val(dgvRow.Cells("QuesID").Value & "") = 0 Then Continue For
            ' A blank or zero AnserID stores NULL, and the answering user, gUserDID, is recorded
            ' only when an answer exists. An answer time that does not parse as a date is stored
            ' as NULL.
            Dim objAnser As Object = IIf(Val(dgvRow.Cells("AnserID").Value & "") = 0, DBNull.Value, Val(dgvRow.Cells("AnserID").Value & ""))
            Dim objTime As Object = IIf(IsDate(dgvRow.Cells("回复时间").Value & ""), dgvRow.Cells("回复时间").Value & "", DBNull.Value)
            ' A zero detail ID means the row has never been saved, so it is inserted and the
            ' returned identity is written back; a later save then updates it. For example, a row
            ' inserted as 57 when the enquiry starts is updated as 57 when it finishes.
            If Val(dgvRow.Cells("ID").Value & "") = 0 Then
                dgvRow.Cells("ID").Value = ParamScalar("insert into AskQuesDetail (ADID,QuesID,AnserID,AnserEID,AnserTime) values (@p0,@p1,@p2,@p3,@p4) select @@identity", _
                    ADID, Val(dgvRow.Cells("QuesID").Value & ""), objAnser, IIf(objAnser Is DBNull.Value, DBNull.Value, gUserDID), objTime)
            Else
                ParamExecute("update AskQuesDetail set AnserID=@p0,AnserEID=@p1,AnserTime=@p2 where ID=@p3", objAnser, IIf(objAnser Is DBNull.Value, DBNull.Value, gUserDID), objTime, Val(dgvRow.Cells("ID").Value & ""))
            End If
        Next
    End Sub

    '预交货日期和备注
    Private Sub SaveDeliverDate()
        ' Called from both start and finish, so the delivery date and remark are written each
        ' time.
        ParamExecute("update Mechanic set DeliverDate=@p0,Remark=@p1 where ID=@p2", dtpDeliverDate.Value, txtRemark.Text, MID)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If MID <= 0 Then Exit Sub
        PrintPreviewDialog1.Document = pdocResult
        PrintPreviewDialog1.ShowDialog()
    End Sub

    '待问单：订单信息、问题和回复
    Private Sub pdocResult_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocResult.PrintPage
        Dim g As Graphics = e.Graphics
        Dim fTitle As New Font("黑体", 16, FontStyle.Bold)
        Dim f As New Font("宋体", 10)
        ' Lines step at 1.6 times the body font's height, so a font height of 15 gives 24-unit
        ' spacing; the title adds 1.5 times its own height.
        Dim intLine As Integer = CInt(f.GetHeight(g) * 1.6)
        Dim intLeft As Integer = e.MarginBounds.Left
        Dim intTop As Integer = e.MarginBounds.Top
        g.DrawString("延期待问", fTitle, Brushes.Black, intLeft, intTop)
        intTop += CInt(fTitle.GetHeight(g) * 1.5)
        For Each strLine As String In New String() {"订单号：" & txtFactureNo.Text & "    盒号：" & txtBoxNo.Text, "医院：" & txtHName.Text & "    电话：" & txtHTel.Text, _
                                                    "医生：" & txtDName.Text & "    电话：" & txtDTel.Text & "  " & txtDPhone.Text, "患者：" & txtPName.Text, _
                                                    "预交货：" & dtpDeliverDate.Value.ToShortDateString, "备注：" & txtRemark.Text}
            g.DrawString(strLine, f, Brushes.Black, intLeft, intTop)
            intTop += intLine
        Next
        For Each dgvRow As DataGridViewRow In dgvAskAnswer.Rows
            If dgvRow.IsNewRow Then Continue For
            g.DrawString("问：" & dgvRow.Cells("问题").Value & "    答：" & dgvRow.Cells("回复").Value, f, Brushes.Black, intLeft, intTop)
            intTop += intLine
        Next
        e.HasMorePages = False
    End Sub
End Class
