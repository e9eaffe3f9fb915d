Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' Order entry (frmInputInfo) and web orders taken over (frmTranOrders), driven as a user does from the
''' main window: keys raised on the real controls, buttons clicked, message boxes answered, then the database read.
''' </summary>
<Collection("OBVATOR")>
Public Class OrderEntryTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A fixed name; the constructor checks for it so its rows are made only once per database.
    ''' </summary>
    Private Const Hospital As String = "测试口腔医院"

    ''' <summary>A customer with a doctor and its own price for 烤瓷冠 (120, list price 100); 全口义齿 at list price 300.</summary>
    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
        ' xUnit makes a new instance for each test while the database is shared, so only the first
        ' constructor inserts the customer, doctor, products and price.
        If fx.Query("select ID from Hospital where Name=@p0", Hospital).Rows.Count > 0 Then Exit Sub
        fx.Query("insert into Hospital (Name,NameCode,Area,AreaCode,Salesman,IsExist,IsVip) values (@p0,'CSKQ','华东','HD','李业务',0,0)", Hospital)
        Dim hid As Integer = CInt(fx.Query("select ID from Hospital where Name=@p0", Hospital).Rows(0)(0))
        fx.Query("insert into Doctor (HID,Name) values (@p0,'张医生')", hid)
        ' 烤瓷冠 has Type KC01, used to pick it in TypeOrder, and NetCode KC, used by the web order
        ' test. Its list price is 100.
        fx.Query("insert into Product (Name,Type,NetCode,Kind,ShortKind,Price,IsInvalid) values ('烤瓷冠','KC01','KC','固定','K',100,0)")
        fx.Query("insert into Product (Name,Type,NetCode,Kind,ShortKind,Price,IsInvalid) values ('全口义齿','QK01','QK','活动','W',300,0)")
        ' The customer's own price: 120 replaces the list price 100 on saved 烤瓷冠 details.
        fx.Query("insert into PValue (HID,PName,Price,RPrice) values (@p0,'烤瓷冠',120,90)", hid)
    End Sub

    ''' <summary>
    ''' Invokes the protected OnKeyUp so the control's KeyUp handlers run as if k were pressed.
    ''' OrderQuoteTests uses it too.
    ''' </summary>
    Friend Shared Sub Key(ByVal ctl As Control, ByVal k As Keys)
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {New KeyEventArgs(k)})
    End Sub

    ''' <summary>Pumps the message loop until the form's save guard (tmrTest) has run out.</summary>
    Private Shared Sub Pump(ByVal frm As frmInputInfo)
        ' At most 50 rounds about 20 ms apart, roughly one second. It returns early once tmrTest
        ' stops and does not fail if it never does.
        For i As Integer = 1 To 50
            Application.DoEvents()
            If Not frm.tmrTest.Enabled Then Exit Sub
            Threading.Thread.Sleep(20)
        Next
    End Sub

    Private Function OpenInputInfo() As frmInputInfo
        fx.Main.mnuInputInfo.PerformClick()
        Application.DoEvents()
        Return g_frmInputInfo
    End Function

    ''' <summary>Types an order: customer (Enter loads its doctors), doctor, patient, 烤瓷冠 by its code at 11, 21, 22 in A2, 全口义齿 (the colour stays A2) on the upper jaw.</summary>
    Private Shared Sub TypeOrder(ByVal frm As frmInputInfo, ByVal patient As String)
        frm.cboHName.Text = Hospital
        ' Enter on the customer loads its doctors and fills area and salesman, which the first
        ' test checks.
        Key(frm.cboHName, Keys.Enter)
        frm.cboDoctor.Text = "张医生"
        frm.txtPName.Text = patient
        ' The product is picked by its Type code. Enter adds it as the current detail.
        frm.ExCbo.Text = "KC01"
        Key(frm.ExCbo, Keys.Enter)
        ' The test expects these two boxes to give positions 11, 21 and 22 in the saved details.
        frm.txtYSH.Text = "1"
        frm.txtZSH.Text = "12"
        Key(frm.txtZSH, Keys.Enter)
        frm.cboColor.Text = "A2"
        Key(frm.cboColor, Keys.Enter)
        frm.ExCbo.Text = "全口义齿"
        Key(frm.ExCbo, Keys.Enter)
        ' The upper-jaw box is saved as position 50 for 全口义齿, as the first test's details show.
        frm.chkUp.Checked = True
    End Sub

    ''' <summary>
    ''' Answers each message box in turn from answers and returns every text shown, including any
    ''' shown while Pump waits for the save guard.
    ''' </summary>
    Friend Shared Function Save(ByVal frm As frmInputInfo, ByVal ParamArray answers() As String) As List(Of String)
        Using dlg As New Dialogs(answers)
            frm.cmdSave.PerformClick()
            Pump(frm)
            Return dlg.Texts
        End Using
    End Function

    ''' <summary>
    ''' Rows become ToothKind:TPosition:Color:Price with the price shown without decimals, then are
    ''' sorted ordinally so asserts do not depend on row order.
    ''' </summary>
    Private Function Details(ByVal mid As Object) As String()
        Return fx.Query("select ToothKind,TPosition,Isnull(Color,'') Color,Price from MDetail where MID=@p0", mid).Rows.Cast(Of DataRow)() _
            .Select(Function(r) CStr(r("ToothKind") & ":" & r("TPosition") & ":" & r("Color") & ":" & CDec(r("Price")).ToString("0"))).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' Only Rows(0) is taken, so the patient name must be unique to the test.
    ''' </summary>
    Private Function NewOrder(ByVal frm As frmInputInfo, ByVal patient As String) As DataRow
        TypeOrder(frm, patient)
        Assert.Equal({"保存成功！"}, Save(frm, "OK"))
        Return fx.Query("select * from Mechanic where PName=@p0", patient).Rows(0)
    End Function

    <Fact>
    Public Sub NewOrder_TwoProducts_SavedWithNumberPositionsAndPrices()
        Dim frm As frmInputInfo = OpenInputInfo()
        Try
            TypeOrder(frm, "王小明")
            Assert.Equal("华东", frm.txtArea.Text)
            Assert.Equal("李业务", frm.txtSalesMan.Text)
            ' 660 = 3 × 120 (烤瓷冠 at the customer price) + 300 (全口义齿 at list price).
            Assert.Equal("660", frm.txtSub.Text)
            Assert.Equal({"保存成功！"}, Save(frm, "OK"))

            Dim m As DataTable = fx.Query("select * from Mechanic where PName=@p0", "王小明")
            Assert.Equal(1, m.Rows.Count)
            ' The number is today's yyMMdd followed by three digits.
            Assert.Matches("^" & Now.ToString("yyMMdd") & "\d{3}$", m.Rows(0)("FactureNo").ToString())
            ' The stored SendTime is expected to have the year 9990 both after a new save and
            ' after a change.
            Assert.Equal({Hospital, "张医生", "华东", "0", "9990"}, {m.Rows(0)("HName"), m.Rows(0)("DName"), m.Rows(0)("Area"), m.Rows(0)("Finished").ToString(), CDate(m.Rows(0)("SendTime")).Year.ToString()})
            Assert.Equal(660D, CDec(m.Rows(0)("Sub")))
            Assert.Equal({"全口义齿:50:A2:300", "烤瓷冠:11:A2:120", "烤瓷冠:21:A2:120", "烤瓷冠:22:A2:120"}, Details(m.Rows(0)("ID")))
            Assert.Equal(1, fx.Query("select ID from BookingInLog where MID=@p0 and WorkContent='保存'", m.Rows(0)("ID")).Rows.Count)
            ' After a successful save the form clears its number and customer.
            Assert.Equal("", frm.txtID.Text)
            Assert.Equal("", frm.cboHName.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OpenedAgain_Changed_PositionAddedAndPatientRenamed()
        Dim frm As frmInputInfo = OpenInputInfo()
        Try
            Dim fno As String = NewOrder(frm, "李四")("FactureNo").ToString()
            frm.txtID.Text = fno
            ' Enter on the order number loads the saved order back into the form.
            Key(frm.txtID, Keys.Enter)
            Assert.Equal({Hospital, "张医生", "李四", "660"}, {frm.cboHName.Text, frm.cboDoctor.Text, frm.txtPName.Text, frm.txtSub.Text})

            frm.txtPName.Text = "李四民"
            frm.ExCbo.Text = "烤瓷冠"
            Key(frm.ExCbo, Keys.Enter)
            ' Adding 烤瓷冠 again refills position and colour from the earlier 烤瓷冠 entry.
            Assert.Equal({"1", "12", "A2"}, {frm.txtYSH.Text, frm.txtZSH.Text, frm.cboColor.Text})
            frm.txtYSH.Text = "21"
            Key(frm.txtYSH, Keys.Enter)
            ' Saving under an existing number asks first, so Yes confirms and OK closes the
            ' success box. Sub goes from 660 to 780, one more tooth at 120, and position 12 is
            ' added.
            Assert.Equal({"当前制作单号已经存在，是否要修改？", "保存成功！"}, Save(frm, "Yes", "OK"))

            Dim m As DataTable = fx.Query("select * from Mechanic where FactureNo=@p0", fno)
            Assert.Equal("李四民", m.Rows(0)("PName"))
            Assert.Equal(780D, CDec(m.Rows(0)("Sub")))
            Assert.Equal(9990, CDate(m.Rows(0)("SendTime")).Year)
            Assert.Equal({"全口义齿:50:A2:300", "烤瓷冠:11:A2:120", "烤瓷冠:12:A2:120", "烤瓷冠:21:A2:120", "烤瓷冠:22:A2:120"}, Details(m.Rows(0)("ID")))
            Assert.Equal(1, fx.Query("select ID from BookingInLog where MID=@p0 and WorkContent='修改'", m.Rows(0)("ID")).Rows.Count)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OpenedAgain_Deleted_OrderAndDetailsGone()
        Dim frm As frmInputInfo = OpenInputInfo()
        Try
            Dim order As DataRow = NewOrder(frm, "王五")
            frm.txtID.Text = order("FactureNo").ToString()
            Key(frm.txtID, Keys.Enter)
            ' The delete asks for confirmation with the order number in brackets. Yes is followed
            ' by OK on the success box.
            Using dlg As New Dialogs("Yes", "OK")
                frm.cmdDel.PerformClick()
                Assert.Equal({"确定要删除制作单号为【" & order("FactureNo").ToString() & "】的订单吗？", "订单删除成功！"}, dlg.Texts)
            End Using
            Assert.Equal(0, fx.Query("select ID from Mechanic where ID=@p0", order("ID")).Rows.Count)
            Assert.Empty(Details(order("ID")))
            Assert.Equal("", frm.txtPName.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Save_WithoutCustomerOrWithoutProduct_Refused()
        Dim frm As frmInputInfo = OpenInputInfo()
        Try
            ' The count of all orders before the refused saves must be unchanged at the end.
            Dim count As Integer = fx.Query("select ID from Mechanic").Rows.Count
            frm.txtPName.Text = "赵六"
            Assert.Equal({"请输入医院名称！"}, Save(frm, "OK"))
            frm.cboHName.Text = Hospital
            Key(frm.cboHName, Keys.Enter)
            Assert.Equal({"请输入明细！"}, Save(frm, "OK"))
            frm.ExCbo.Text = "烤瓷冠"
            Key(frm.ExCbo, Keys.Enter)
            ' A product with no positions still counts as no details.
            Assert.Equal({"请输入明细！"}, Save(frm, "OK"))
            Assert.Equal(count, fx.Query("select ID from Mechanic").Rows.Count)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PatientCardNumber_Enter_LooksUpPatientInHis()
        Dim frm As frmInputInfo = OpenInputInfo()
        Try
            frm.txtPnameNo.Text = "C88001"
            ' ChrW(13) is Enter, sent through the protected OnKeyPress. The lookup fills name, age
            ' and sex.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.txtPnameNo, New Object() {New KeyPressEventArgs(ChrW(13))})
            Assert.Equal({"张明", "42", "男"}, {frm.txtPName.Text, frm.txtAge.Text, frm.cboSex.Text})
        Finally
            ' ToArray copies the list first, because closing a form changes Application.OpenForms
            ' during the loop.
            For Each f As Form In Application.OpenForms.OfType(Of QueryInterface.FrmQueryInterface)().ToArray()
                f.Close()
            Next
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WebOrder_TakenOver_BecomesOrderWithItsTeeth()
        fx.Query("insert into TryMechanic (FactureNo,HName,Area,DName,PName,PSex,AcceptDate,DeliverDate,Remark) values ('W0001',@p0,'华东','张医生','网络患者','女',getdate(),getdate()+5,'网络')", Hospital)
        ' max(ID) takes the row just inserted; its ID is what the taken-over order keeps in
        ' FontColor.
        Dim tmid As Integer = CInt(fx.Query("select max(ID) from TryMechanic").Rows(0)(0))
        ' ToothKind holds the NetCode KC. The test expects it to become 烤瓷冠 at the customer's 120
        ' on takeover.
        fx.Query("insert into TryMDetail (MID,ToothKind,TPosition,Color) values (@p0,'KC',11,'A3')", tmid)
        fx.Query("insert into TryMDetail (MID,ToothKind,TPosition,Color) values (@p0,'KC',21,'A3')", tmid)
        'no menu item opens frmTranOrders: it is opened the way frmMain opens its child forms
        Using dlg As New Dialogs()
            ' The flag blnTranOrders is set after Show, as the main window does for this form.
            g_frmTranOrders = New frmTranOrders
            g_frmTranOrders.MdiParent = fx.Main
            g_frmTranOrders.Show()
            blnTranOrders = True
            Application.DoEvents()
            Assert.Empty(dlg.Texts)
        End Using
        Dim frm As frmTranOrders = g_frmTranOrders
        Try
            Assert.Equal({"W0001", Hospital, "网络患者"}, {frm.txtID.Text, frm.cboHName.Text, frm.txtPName.Text})
            Using dlg As New Dialogs("OK")
                frm.cmdSave.PerformClick()
                Assert.Equal({"保存成功！"}, dlg.Texts)
            End Using
            Dim m As DataTable = fx.Query("select * from Mechanic where FontColor=@p0", tmid.ToString())
            Assert.Equal(1, m.Rows.Count)
            ' 240 = 2 teeth × 120.
            Assert.Equal({"W0001", "网络患者", "240"}, {m.Rows(0)("FactureNo").ToString(), m.Rows(0)("PName").ToString(), CDec(m.Rows(0)("Sub")).ToString("0")})
            Assert.Equal({"烤瓷冠:11:A3:120", "烤瓷冠:21:A3:120"}, Details(m.Rows(0)("ID")))
        Finally
            frm.Close()
        End Try
    End Sub
End Class
