''' <summary>frmProductSet: the support products ticked in its tree when two products of different categories share a name.</summary>
<Collection("3C")>
Public Class ProductSupportTests
    Private ReadOnly db As TestDb

    Public Sub New(ByVal db As TestDb)
        Me.db = db
        ' The shared database is reset, so only P1 and P3 have StandardName rows before the two
        ' same-named products are added.
        db.StandardSetUp()
    End Sub

    <Fact>
    Public Sub SameNameInTwoCategories_OnlyTheSupportIsTickedAndSaved()
        ' SCOPE_IDENTITY returns a decimal, which CInt turns into the new Product ID.
        Dim crown As Integer = CInt(db.Query("INSERT INTO Product (Kind,Name) VALUES ('烤瓷','同名件'); SELECT SCOPE_IDENTITY()").Rows(0)(0))
        Dim frame As Integer = CInt(db.Query("INSERT INTO Product (Kind,Name) VALUES ('支架','同名件'); SELECT SCOPE_IDENTITY()").Rows(0)(0))
        Try
            ' Only the product in 支架 is marked as a support. The 烤瓷 product with the same name has
            ' no StandardName row.
            db.Exec("INSERT INTO StandardName (ProductID,StandardName,IsSupport) VALUES (@p0,'同名件',1)", frame)
            Using main As New frmSearch, frm As New frmProductSet, dlg As New Dialogs("OK")
                main.Show()
                frm.Show()
                ' This collects the category of every ticked node named 同名件. Expecting only 支架
                ' shows that ticks follow the product ID, not the name.
                Dim ticked = frm.tvProduct.Nodes.Cast(Of TreeNode)().SelectMany(Function(k) k.Nodes.Cast(Of TreeNode)()).
                    Where(Function(n) n.Text = "同名件" AndAlso n.Checked).Select(Function(n) n.Parent.Text).ToArray()
                Assert.Equal({"支架"}, ticked)
                frm.btnSave.PerformClick()
                Assert.Equal({"设置保存成功！"}, dlg.Texts)
            End Using
            Assert.Equal({frame}, db.Query("SELECT ProductID FROM StandardName WHERE IsSupport=1 AND ProductID IN (@p0,@p1)", crown, frame).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToArray())
        Finally
            ' The extra rows are removed even when an assertion fails, so later tests in the
            ' shared database see only the standard products. StandardName rows go before Product
            ' rows.
            db.Exec("DELETE FROM StandardName WHERE ProductID IN (@p0,@p1)", crown, frame)
            db.Exec("DELETE FROM Product WHERE ID IN (@p0,@p1)", crown, frame)
        End Try
    End Sub
End Class
