''' <summary>
''' 返工订单统计 (frmReProS), opened from the main window's menu: a redo charged to two departments is two grid rows,
''' and each of them shows the redo's teeth, their count and its reason.
''' </summary>
<Collection("OBVATOR")>
Public Class InnerRedoListTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub ReProS_RedoOfTwoDepartments_EachRowShowsTheTeethAndReason()
        ' The search below is narrowed to this single day, so only this test's redo can fall
        ' within the range.
        Dim day As Date = Today.AddDays(-113)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,IsCancel) values (@p0,'返工医院','医生','患者',@p1,@p1,0,0)", "RT1" & sfx, day)
        Dim rid As Integer = fx.Id("insert into InternalRedo (OrderID,RedoContent,RedoTime) values (@p0,'返修',@p1)", mid, day.AddHours(9))
        ' Two redo teeth, 11 and 12, which the grid shows joined as "11,12".
        For Each pos As Integer In {11, 12}
            fx.Query("insert into InternalRedoProduct (InternalRedoID,OrderDetailID,TeethName,TeethPosition) values (@p0,@p1,'烤瓷冠',@p2)", rid, mid, pos)
        Next
        ' Each department gets its own detail row and its own reason row. The expectation is one
        ' grid row per department, each with TeethCount 2.
        For Each dept As String In {"车瓷", "上瓷"}
            fx.Query("insert into InternalRedoDetail (InternalRedoID,ProcessName,DepartmentName,EmployeeName,ProcessCount,TeethCount,TeethName,Up,Down,UpOrDown,IsRedo) " &
                     "values (@p0,@p1,@p1,@p2,1,2,'烤瓷冠',0,0,3,0)", rid, dept & sfx, "技师" & sfx)
            fx.Query("insert into InternalRedoReason (InternalRedoID,ReasonID,Reason,DepartmentName,ReasonPerson) values (@p0,0,'崩瓷',@p1,@p2)", rid, dept & sfx, "技师" & sfx)
        Next

        fx.Main.mnuInterOuterRedoSearch.PerformClick()
        Dim f As frmReProS = g_frmReProS
        f.radDates.Checked = True
        f.dtpStart.Value = day
        f.dtpEnd.Value = day
        f.radDept.Checked = True
        f.radAll.Checked = True
        f.cmdSearch.PerformClick()
        ' Rows are picked by the order number in column 4. Columns 1, 7, 10 and 11 are joined and
        ' then sorted, so the comparison does not depend on grid order.
        Dim rows As String() = Enumerable.Range(1, f.msgResult.Rows - 1).Where(Function(r) f.msgResult.TextMatrix(r, 4) = "RT1" & sfx).
            Select(Function(r) String.Join(" ", {1, 7, 10, 11}.Select(Function(c) f.msgResult.TextMatrix(r, c).Trim()))).OrderBy(Function(s) s).ToArray()
        f.Close()
        ' This menu item also opens the outer-redo window, so that window is closed as well.
        g_frmBackReason.Close()                '同一菜单项也打开了外返统计
        Assert.Equal({"上瓷" & sfx & " 2 11,12 崩瓷", "车瓷" & sfx & " 2 11,12 崩瓷"}, rows)
    End Sub
End Class
