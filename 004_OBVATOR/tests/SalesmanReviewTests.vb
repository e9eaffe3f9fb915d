''' <summary>
''' 统计查询 → 业务员考核 (frmSearch) opened from the main window's menu: the month summary counts each salesman's
''' orders per quality grade (SystemSet MQuality) on the salesman's own row, with the total in the last column.
''' </summary>
<Collection("OBVATOR")>
Public Class SalesmanReviewTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub SalesmanReview_MonthSummary_CountsEachSalesmanOnItsOwnRow()
        Dim day As Date = #5/14/2018#, good As String = "优" & sfx, fair As String = "良" & sfx
        Dim a As String = "SA" & sfx, b As String = "SB" & sfx
        ' Two grade values, each in its own MQuality row, which become column headers of the
        ' summary.
        fx.Query("insert into SystemSet (Kind,Value1) values ('MQuality',@p0) insert into SystemSet (Kind,Value1) values ('MQuality',@p1)", good, fair)
        Try
            ' Salesman a gets two 优 orders and one 良, salesman b one 良, all in the same area on
            ' the same day.
            For Each o As String() In {New String() {a, good}, New String() {a, good}, New String() {a, fair}, New String() {b, fair}}
                fx.Query("insert into Mechanic (FactureNo,HName,Area,SendMan,AcceptDate,MQuality,Finished,IsCancel) values (@p0,'考核医院',@p1,@p2,@p3,@p4,0,0)",
                         "KH" & sfx, "考核区" & sfx, o(0), day.AddHours(10), o(1))
            Next
            fx.Main.mnuSearch.PerformClick()
            Dim f As frmSearch = g_frmSearch
            f.cboSearchClass.Text = "业务员考核"
            f.cboItem.Text = "每月报"
            f.radDate.Checked = True
            f.dtpDate.Value = day
            f.btnSearch.PerformClick()
            Dim g As AxMSFlexGridLib.AxMSFlexGrid = f.msgResult
            ' Finds a column by its header text in row 0; First throws if the header is absent.
            Dim col As Func(Of String, Integer) = Function(h) Enumerable.Range(0, g.Cols).First(Function(c) g.get_TextMatrix(0, c) = h)
            ' Each data row is read as name, area, the two grade counts and the last column.
            Dim rows As String() = Enumerable.Range(1, g.Rows - 1).
                Select(Function(r) String.Join(" ", {1, 2, col(good), col(fair), g.Cols - 1}.Select(Function(c) g.get_TextMatrix(r, c)))).ToArray()
            Assert.Equal("合计", g.get_TextMatrix(0, g.Cols - 1))
            ' b has no 优 order, so that cell is empty and leaves two spaces; a's total is 2 + 1 =
            ' 3.
            Assert.Equal({a & " 考核区" & sfx & " 2 1 3", b & " 考核区" & sfx & "  1 1"}, rows)
            f.Close()
        Finally
            ' Removes every MQuality row, not only the two added here.
            fx.Query("delete from SystemSet where Kind='MQuality'")
        End Try
    End Sub
End Class
