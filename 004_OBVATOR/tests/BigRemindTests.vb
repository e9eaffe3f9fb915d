''' <summary>
''' 大事提醒 (frmBigRemind) opened from the main window: reminders added on its 设置 tab, the birthday reminders it makes
''' when its 提醒 tab is shown, read back from its list and the database.
''' </summary>
<Collection("OBVATOR")>
Public Class BigRemindTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub BirthdayToday_AfterAReminderAddedForToday_IsReminded()
        ' The existing EBRemind rows are kept here and written back in Finally, so the setting
        ' this test forces does not leak into other tests.
        Dim saved As DataTable = fx.Query("select Value1,Value2 from SystemSet where Kind='EBRemind'")
        ' One batch deletes every EBRemind row, then inserts a single row with Value1 '1' and
        ' Value2 '0'.
        fx.Query("delete from SystemSet where Kind='EBRemind' insert into SystemSet (Kind,Value1,Value2) values ('EBRemind','1','0')")
        Try
            ' An open instance is closed first, so the form read below is the one this menu click
            ' opens.
            If blnBigRemind Then g_frmBigRemind.Close()
            Using dlg As New Dialogs("OK")
                fx.Main.mnuBigRemind.PerformClick()
                Dim frm As frmBigRemind = g_frmBigRemind
                '设置：今天的提醒（日期选择框停在今天零点）
                frm.TCRemind.SelectedIndex = 1
                frm.dtpStart.Value = Today
                frm.txtRemindContent.Text = "盘点" & sfx
                frm.cmdAdd.PerformClick()
                '今天过生日的在职员工
                fx.Query("insert into Employ (Name,OtherName,Dept,Worked,Birth) values (@p0,@p1,'生日部','在职',@p2)", "B" & sfx, "寿星" & sfx, Today.AddYears(-28))
                ' Going back to tab 0 fills lstRemind. Both entries are matched by how they end,
                ' so any date prefix in front of "：" does not affect the check.
                frm.TCRemind.SelectedIndex = 0
                Dim items As String() = frm.lstRemind.Items.Cast(Of String)().ToArray()
                Assert.Contains(items, Function(s) s.EndsWith("：盘点" & sfx))
                Assert.Contains(items, Function(s) s.EndsWith("：员工：寿星" & sfx & "过生日"))
                frm.Close()
                Assert.Empty(dlg.Texts)
            End Using
            ' The reminder is stored once, and its IsRemind is still 0 after the form has been
            ' closed.
            Assert.Equal(1, fx.Query("select ID from BigRemind where Content=@p0 and IsRemind=0", "盘点" & sfx).Rows.Count)
        Finally
            fx.Query("delete from SystemSet where Kind='EBRemind'")
            For Each dr As DataRow In saved.Rows
                fx.Query("insert into SystemSet (Kind,Value1,Value2) values ('EBRemind',@p0,@p1)", dr(0), dr(1))
            Next
        End Try
    End Sub
End Class
