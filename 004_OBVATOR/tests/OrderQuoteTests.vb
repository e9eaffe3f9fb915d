''' <summary>What order entry (frmInputInfo) stores as the quote of its detail rows, typed and saved as a user does.</summary>
<Collection("OBVATOR")>
Public Class OrderQuoteTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A name of its own, kept apart from OrderEntryTests' customer.
    ''' </summary>
    Private Const Hospital As String = "报价测试诊所"

    ''' <summary>A customer with a doctor and its own price for 报价测试冠: 120, quote 90.</summary>
    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
        ' The constructor runs for each test while the database is shared, so the rows are
        ' inserted only once.
        If fx.Query("select ID from Hospital where Name=@p0", Hospital).Rows.Count > 0 Then Exit Sub
        Dim hid As Integer = fx.Id("insert into Hospital (Name,NameCode,Area,AreaCode,Salesman,IsExist,IsVip) values (@p0,'BJCS','华北','HB','周业务',0,0)", Hospital)
        fx.Query("insert into Doctor (HID,Name) values (@p0,'吴医生')", hid)
        fx.Query("insert into Product (Name,Type,NetCode,Kind,ShortKind,Price,IsInvalid) values ('报价测试冠','BJ01','BJ','固定','B',100,0)")
        ' Price 120 and quote (RPrice) 90 for this customer. The test expects the free order to
        ' store 0, not 90.
        fx.Query("insert into PValue (HID,PName,Price,RPrice) values (@p0,'报价测试冠',120,90)", hid)
    End Sub

    <Fact>
    Public Sub FreeOrder_DetailQuotesZero()
        fx.Main.mnuInputInfo.PerformClick()
        Application.DoEvents()
        Dim frm As frmInputInfo = g_frmInputInfo
        Try
            frm.cboHName.Text = Hospital
            ' Enter on the customer loads its doctors before the doctor is set.
            OrderEntryTests.Key(frm.cboHName, Keys.Enter)
            frm.cboDoctor.Text = "吴医生"
            frm.txtPName.Text = "免费患者"
            frm.ExCbo.Text = "BJ01"
            OrderEntryTests.Key(frm.ExCbo, Keys.Enter)
            ' The saved positions are expected to be 11, 21 and 22.
            frm.txtYSH.Text = "1"
            frm.txtZSH.Text = "12"
            OrderEntryTests.Key(frm.txtZSH, Keys.Enter)
            ' Marks the order free just before saving; the rest is typed as for a normal order.
            frm.chkFree.Checked = True
            Assert.Equal({"保存成功！"}, OrderEntryTests.Save(frm, "OK"))
        Finally
            frm.Close()
        End Try
        ' The row is read after Close and found by its patient name, which only this test uses.
        Dim mid As Object = fx.Query("select ID from Mechanic where PName='免费患者'").Rows(0)(0)
        ' Every detail's RPrice must be 0, listed in position order.
        Assert.Equal({"11:0", "21:0", "22:0"}, fx.Query("select TPosition,RPrice from MDetail where MID=@p0 order by TPosition", mid).Rows.Cast(Of DataRow)().Select(Function(r) r("TPosition") & ":" & CDec(r("RPrice")).ToString("0")).ToArray())
    End Sub
End Class
