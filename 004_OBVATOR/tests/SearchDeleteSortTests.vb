''' <summary>
''' 统计查询 (frmSearch) opened from the main window's menu: a row deleted through the grid's menu, then a click on
''' a column header sorts the rows that are left.
''' </summary>
<Collection("OBVATOR")>
Public Class SearchDeleteSortTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>A left click on the header cell of a column, as the user gives it.</summary>
    Private Shared Sub ClickHeader(ByVal g As AxMSFlexGridLib.AxMSFlexGrid, ByVal col As Integer)
        Dim x As Integer = Enumerable.Range(0, col).Sum(Function(c) g.get_ColWidth(c) \ 15) + 3
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, 3, 0)
        Raise(g, "OnMouseDown", e)
        Raise(g, "OnMouseUp", e)
    End Sub

    <Fact>
    Public Sub Search_EmployeeDeletedThenHeaderClicked_SortsTheOthers()
        For Each n As String In {"h7A", "h7B", "h7C"}
            fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,'删除部','在职')", n & sfx, n & sfx)
        Next
        fx.Main.mnuSearch.PerformClick()
        Dim f As frmSearch = g_frmSearch
        f.cboSearchClass.Text = "员工查询"
        f.txtOtherName.Text = sfx
        f.btnSearch.PerformClick()
        Dim g As AxMSFlexGridLib.AxMSFlexGrid = f.msgResult
        Dim names As Func(Of String()) = Function() Enumerable.Range(1, g.Rows - 1).Select(Function(r) g.get_TextMatrix(r, 2)).Where(Function(s) s <> "").ToArray()
        Assert.Equal({"h7A" & sfx, "h7B" & sfx, "h7C" & sfx}.OrderBy(Function(s) s, StringComparer.Ordinal), names().OrderBy(Function(s) s, StringComparer.Ordinal))
        Dim gone As String = g.get_TextMatrix(1, 2)
        Using dlg As New Dialogs("Yes")
            g.Row = 1
            f.mnuDel.PerformClick()
            ClickHeader(g, 2)
            Assert.Equal({"您是否要删除该条记录？"}, dlg.Texts)
        End Using
        Dim rest As String() = {"h7A" & sfx, "h7B" & sfx, "h7C" & sfx}.Where(Function(s) s <> gone).ToArray()
        Assert.Equal(rest.OrderBy(Function(s) s, StringComparer.Ordinal), names())
        Assert.Equal(0, fx.Query("select ID from Employ where OtherName=@p0", gone).Rows.Count)
        f.Close()
    End Sub
End Class
