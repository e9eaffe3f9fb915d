''' <summary>
''' A dialog for picking hospitals from a checkable tree, which collects the chosen hospitals' Tag
''' values into lstHID. SetTreeNode fills the left tree, trvHosList, and can filter it by the
''' salesman chosen in cboSalesMan. Checking or unchecking a node passes the new state down to all
''' its descendants, and every leaf under it is then added to or removed from the flat right-hand
''' tree, tvSelectNode. Double-clicking a right-hand entry unchecks its match on the left, and that
''' change removes the entry through the same AfterCheck path. Confirming appends each right-hand
''' Tag to lstHID and closes the form.
''' </summary>
Public Class frmHospitalSelect

    Public lstHID As New ArrayList
    ''' <summary>
    ''' Reentrancy guard: it is 1 while TreeCheck changes Checked on other nodes, so the AfterCheck
    ''' events those changes raise return at once instead of cascading again.
    ''' </summary>
    Private Flage As Integer = 0

    Private Sub frmHospitalSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Empty filter arguments load the full hospital tree; the salesman combo is filled
            ' from distinct employee OtherName values.
            SetTreeNode(Me.trvHosList, "", "")
            ResultToCBO(cboSalesMan, "select Distinct OtherName from employ where  Worked<>'离职' And Dept in(select DName  from newdept where IsExist <>1 and IsSalesMan =1) ", 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 获取节点下的所有节点树
    ''' </summary>
    ''' <param name="Node">要获取的树</param>
    ''' <param name="bool">是添加 or 删除</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getLeafNode(ByVal Node As TreeNode, ByVal bool As Boolean) As TreeNode
        Dim NodeCount As Integer = 0
        Dim tempNode As New TreeNode
        ' Depth-first: the children's return values are discarded, and only childless nodes reach
        ' tvSelectNodeAddOrDelete. For a group holding two hospitals, both hospitals are listed
        ' and the group is not; a node with children returns Nothing.
        For NodeCount = 0 To Node.Nodes.Count - 1
            getLeafNode(Node.Nodes.Item(NodeCount), bool)
        Next
        If Node.Nodes.Count <= 0 Then
            tvSelectNodeAddOrDelete(bool, Node)
            Return Node
        End If
    End Function


    ''' <summary>
    ''' 将待选区添加到已选区
    ''' </summary>
    ''' <param name="bool">是否删除</param>
    ''' <param name="tempNode">结点</param>
    ''' <remarks></remarks>
    Private Sub tvSelectNodeAddOrDelete(ByVal bool As Boolean, ByVal tempNode As TreeNode)
        ' Find matches the Name key, and added nodes use the hospital text and Tag as their Name,
        ' so hospitals with the same text but different Tags get separate entries in the selected list.
        Dim Key As String = tempNode.Text & "|" & Convert.ToString(tempNode.Tag)
        Dim Result() As TreeNode = tvSelectNode.Nodes.Find(Key, True)
        If bool = False Then
            If Result.Length > 0 Then
                ' Only the first match is removed. Adding happens only when no match exists, so
                ' checking the same hospital again creates no duplicate.
                tvSelectNode.Nodes.Remove(Result.GetValue(0))
            End If
        Else
            If Result.Length <= 0 Then
                Dim NewNode As New TreeNode
                NewNode.Text = tempNode.Text
                NewNode.Name = Key
                NewNode.Tag = tempNode.Tag
                tvSelectNode.Nodes.Add(NewNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 父节点 选中时 所有子节点选中
    ''' </summary>
    ''' <param name="Node">要处理的节点</param>
    ''' <param name="Checked">是/否选中</param>
    ''' <remarks></remarks>
    Private Sub TreeCheck(ByVal Node As TreeNode, ByVal Checked As Boolean)
        Dim nIndex As Integer = 0
        ' Leaves set their own state and inner nodes set each child's state recursively.
        ' Unchecking also clears every ancestor, so a parent never stays checked once any
        ' descendant is cleared; checking never marks parents.
        If Node.Nodes.Count > 0 Then
            For nIndex = 0 To Node.Nodes.Count - 1
                Node.Nodes.Item(nIndex).Checked = Checked
                TreeCheck(Node.Nodes.Item(nIndex), Checked)
            Next
        Else
            Node.Checked = Checked
        End If
        If Checked = False Then
            If Node.Parent IsNot Nothing Then
                TreeParentCheck(Node.Parent, Checked)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 所有父节点 选中
    ''' </summary>
    ''' <param name="Node">要处理的节点</param>
    ''' <param name="Checked">是/否选中</param>
    ''' <remarks></remarks>
    Private Sub TreeParentCheck(ByVal Node As TreeNode, ByVal Checked As Boolean)
        Dim nIndex As Integer = 0
        ' This runs only from TreeCheck while Flage is 1, so the AfterCheck events it raises are
        ' ignored.
        Node.Checked = Checked
        If Not IsNothing(Node.Parent) Then
            TreeParentCheck(Node.Parent, Checked)
        End If
    End Sub


    Private Sub trvHosList_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvHosList.AfterCheck
        Try
            If Flage = 1 Then
                Exit Sub
            Else
                Flage = 1
                TreeCheck(e.Node, e.Node.Checked)
                Flage = 0
            End If
            ' This runs once, for the node the user toggled, and syncs its whole subtree. Nested
            ' events have already exited at the guard.
            getLeafNode(e.Node, e.Node.Checked)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub trvHosList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvHosList.AfterSelect

    End Sub

    Private Sub tvSelectNode_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSelectNode.AfterSelect

    End Sub

    Private Sub tvSelectNode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSelectNode.DoubleClick
        Try
            If tvSelectNode.SelectedNode Is Nothing Then Exit Sub
            ' Unchecking the matched node (same text and Tag) raises AfterCheck, which removes the
            ' hospital from the selected list. If nothing matches, the node stays selected.
            Dim DoubleClickNode() As TreeNode = trvHosList.Nodes.Find(tvSelectNode.SelectedNode.Text, True)
            For Each Node As TreeNode In DoubleClickNode
                ' Tags are compared as strings to tell apart hospitals that share the same text.
                If Convert.ToString(Node.Tag) = Convert.ToString(tvSelectNode.SelectedNode.Tag) Then
                    trvHosList.SelectedNode = Node
                    ' Flage is 0 here, so AfterCheck runs fully: it clears the ancestors and
                    ' removes this leaf from the right tree.
                    trvHosList.SelectedNode.Checked = False
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSure.Click
        Try
            Dim i As Integer = 0
            ' lstHID is never cleared, so Tags are appended after any existing contents, in the
            ' order the hospitals were added.
            For i = 0 To Me.tvSelectNode.Nodes.Count - 1
                lstHID.Add(Me.tvSelectNode.Nodes(i).Tag)
            Next
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtHosSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHosSearch.KeyDown
        Try
            If (e.KeyCode = Keys.Enter And txtHosSearch.Text.Trim <> "") Then
                ' This runs only on Enter with non-blank input, but the untrimmed text is what
                ' gets passed.
                getLikeSelectNode(Me.trvHosList, Me.txtHosSearch.Text, 1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboSalesMan_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSalesMan.SelectedIndexChanged
        Try
            ' This rebuilds only the left tree; tvSelectNode keeps the selections made under the
            ' previous filter.
            SetTreeNode(Me.trvHosList, Me.cboSalesMan.Text.Trim, "")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
