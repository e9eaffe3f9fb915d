''' <summary>
''' 业务量监控 (frmOperationControl, opened by mnuOperationControl) by day: one column per day of the range, each
''' holding that day's teeth and money of the hospital.
''' </summary>
<Collection("OBVATOR")>
Public Class OperationControlDayTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Six hex characters of a new Guid, added to the hospital name and order number, so the row
    ''' lookup below cannot pick up another test's hospital in the shared database.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub OperationControl_DaysFromJanuaryToMarch_FebruaryOrderHasItsColumn()
        ' 15 Feb 2012 lies inside the 20 Jan to 10 Mar range set below, so a day column headed
        ' 02-15 must exist even though the range crosses two month ends.
        Dim hname As String = "跨月医院" & sfx, day As New Date(2012, 2, 15, 10, 0, 0)
        ' The order's Sub of 200 is what both money cells are expected to show, and its accept,
        ' deliver and finish dates all fall on the same day.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,Area,DName,PName,SendMan,AcceptDate,DeliverDate,FinishDate,Finished,NeedSend," &
                                   "TryState,IsCancel,IsFree,IsPersonal,MQuality,Sub) values (@p0,@p1,'地区','医生','患者','业务员',@p2,@p2,@p2,0,0,0,0,0,0,'',200)",
                                   "OM" & sfx, hname, day)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',11,'A2',100)", mid)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',12,'A2',100)", mid)
        fx.Main.mnuOperationControl.PerformClick()
        Dim f As frmOperationControl = g_frmOperationControl
        Try
            f.TabKind.SelectedIndex = 0
            f.cboxStatByCustomer.Text = "医院"
            f.cboHName.Text = hname
            f.rdbDay.Checked = True
            f.dtpStar.Value = New Date(2012, 1, 20)
            f.dtpEnd.Value = New Date(2012, 3, 10)
            f.btnSearch.PerformClick()
            ' The row is found by the hospital in its first cell; appending "" turns a null cell
            ' value into an empty string so the comparison does not throw.
            Dim row As DataGridViewRow = f.dgwDetail.Rows.Cast(Of DataGridViewRow)().First(Function(r) (r.Cells(0).Value & "") = hname)
            Assert.True(f.dgwDetail.Columns.Contains("02-15 数量"))
            ' Each cell is formatted with at most two decimals, so 200.00 compares as "200". With
            ' one order in range, the 02-15 cells equal the totals.
            Assert.Equal({"1", "200", "1", "200"}, {CDec(row.Cells("02-15 数量").Value).ToString("0.##"), CDec(row.Cells("02-15 金额").Value).ToString("0.##"),
                         CDec(row.Cells("数量合计").Value).ToString("0.##"), CDec(row.Cells("金额合计").Value).ToString("0.##")})
        Finally
            ' Closing in Finally keeps a failed assert from leaving the child form open on the
            ' shared main window.
            f.Close()
        End Try
    End Sub
End Class
