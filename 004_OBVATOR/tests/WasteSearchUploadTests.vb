''' <summary>
''' 上报汇总 (frmWasteSearch) opened from the main window: a scrap record of the end day's last minute searched; a staff
''' upload (企业人员) refused as a second one of its period, the earlier one taken out and the upload saved again; a
''' saved staff upload of two duties opened again by a double click.
''' </summary>
<Collection("OBVATOR")>
Public Class WasteSearchUploadTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A per-instance six-character suffix that keeps this test's names and duties apart from other
    ''' rows.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Opens 上报汇总 and chooses a kind by its index; any message that choosing the kind shows is
    ''' answered inside the Dialogs scope.
    ''' </summary>
    Private Function OpenKind(ByVal kind As Integer) As frmWasteSearch
        fx.Main.mnuWasteSearch.PerformClick()
        Dim f As frmWasteSearch = g_frmWasteSearch
        Using New Dialogs()
            f.cbokind.SelectedIndex = kind
        End Using
        Return f
    End Function

    <Fact>
    Public Sub ScrapOfTheEndDaysLastMinute_IsListed()
        Dim day As Date = Today.AddDays(-150)
        ' 86370 seconds after midnight is 23:59:30, so the record lies in the end day's last
        ' minute.
        Dim wid As Integer = fx.Id("insert into WasteSteel (InputDate,DealPerson,SupervisePerson,ISUpLoad) values (@p0,'h1','h1',0)", day.AddSeconds(86370))
        fx.Query("insert into WasteSteelDetail (WID,Name,Amount,Reason,DealMethod,Remark) values (@p0,'h1废钢',2,@p1,'回收','')", wid, "切削" & sfx)
        Dim f As frmWasteSearch = OpenKind(2)
        f.dtpStartDate.Value = day
        f.DtpEndDate.Value = day
        f.cmdSearch.PerformClick()
        ' Column 2 of each data row, from 1 to Rows-1, is searched for the reason.
        Assert.Contains("切削" & sfx, Enumerable.Range(1, f.msgResult.Rows - 1).Select(Function(r) f.msgResult.TextMatrix(r, 2)))
        f.Close()
    End Sub

    <Fact>
    Public Sub StaffUploadRefused_EarlierOneTakenOut_IsSavedOnTheNextClick()
        Dim day As Date = Today.AddDays(-300)
        ' Declares the duty as one that is uploaded.
        fx.Query("insert into SystemSet (Kind,Value1) values ('UpDutyInfo',@p0)", "质检" & sfx)
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p0,'h1部','在职')", "王" & sfx)
        fx.Query("insert into Duty (EID,DutyName) values (@p0,@p1)", eid, "质检" & sfx)
        ' An earlier staff upload (type 3) at 10:00 of the same day makes the first save a
        ' duplicate for its period.
        fx.Query("insert into UpLoadMain (UpLoadType,UpLoadPerson,UpLoadTime) values (3,'h1',@p0)", day.AddHours(10))
        Dim f As frmWasteSearch = OpenKind(3)
        f.dtpStartDate.Value = day
        f.DtpEndDate.Value = day
        f.cmdSearch.PerformClick()
        Using dlg As New Dialogs("OK", "Yes", "OK")
            f.cmdSave.PerformClick()
            Assert.Contains("此段时间内已经保存过企业人员信息，保存失败！", dlg.Texts)
        End Using
        Using New Dialogs("Yes", "OK")
            f.msgUpLoad.Row = 1
            ' With row 1 picked, MenuItem2 takes out the earlier upload; its confirmation is
            ' answered Yes and then OK.
            f.MenuItem2.PerformClick()
        End Using
        Using dlg As New Dialogs("OK", "Yes", "OK")
            f.cmdSave.PerformClick()
            Assert.Contains("保存成功。", dlg.Texts)
        End Using
        f.Close()
        ' The second save stored the employee exactly once.
        Assert.Equal(1, fx.Query("select ID from UpLoadEmploy where Person=@p0", "王" & sfx).Rows.Count)
    End Sub

    <Fact>
    Public Sub SavedStaffUploadOfTwoDuties_OpensEachPersonInItsDutyColumn()
        Dim duties() As String = {"甲职" & sfx, "乙职" & sfx}
        For Each d As String In duties
            fx.Query("insert into SystemSet (Kind,Value1) values ('UpDutyInfo',@p0)", d)
        Next
        Dim uid As Integer = fx.Id("insert into UpLoadMain (UpLoadType,UpLoadPerson,UpLoadTime) values (3,'h1',@p0)", Today.AddDays(-200))
        For Each p As String In {"A1", "A2", "B1", "B2"}             'as the save writes them: duty by duty, row by row
            fx.Query("insert into UpLoadEmploy (UID,HappenDate,DutyName,Person,Remark) values (@p0,@p1,@p2,@p3,'')", uid, Today.AddDays(-200), duties(If(p(0) = "A"c, 0, 1)), p & sfx)
        Next
        Dim f As frmWasteSearch = OpenKind(3)
        Using dlg As New Dialogs()
            f.msgUpLoad.Row = 1
            ' The double click on row 1 opens the saved upload into msgResult without showing any
            ' message.
            Raise(f.msgUpLoad, "OnDoubleClick", EventArgs.Empty)
            Assert.Empty(dlg.Texts)
        End Using
        ' For duty d, finds the column from 2 to Cols-2 whose header equals d (with Cols = 5,
        ' columns 2 and 3) and returns the non-empty cells of rows 1 to Rows-2, so the last row is
        ' left out.
        Dim shown As Func(Of String, String()) = Function(d) Enumerable.Range(1, f.msgResult.Rows - 2).
            Select(Function(r) f.msgResult.TextMatrix(r, Enumerable.Range(2, f.msgResult.Cols - 3).First(Function(c) f.msgResult.TextMatrix(0, c) = d))).Where(Function(s) s <> "").ToArray()
        ' Each person is shown in the column of their own duty, in the order they were saved.
        Assert.Equal({"A1" & sfx, "A2" & sfx}, shown(duties(0)))
        Assert.Equal({"B1" & sfx, "B2" & sfx}, shown(duties(1)))
        f.Close()
    End Sub
End Class
