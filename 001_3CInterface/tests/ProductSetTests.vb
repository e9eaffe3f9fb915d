''' <summary>frmProductSet: which products are exported under which standard name, and which are supports.</summary>
<Collection("3C")>
Public Class ProductSetTests
    Private ReadOnly db As TestDb

    Public Sub New(ByVal db As TestDb)
        Me.db = db
        ' All tests in the "3C" collection share one TestDb, so StandardName is reset to the
        ' fixture's two rows before each test.
        db.StandardSetUp()
    End Sub

    Private Shared Function Node(ByVal tree As TreeView, ByVal name As String) As TreeNode
        ' Only the second tree level (category, then product) is searched. First throws if the
        ' name is not under any category.
        Return tree.Nodes.Cast(Of TreeNode)().SelectMany(Function(k) k.Nodes.Cast(Of TreeNode)()).First(Function(n) n.Text = name)
    End Function

    Private Shared Function Sorted(ByVal ParamArray names() As String) As String()
        ' Ordinal sorting makes the comparisons independent of the order of the tree nodes.
        Return names.OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub SavedSetUp_IsStoredAndReadBack()
        '产品设置 is opened from the main window, which connects to the database at its start.
        Using main As New frmSearch, frm As New frmProductSet, dlg As New Dialogs("OK")
            main.Show()
            frm.Show()
            Assert.Equal(Sorted("烤瓷", "支架"), Sorted(frm.tvPList.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()))
            Assert.Equal("钴铬合金烤瓷牙", frm.dgwList.Rows(0).Cells(2).Value)
            Assert.True(Node(frm.tvProduct, "钛支架").Checked)

            Dim p2 As TreeNode = Node(frm.tvPList, "全瓷冠")
            ' The same node is double-clicked twice. The row count of 3 and the single 全瓷冠 row
            ' saved below show what a repeated pick adds.
            Dialogs.Raise(frm, "tvPList_NodeMouseDoubleClick", frm.tvPList, New TreeNodeMouseClickEventArgs(p2, MouseButtons.Left, 2, 0, 0))
            Dialogs.Raise(frm, "tvPList_NodeMouseDoubleClick", frm.tvPList, New TreeNodeMouseClickEventArgs(p2, MouseButtons.Left, 2, 0, 0))
            Assert.Equal(3, frm.dgwList.Rows.Count)
            Assert.Equal({"烤瓷", "全瓷冠"}, {frm.dgwList.Rows(1).Cells(0).Value, frm.dgwList.Rows(1).Cells(1).Value})
            ' The value is padded with spaces. The saved value, 氧化锆全瓷冠, has none, so the form
            ' trims what it saves.
            frm.dgwList.Rows(1).Cells(2).Value = " 氧化锆全瓷冠 "
            ' This is a column-3 click on row 0, the 钴铬合金烤瓷牙 row from StandardSetUp. P1 is absent
            ' from the saved rows, so the click removes that product.
            Dialogs.Raise(frm, "dgwList_CellContentClick", frm.dgwList, New DataGridViewCellEventArgs(3, 0))
            ' Ticking 钴铬支架 saves P4 as a support with an empty standard name, next to the existing
            ' support P3.
            Node(frm.tvProduct, "钴铬支架").Checked = True
            frm.btnSave.PerformClick()
            Assert.Equal({"设置保存成功！"}, dlg.Texts)
        End Using
        ' Ordering by IsSupport, then ProductID, gives a fixed order for the expected rows.
        Dim saved As DataTable = db.Query("select ProductID,StandardName,IsSupport from StandardName order by IsSupport,ProductID")
        Assert.Equal({db.P2 & "|氧化锆全瓷冠|0", db.P3 & "||1", db.P4 & "||1"},
                     saved.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToArray())

        Using frm As New frmProductSet
            frm.Show()
            Assert.Equal(2, frm.dgwList.Rows.Count)
            ' On reopening, column 4 shows the ProductID of the saved row.
            Assert.Equal({"全瓷冠", "氧化锆全瓷冠", db.P2.ToString()}, {1, 2, 4}.Select(Function(c) frm.dgwList.Rows(0).Cells(c).Value.ToString()).ToArray())
            Assert.Equal(Sorted("钛支架", "钴铬支架"), Sorted(Node(frm.tvProduct, "钛支架").Parent.Nodes.Cast(Of TreeNode)().Where(Function(n) n.Checked).Select(Function(n) n.Text).ToArray()))
        End Using
    End Sub
End Class
