Partial Public Class frmBackReDoInfo
    Inherits System.Windows.Forms.Form

    '加入列表（不重复）
    Private Sub addToListBox(ByVal strItem As String, ByVal lst As ListBox)
        ' Text is trimmed before the check and the add, so " A" and "A" count as one item.
        If strItem.Trim = "" Then Exit Sub
        If Not lst.Items.Contains(strItem.Trim) Then lst.Items.Add(strItem.Trim)
    End Sub

    '加入原因列表（不重复），Tag 为原因ID
    Private Sub addToListView(ByVal strItem As String, ByVal objID As Object, ByVal lv As ListView)
        If strItem.Trim = "" Then Exit Sub
        For Each item As ListViewItem In lv.Items
            ' Untrimmed text is compared here, unlike the list box version.
            If item.Text = strItem Then Exit Sub
        Next
        Dim newItem As New ListViewItem(strItem)
        ' A non-numeric ID is stored in Tag as 0.
        newItem.Tag = IIf(IsNumeric(objID), objID, 0)
        lv.Items.Add(newItem)
    End Sub
End Class
