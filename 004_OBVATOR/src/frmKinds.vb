' Maintains a two-level category scheme stored in the database: top-level kinds (FirstKind) appear
' as tree nodes, and the second-level kinds (SecondKind) of the selected node appear as grid rows,
' which are linked to products both by name (Product.Kind) and by ID (Product.KindID). Loading
' fills the tree, and selecting a node fills the grid through getRelation. Pressing Enter in the
' text box adds a top-level kind, renaming a node updates it, and finishing an edit in the grid
' renames or creates a second-level kind and updates the matching products. Each node's Tag holds
' its FirstKind ID, and each grid row's SendKindID cell holds its SecondKind ID, which stays empty
' until the row is saved. The shared context menu records the control it was opened from, and the
' delete handler uses that to choose between tree and grid.
Imports System.Windows.Forms

Public Class frmKinds
    ''' <summary>
    ''' Set in cmsDelete_Opening and read in dtsmiDelete_Click to tell whether the delete command
    ''' came from the tree or from the grid.
    ''' </summary>
    Private menuSourceControl As Control

    Private Sub txtFirstKind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFirstKind.KeyDown
    End Sub

    Private Sub txtFirstKind_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFirstKind.KeyUp
        Try
            ' Acts only when Enter is released, and text that is blank after trimming is ignored.
            If Not e.KeyCode = Keys.Enter Then Exit Sub
            If txtFirstKind.Text.Trim = "" Then Exit Sub

            ' If a FirstKind row with the same trimmed name already exists, nothing is inserted
            ' and no node is added. Single quotes are doubled, so A'B becomes 'A''B' inside the
            ' SQL literal.
            If GetFirstRecord("select count(ID) from FirstKind where FirstKindName='" & txtFirstKind.Text.Trim.Replace("'", "''") & "'", 1, 0) > 0 Then
                Exit Sub
            End If

            executeSQL("Insert Into FirstKind (FirstKindName) values('" & txtFirstKind.Text.Trim.Replace("'", "''") & "')")
            Dim tc As New TreeNode
            ' The new ID is read back by name, which the check above keeps unique, and it is
            ' stored in Tag for later queries.
            tc.Tag = GetFirstRecord("select ID from FirstKind where FirstKindName='" & txtFirstKind.Text.Trim.Replace("'", "''") & "'", 1, 0)
            tc.Text = txtFirstKind.Text.Trim
            tvFirstKind.Nodes.Add(tc)

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "txtFirstKind_KeyUp", Err.Description)
        End Try
    End Sub

    Private Sub txtFirstKind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstKind.TextChanged

    End Sub

    Private Sub frmKinds_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmKinds = False

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "frmKinds_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmKinds_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call ReadFirstKind()

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "frmKinds_Load", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' 读取一级分类
    ''' </summary>
    Private Sub ReadFirstKind()
        Dim dtTmp As New DataTable
        Dim i As Integer
        Dim strSQL As String = ""
        Dim tc As New TreeNode

        ' Clears both controls so a reload does not duplicate nodes; the grid is emptied because
        ' no node is selected yet.
        dgvDetail.Rows.Clear()
        tvFirstKind.Nodes.Clear()
        strSQL = "select ID,FirstKindName from FirstKind "
        dtTmp = DataS(strSQL)
        For i = 0 To dtTmp.Rows.Count - 1
            ' A new node is created for each row because a TreeNode that already belongs to a tree
            ' cannot be added again.
            tc = New TreeNode
            tc.Tag = dtTmp.Rows(i).Item("ID")
            tc.Text = dtTmp.Rows(i).Item("FirstKindName")
            tvFirstKind.Nodes.Add(tc)
        Next
    End Sub

    ''' <summary>
    ''' 获得新产品类别
    ''' </summary>
    ''' <param name="FirstKind">一级大类</param>
    ''' <param name="FirstKindID">一级大类ID</param>
    Private Sub getRelation(ByVal FirstKind As String, ByVal FirstKindID As Integer)
        Dim dtTmp As New DataTable
        Dim i As Integer
        Dim strSQL As String = ""

        ' Rebuilds the dropdown choices first: the distinct product Kind texts whose KindID is
        ' null or 0, meaning products not yet linked to any second-level kind.
        CType(dgvDetail.Columns("产品大类"), DataGridViewEx.DataGridViewComboEditBoxColumn).Items.Clear()
        strSQL = "Select distinct Kind from Product Where Isnull(Kindid,0)=0 "
        dtTmp = DataS(strSQL)
        If dtTmp.Rows.Count > 0 Then
            For i = 0 To dtTmp.Rows.Count - 1
                CType(dgvDetail.Columns("产品大类"), DataGridViewEx.DataGridViewComboEditBoxColumn).Items.Add(dtTmp.Rows(i).Item("Kind"))
            Next
        End If

        ' The grid starts empty, so row i of the grid matches data row i. Each Rows.Add also
        ' raises RowsAdded, which prefills 一级大类, and that value is then set again from FirstKind.
        dgvDetail.Rows.Clear()
        strSQL = "select ID,KindName from SecondKind where FirstKindID=" & FirstKindID
        dtTmp = DataS(strSQL)
        For i = 0 To dtTmp.Rows.Count - 1
            dgvDetail.Rows.Add()
            dgvDetail.Rows(i).Cells("一级大类").Value = FirstKind
            dgvDetail.Rows(i).Cells("产品大类").Value = dtTmp.Rows(i).Item("KindName")
            ' This stored ID is what lets dgvDetail_CellEndEdit tell a rename (ID > 0) from a new
            ' kind.
            dgvDetail.Rows(i).Cells("SendKindID").Value = dtTmp.Rows(i).Item("ID")
        Next
    End Sub

    Private Sub tvFirstKind_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFirstKind.AfterSelect
        Try
            If tvFirstKind.SelectedNode Is Nothing Then Exit Sub
            ' Tag carries the FirstKind ID used to filter SecondKind.
            getRelation(tvFirstKind.SelectedNode.Text, tvFirstKind.SelectedNode.Tag)

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "lstFirstKind_SelectedValueChanged", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub

    Private Sub dgvDetail_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellEndEdit
        Try
            ' Only commits in the 产品大类 column are handled; empty or blank values leave the
            ' database untouched.
            If e.ColumnIndex <> dgvDetail.Columns("产品大类").Index Then Exit Sub
            If dgvDetail.CurrentCell.Value Is Nothing Then Exit Sub
            If IsDBNull(dgvDetail.CurrentCell.Value) Then Exit Sub
            If Trim(dgvDetail.CurrentCell.Value) = "" Then Exit Sub

            Dim kindIDs As Integer = 0
            Dim dtTemp As New DataTable
            Dim strSQL As String = ""

            ' Rows the user types in have no SendKindID, so kindIDs stays 0 and the edit becomes
            ' an insert.
            If Not IsNothing(dgvDetail.CurrentRow.Cells("SendKindID").Value) Then
                kindIDs = dgvDetail.CurrentRow.Cells("SendKindID").Value
            End If


            ' The name is looked up across all SecondKind rows, not only those under this
            ' top-level kind. A match with another ID is rejected and the cell is cleared. A match
            ' with the same ID leaves strSQL empty, so nothing runs.
            dtTemp = DataS("Select ID from SecondKind where KindName='" & Trim(dgvDetail.CurrentCell.Value).Replace("'", "''") & "'")
            If dtTemp.Rows.Count > 0 Then
                If dtTemp.Rows(0).Item("ID") <> kindIDs Then
                    MsgBox("该大类已经存在！")
                    dgvDetail.CurrentCell.Value = ""
                    Exit Sub
                End If
            Else
                ' Rename: one batch updates the SecondKind name and rewrites Product.Kind for
                ' every product already linked by KindID.
                If kindIDs > 0 Then '原来有的大类
                    strSQL = " Update SecondKind Set KindName='" & Trim(dgvDetail.CurrentCell.Value).Replace("'", "''") & "' Where ID=" & kindIDs
                    strSQL = strSQL & " Update Product Set Kind='" & Trim(dgvDetail.CurrentCell.Value).Replace("'", "''") & "' Where KindID=" & kindIDs
                Else
                    ' Insert: creates the SecondKind under the selected node, takes its new ID
                    ' from @@identity, and links every product whose Kind text equals the name.
                    ' For example, if typing Bolts creates ID 7, every product with Kind 'Bolts'
                    ' gets KindID 7.
                    strSQL = " Declare @Kindid Int set @KindID=0 " & _
                        "Insert Into SecondKind(KindName,FirstKindID) " & _
                        "values('" & Trim(dgvDetail.CurrentCell.Value).Replace("'", "''") & "'," & tvFirstKind.SelectedNode.Tag & ")"
                    strSQL = strSQL & " set @KindID=@@identity  Update Product Set KindID=@KindID Where Kind='" & Trim(dgvDetail.CurrentCell.Value).Replace("'", "''") & "' "
                End If
            End If
            If strSQL <> "" Then
                executeSQL(strSQL)
                ' After an insert, the new ID is read back by name into SendKindID, so later edits
                ' of this row rename it instead of inserting again.
                If kindIDs = 0 Then
                    dgvDetail.Rows(e.RowIndex).Cells("SendKindID").Value = GetFirstRecord("select ID from SecondKind where KindName='" & Trim(dgvDetail.CurrentCell.Value).Replace("'", "''") & "'", 1, 0)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "dgvDetail_CellEndEdit", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvDetail.RowsAdded
        ' Prefills the top-level name on new grid rows, but only while a node is selected.
        If tvFirstKind.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        dgvDetail.Rows(e.RowIndex).Cells("一级大类").Value = tvFirstKind.SelectedNode.Text
    End Sub

    Private Sub dtsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtsmiDelete.Click
        Try
            Dim strSQL As String

            ' Branches on the type name of the opening control: a TreeView deletes a top-level
            ' kind, and any other control is treated as the grid.
            If menuSourceControl.GetType.Name = "TreeView" Then
                If tvFirstKind.SelectedNode Is Nothing Then Exit Sub

                ' Refuses to delete when any second-level kind under this node has a name equal to
                ' some product's Kind text.
                If GetFirstRecord("select count(ID) from SecondKind  where kindName in (select kind from product) and FirstKindID=" & tvFirstKind.SelectedNode.Tag, 1, 0) > 0 Then
                    MsgBox("该一级大类下的二级大类已经有产品了，不能做删除操作")
                    Exit Sub
                End If

                ' Child SecondKind rows are deleted before their FirstKind row, in a single batch.
                executeSQL("delete from SecondKind where FirstKindID=" & tvFirstKind.SelectedNode.Tag & " delete from FirstKind where ID=" & tvFirstKind.SelectedNode.Tag)
                tvFirstKind.Nodes.Remove(tvFirstKind.SelectedNode)
            Else
                If IsNothing(dgvDetail.CurrentRow) Then Exit Sub
                ' Skips rows whose first cell, by position, is empty.
                If IsNothing(dgvDetail.CurrentRow.Cells(0).Value) Then Exit Sub
                strSQL = ""

                ' Products with this Kind text are unlinked (KindID set to null) before the
                ' SecondKind row is deleted; both steps match by name, not by SendKindID.
                If GetFirstRecord("Select count(ID) from Product Where Kind='" & Convert.ToString(dgvDetail.CurrentRow.Cells("产品大类").Value).Replace("'", "''") & "'", 1, 0) > 0 Then
                    strSQL = "Update Product Set KindID=null Where Kind='" & Convert.ToString(dgvDetail.CurrentRow.Cells("产品大类").Value).Replace("'", "''") & "'"
                End If

                strSQL = strSQL & "delete from SecondKind where KindName='" & Convert.ToString(dgvDetail.CurrentRow.Cells("产品大类").Value).Replace("'", "''") & "'"
                executeSQL(strSQL)

                dgvDetail.Rows.RemoveAt(dgvDetail.CurrentRow.Index)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "dtsmiDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmsDelete_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsDelete.Opening
        Try
            menuSourceControl = cmsDelete.SourceControl
        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "cmsDelete_Opening", Err.Description)
        End Try
    End Sub

    Private Sub lblUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        Try
            ' Relinks every product whose Kind equals a SecondKind name but whose KindID differs,
            ' with null counted as 0, then shows the value UpdateDate returns followed by the
            ' affected-rows text.
            showMSG(UpdateDate("update p set kindID=sk.id from product p join SecondKind sk on p.Kind=sk.KindName and Isnull(p.KindID,0)<>sk.ID ") & "行受影响！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "lblUpdate_Click", Err.Description)
        End Try
    End Sub

    Private Sub tvFirstKind_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvFirstKind.AfterLabelEdit
        Try
            ' Label is Nothing when the user cancels the edit, so nothing changes.
            If IsNothing(e.Label) Then Exit Sub
            If e.Label.Length > 0 Then
                ' The duplicate check leaves out the node's own ID. On a clash the edit is
                ' cancelled and reopened for correction.
                If GetFirstRecord("select count(ID) from FirstKind  where FirstKindName='" & e.Label.Replace("'", "''") & "' and ID<>" & tvFirstKind.SelectedNode.Tag, 1, 0) > 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("类别名已存在。")
                    e.Node.BeginEdit()
                Else
                    ' Accepts the label, saves it, then reloads the grid so its 一级大类 column shows
                    ' the new name.
                    e.Node.EndEdit(False)
                    tvFirstKind.SelectedNode.Text = e.Label
                    executeSQL("Update FirstKind Set FirstKindName='" & e.Label.Replace("'", "''") & "' Where ID =" & tvFirstKind.SelectedNode.Tag)
                    getRelation(e.Label, tvFirstKind.SelectedNode.Tag)
                End If
            Else
                ' An empty name is rejected and the node goes back into edit mode.
                e.CancelEdit = True
                MessageBox.Show("类别名不能为空。")
                e.Node.BeginEdit()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrLogFile("frmKinds", "tvFirstKind_AfterLabelEdit", Err.Description)
        End Try
    End Sub
End Class
