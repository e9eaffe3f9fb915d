Partial Public Class frmHospitalSelect
    Inherits System.Windows.Forms.Form

    '查找名称含 strText 的第一个客户并选中；intKind=1 时同时勾选
    Private Sub getLikeSelectNode(ByVal tv As TreeView, ByVal strText As String, ByVal intKind As Integer)
        ' The search text is trimmed, but the not-found message shows it as typed. The tree is
        ' searched depth-first in display order, so the first match in that order is selected.
        Dim node As TreeNode = FindLikeNode(tv.Nodes, strText.Trim)
        If node Is Nothing Then
            MsgBox("没有找到【" & strText & "】！")
            Exit Sub
        End If
        tv.SelectedNode = node
        node.EnsureVisible()
        If intKind = 1 Then node.Checked = True
    End Sub

    Private Function FindLikeNode(ByVal nodes As TreeNodeCollection, ByVal strText As String) As TreeNode
        For Each node As TreeNode In nodes
            ' Only leaf nodes can match. The IndexOf test is a case-sensitive substring check, so
            ' an empty search text matches the first leaf.
            If node.Nodes.Count = 0 AndAlso node.Text.IndexOf(strText) >= 0 Then Return node
            Dim nodeFound As TreeNode = FindLikeNode(node.Nodes, strText)
            If nodeFound IsNot Nothing Then Return nodeFound
        Next
        Return Nothing
    End Function
End Class
