Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmRedoInput
    Inherits System.Windows.Forms.Form

    Private Sub frmRedoInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '外返原因：大类下列出可用于外返的原因
            tvReason.Nodes.Clear()
            返工原因.Items.Clear()
            ' Builds a two-level tree: one top node for each reason class not marked deleted, with
            ' only the reasons flagged out=1 and not deleted beneath it. The same reason texts
            ' fill the 返工原因 column's list, so reasons added from the tree are values that list
            ' contains.
            For Each drClass As DataRow In ParamTable("select ID,ReasonClass from ReasonClass where Isnull(IsDelete,0)<>1 order by ID").Rows
                Dim nodeClass As TreeNode = tvReason.Nodes.Add(drClass("ReasonClass") & "")
                For Each drReason As DataRow In ParamTable("select ID,Reason from ReasonReDo where ClassID=@p0 and Isnull(out,0)=1 and Isnull(IsDelete,0)<>1 order by ID", drClass("ID")).Rows
                    ' The node's Tag holds the reason ID. tvReason_DoubleClick copies it into the
                    ' hidden ReasonID cell that btnSave_Click writes to OutReDoReason.
                    nodeClass.Nodes.Add(drReason("Reason") & "").Tag = drReason("ID")
                    返工原因.Items.Add(drReason("Reason") & "")
                Next
            Next
            tvReason.ExpandAll()
            ' Init is set after the tree is filled and before any order is read.
            Init = True
            ' When intMID is already set, the form opens straight on that order without needing a
            ' number typed in.
            If intMID > 0 Then ReadOrder(intMID)
            txtFactureNo.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmRedoInput", "frmRedoInput_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmRedoInput_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmRedoInput = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '本次单号：回车读出返工订单和上次订单的制作流程
    Private Sub txtFactureNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNo.KeyUp
        ' Acts only on Enter with non-blank text. Other keys and empty input do nothing.
        If e.KeyCode <> Keys.Enter Or Trim(txtFactureNo.Text) = "" Then Exit Sub
        ' When several orders share the number, the highest ID is used. Val turns an empty result
        ' into 0, which is treated as not found.
        Dim intID As Integer = Val(ParFirst("select top 1 ID from Mechanic where FactureNo=@p0 order by ID desc", Trim(txtFactureNo.Text)))
        If intID = 0 Then
            MsgBox("订单号【" & txtFactureNo.Text & "】不存在！")
            txtFactureNo.SelectAll()
            Exit Sub
        End If
        ReadOrder(intID)
    End Sub

    ''' <summary>
    ''' Fills the header boxes, the product grid, the earlier order's procedure list and any saved
    ''' analysis. It sets intMID, intOldMID and OutReDoID, which btnSave_Click and printing depend
    ''' on. An ID with no Mechanic row returns before any of that state changes.
    ''' </summary>
    Private Sub ReadOrder(ByVal intID As Integer)
        Dim dt As DataTable = ParamTable("select * from Mechanic where ID=@p0", intID)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        intMID = intID
        txtFactureNo.Text = dr("FactureNo") & ""
        txtOldNo.Text = dr("OldNum") & ""
        txtCustomNum.Text = dr("CustomNum") & ""
        txtHName.Text = dr("HName") & ""
        txtDName.Text = dr("DName") & ""
        txtPName.Text = dr("PName") & ""
        txtSendMan.Text = dr("SendMan") & ""
        txtAcceptDate.Text = dr("AcceptDate") & ""
        txtDeliverDate.Text = dr("DeliverDate") & ""
        txtDocRemark.Text = dr("Instruction") & ""
        txtRemark.Text = dr("Remark") & ""
        dgvFnoDetail.Rows.Clear()
        ' Groups the order lines by tooth kind. Each kind gives one row with the highest colour,
        ' the number of lines as the quantity, and the lowest Product ID with that name. For
        ' example, three lines of the same kind give Num 3.
        For Each drPro As DataRow In ParamTable("select ToothKind,Isnull(max(Color),'') Color,count(ID) Num,(select min(ID) from Product where Name=MDetail.ToothKind) ID from MDetail where MID=@p0 group by ToothKind", intID).Rows
            ' Cells are filled by position, so the grid's column order must line up with the named
            ' columns 义齿, 牙色, 数量 and ProductID that save and print read.
            dgvFnoDetail.Rows.Add(drPro("ToothKind") & "", drPro("Color"), Create_OutBmp(intID, drPro("ToothKind") & ""), drPro("Num"), drPro("ID"), "")
        Next
        '上次订单：已交货的原订单
        intOldMID = Val(ParFirst("select top 1 ID from Mechanic where FactureNo=@p0 and Finished in (1,5) order by ID", txtOldNo.Text))
        txtOldAccept.Text = ParFirst("select AcceptDate from Mechanic where ID=@p0", intOldMID)
        ShowProcedureDetail(dgvOldProcedure, intOldMID, True)
        '已有的分析
        OutReDoID = Val(ParFirst("select ID from OutReDo where NewMID=@p0", intID))
        ' The reason grid is cleared even when no analysis exists. In that case the check boxes
        ' and radio buttons keep whatever they showed before.
        dgvReson.Rows.Clear()
        If OutReDoID > 0 Then
            Dim drOut As DataRow = ParamTable("select * from OutReDo where ID=@p0", OutReDoID).Rows(0)
            chkDoctor.Checked = Val(drOut("Doctor") & "") = 1
            chkSaleman.Checked = Val(drOut("SaleMan") & "") = 1
            chkWorkman.Checked = Val(drOut("Worker") & "") = 1
            chkNoResponse.Checked = Val(drOut("NoFault") & "") = 1
            ' Kind 1 means repair and any other value means redo, which matches the 1 or 2 that
            ' btnSave_Click writes.
            rdbRepair.Checked = Val(drOut("Kind") & "") = 1
            rdbRedo.Checked = Not rdbRepair.Checked
            ' The left join keeps reasons whose ReasonReDo row is missing, giving them empty text.
            ' Cells go in by position: the visible columns first, then the hidden DeptID,
            ' ProcedureID, EID, Kind and ReasonID.
            For Each drReason As DataRow In ParamTable("select o.*,Isnull(r.Reason,'') Reason from OutReDoReason o left join ReasonReDo r on r.ID=o.ReasonID where o.OutReDoID=@p0 order by o.ID", OutReDoID).Rows
                dgvReson.Rows.Add(ResponText(Val(drReason("Kind") & "")), drReason("Dept") & "", drReason("ProcedureName") & "", drReason("Employ") & "", drReason("Reason"), "", _
                                  drReason("DeptID") & "", drReason("ProcedureID") & "", drReason("EID") & "", drReason("Kind") & "", drReason("ReasonID") & "")
            Next
        End If
    End Sub

    '流程：部门、工序、制作人、完成时间和该工序的内返次数；blnFinished 时只列已完成的工序
    Friend Shared Sub ShowProcedureDetail(ByVal dgv As DataGridView, ByVal intMID As Integer, ByVal blnFinished As Boolean)
        ' The method is Shared, so it needs no form instance. The grid it is given must take five
        ' cells per row, in the order of the select.
        dgv.Rows.Clear()
        ' The fifth value counts InternalRedoDetail rows naming the same procedure across every
        ' internal redo of this order. @p0 fills both places with one value.
        For Each drPro As DataRow In ParamTable("select p.DName,p.DProcedure,p.EName,p.FTime,(select count(ID) from InternalRedoDetail where ProcessName=p.DProcedure and InternalRedoID in (select ID from InternalRedo where OrderID=@p0)) from MProcedure p where p.MID=@p0" & _
                IIf(blnFinished, " and p.IsFinished=1", "") & " order by p.ID", intMID).Rows
            dgv.Rows.Add(drPro(0) & "", drPro(1) & "", drPro(2) & "", drPro(3) & "", drPro(4) & "")
        Next
    End Sub

    ''' <summary>
    ''' Clamps the kind to a valid index in the 责任 items. For example, with three items, kind 5
    ''' shows item 2 and kind -1 shows item 0.
    ''' </summary>
    Private Function ResponText(ByVal intKind As Integer) As String
        Return 责任.Items(Math.Max(0, Math.Min(intKind, 责任.Items.Count - 1)))
    End Function

    '双击原因：加入表格，责任工序和责任人取上次流程中选中的一行
    Private Sub tvReason_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvReason.DoubleClick
        ' Only second-level nodes, which are reasons, are added. Class nodes and a double-click
        ' with no selection are ignored.
        If tvReason.SelectedNode Is Nothing OrElse tvReason.SelectedNode.Level <> 1 Then Exit Sub
        Dim strDept As String = "", strProcedure As String = "", strEmploy As String = ""
        If dgvOldProcedure.CurrentRow IsNot Nothing AndAlso Not dgvOldProcedure.CurrentRow.IsNewRow Then
            strDept = dgvOldProcedure.CurrentRow.Cells("部门").Value & ""
            strProcedure = dgvOldProcedure.CurrentRow.Cells("工序").Value & ""
            strEmploy = dgvOldProcedure.CurrentRow.Cells("制作人").Value & ""
        End If
        ' Kind is 1 when the chosen procedure row has a maker, and 0 otherwise.
        Dim intKind As Integer = IIf(strEmploy = "", 0, 1)
        ' Each ID is looked up by name from the first match. Val turns an empty or unknown name
        ' into 0. The row layout is the same as the one ReadOrder uses.
        dgvReson.Rows.Add(ResponText(intKind), strDept, strProcedure, strEmploy, tvReason.SelectedNode.Text, "", _
                          Val(ParFirst("select top 1 ID from NewDept where DName=@p0", strDept)), _
                          Val(ParFirst("select top 1 ID from Dept where Name=@p0", strProcedure)), _
                          Val(ParFirst("select top 1 ID from Employ where OtherName=@p0", strEmploy)), intKind, tvReason.SelectedNode.Tag)
    End Sub

    '删除所点表格（产品或原因）中的当前行
    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        ' SourceControl is the control the menu was opened on, so one menu handles both grids. Any
        ' other control does nothing.
        Dim dgv As DataGridView = TryCast(cmsDelete.SourceControl, DataGridView)
        If dgv Is Nothing OrElse dgv.CurrentRow Is Nothing OrElse dgv.CurrentRow.IsNewRow Then Exit Sub
        dgv.Rows.Remove(dgv.CurrentRow)
    End Sub

    Private Sub tsmiRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRestore.Click
        ' Reloads the order from the database, which drops unsaved grid edits and removed rows.
        If intMID > 0 Then ReadOrder(intMID)
    End Sub

    '保存外返分析：OutReDo 按本次订单更新或新增，原因和产品重写
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Only ReadOrder sets intMID, so an order must have been loaded first.
            If intMID <= 0 Then
                MsgBox("请输入本次单号！")
                txtFactureNo.Focus()
                Exit Sub
            End If
            Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
                conn.Open()
                ' Every write below shares this transaction. If an exception is thrown before
                ' Commit, disposing the connection rolls everything back, including a new OutReDo
                ' row.
                Dim tran As SqlTransaction = conn.BeginTransaction()
                Dim cmd As New SqlCommand("", conn, tran)
                cmd.Parameters.AddWithValue("@New", intMID)
                cmd.Parameters.AddWithValue("@Old", intOldMID)
                ' Stores 1 for repair and 2 for redo.
                cmd.Parameters.AddWithValue("@Kind", IIf(rdbRepair.Checked, 1, 2))
                cmd.Parameters.AddWithValue("@Doctor", IIf(chkDoctor.Checked, 1, 0))
                cmd.Parameters.AddWithValue("@SaleMan", IIf(chkSaleman.Checked, 1, 0))
                cmd.Parameters.AddWithValue("@Worker", IIf(chkWorkman.Checked, 1, 0))
                cmd.Parameters.AddWithValue("@NoFault", IIf(chkNoResponse.Checked, 1, 0))
                cmd.Parameters.AddWithValue("@Operator", gUserDID)
                If OutReDoID > 0 Then
                    cmd.CommandText = "update OutReDo set OldMID=@Old,Kind=@Kind,Doctor=@Doctor,SaleMan=@SaleMan,Worker=@Worker,NoFault=@NoFault,OperatorID=@Operator,OTime=getdate() where ID=@ID"
                    cmd.Parameters.AddWithValue("@ID", OutReDoID)
                    cmd.ExecuteNonQuery()
                Else
                    cmd.CommandText = "insert into OutReDo (NewMID,OldMID,Kind,Doctor,SaleMan,Worker,Original,Concession,NoFault,OperatorID,OTime) values (@New,@Old,@Kind,@Doctor,@SaleMan,@Worker,0,0,@NoFault,@Operator,getdate()) select @@identity"
                    ' The new identity becomes OutReDoID, so a second save of the same order
                    ' updates instead of inserting again.
                    OutReDoID = CInt(cmd.ExecuteScalar())
                End If
                ' The child rows are replaced: both tables are cleared for this analysis and
                ' rewritten from the grids, so rows removed on screen are deleted.
                cmd = New SqlCommand("delete from OutReDoReason where OutReDoID=@ID delete from OutReDoProduct where OutReDoID=@ID", conn, tran)
                cmd.Parameters.AddWithValue("@ID", OutReDoID)
                cmd.ExecuteNonQuery()
                For Each dgvRow As DataGridViewRow In dgvReson.Rows
                    If dgvRow.IsNewRow Then Continue For
                    cmd = New SqlCommand("insert into OutReDoReason (OutReDoID,ReasonID,Kind,DeptID,Dept,EID,Employ,ProcedureID,ProcedureName) values (@ID,@Reason,@Kind,@DeptID,@Dept,@EID,@Employ,@PID,@PName)", conn, tran)
                    cmd.Parameters.AddWithValue("@ID", OutReDoID)
                    cmd.Parameters.AddWithValue("@Reason", Val(dgvRow.Cells("ReasonID").Value & ""))
                    ' Stores the index of the shown responsibility text in the 责任 items. Text not
                    ' in the list gives -1, which is stored as 0.
                    cmd.Parameters.AddWithValue("@Kind", Math.Max(0, 责任.Items.IndexOf(dgvRow.Cells("责任").Value & "")))
                    cmd.Parameters.AddWithValue("@DeptID", Val(dgvRow.Cells("DeptID").Value & ""))
                    cmd.Parameters.AddWithValue("@Dept", dgvRow.Cells("部门_").Value & "")
                    cmd.Parameters.AddWithValue("@EID", Val(dgvRow.Cells("EID").Value & ""))
                    cmd.Parameters.AddWithValue("@Employ", dgvRow.Cells("责任人").Value & "")
                    cmd.Parameters.AddWithValue("@PID", Val(dgvRow.Cells("ProcedureID").Value & ""))
                    cmd.Parameters.AddWithValue("@PName", dgvRow.Cells("工序_").Value & "")
                    cmd.ExecuteNonQuery()
                Next
                ' Product rows come from the grid as edited, so products removed with the context
                ' menu are not saved.
                For Each dgvRow As DataGridViewRow In dgvFnoDetail.Rows
                    If dgvRow.IsNewRow Then Continue For
                    cmd = New SqlCommand("insert into OutReDoProduct (OutReDoID,ProductID,Color,Num) values (@ID,@PID,@Color,@Num)", conn, tran)
                    cmd.Parameters.AddWithValue("@ID", OutReDoID)
                    cmd.Parameters.AddWithValue("@PID", Val(dgvRow.Cells("ProductID").Value & ""))
                    cmd.Parameters.AddWithValue("@Color", dgvRow.Cells("牙色").Value & "")
                    cmd.Parameters.AddWithValue("@Num", Val(dgvRow.Cells("数量").Value & ""))
                    cmd.ExecuteNonQuery()
                Next
                tran.Commit()
            End Using
            ' The log is written only after Commit. Any exception skips it.
            SaveBLog("外返分析", intMID, txtFactureNo.Text, IIf(rdbRepair.Checked, "返修", "重做"), "")
            showMSG("外返分析保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmRedoInput", "btnSave_Click", Err.Description)
        End Try
    End Sub

    '打印：本次订单和外返分析按本机设置的外返单格式（set.xml SendPrint/OuterPrint）预览打印
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If intMID <= 0 Then
            MsgBox("请输入本次单号！")
            txtFactureNo.Focus()
            Exit Sub
        End If
        ' The format ID comes from local settings. If Val of it matches no tb_mb row, the preview
        ' never opens.
        If Val(ParFirst("select count(mbid) from tb_mb where mbid=@p0", Val(ReadTheOneXmlNode("SendPrint", "OuterPrint")))) = 0 Then
            MsgBox("未指定打印格式，请在本机设置中进行指定！")
            Exit Sub
        End If
        ' The preview raises pdocYDA.PrintPage to draw the page.
        PrintPreviewDialog1.Document = pdocYDA
        PrintPreviewDialog1.ShowDialog()
    End Sub

    '外返单：订单、产品和牙位，返工类型、原单号、原因、责任部门和责任人，质检建议作外返备注
    Private Sub pdocYDA_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pdocYDA.PrintPage
        Try
            Dim md As New DentalLibrary.PrintOrderModel With {.MID = intMID, .OrderId = txtFactureNo.Text, .Hospital = txtHName.Text, .Doctor = txtDName.Text, .Patient = txtPName.Text, _
                .AcceptDate = txtAcceptDate.Text, .PlanDateTime = txtDeliverDate.Text, .Remark = txtRemark.Text, .Sendman = txtSendMan.Text, .CustomNum = txtCustomNum.Text, .Operators = gUserName}
            For Each dgvRow As DataGridViewRow In dgvFnoDetail.Rows
                If dgvRow.IsNewRow Then Continue For
                ' Tooth positions are gathered for each tooth kind from MDetail, one entry per
                ' order line of this order.
                md.Product.Add(New SydeDex.Product With {.ProductName = dgvRow.Cells("义齿").Value & "", .Pcolor = dgvRow.Cells("牙色").Value & "", .ProNum = dgvRow.Cells("数量").Value & "", _
                    .TPosition = ParamTable("select TPosition from MDetail where MID=@p0 and ToothKind=@p1", intMID, dgvRow.Cells("义齿").Value & "").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString).ToArray()})
            Next
            Dim redo As New DentalLibrary.PrintRedoModel With {.RedoKind = IIf(rdbRepair.Checked, "返修", "重做"), .OldOrder = txtOldNo.Text, .RedoRemark = txtFirstAdvice.Text}
            For Each dgvRow As DataGridViewRow In dgvReson.Rows
                If dgvRow.IsNewRow Then Continue For
                ' Reasons, departments and responsible people are each joined with a trailing
                ' space, one per reason row. For example, two rows give "A B ".
                redo.RedoReason &= dgvRow.Cells("返工原因").Value & " "
                redo.Dept &= dgvRow.Cells("部门_").Value & " "
                redo.Ename &= dgvRow.Cells("责任人").Value & " "
            Next
            ' Millimetres are set as the page unit before the template draws.
            e.Graphics.PageUnit = GraphicsUnit.Millimeter
            ' The format ID is read from settings again here, from the same place btnPrint_Click
            ' checked.
            Call New DentalLibrary.GetFormwork().OrderDirect(New DentalLibrary.GetMBModel With {.Mbid = Val(ReadTheOneXmlNode("SendPrint", "OuterPrint")), .gpi = e.Graphics}, md, redo)
        Catch ex As Exception
            ' Errors while drawing are shown but, unlike the other handlers, not written to the
            ' error log.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
