Imports Warehouse

''' <summary>
''' Checks the maintenance-warning views over equipment with different next-maintenance dates, and
''' the decimal-place settings.
''' </summary>
Public Class EquipAndSettingTests
    Inherits WarehouseTest

    Private Sub Equip(ByVal barcode As String, ByVal nextKeep As Object)
        Dim pj As Integer = Insert("insert into PJ (Name,Type) values ('消毒柜','XD-1')")
        Dim bd As Integer = Insert("insert into BDetail (PJID,Barcode,CurrentNum) values (@p0,@p1,1)", pj, barcode)
        Dim ed As Integer = Insert("insert into EquipDetail (BDetailID,PJID,BarCode,IsUse,State) values (@p0,@p1,@p2,1,0)", bd, pj, barcode)
        ' Without a date the equipment gets no maintenance plan, which is the case the no-plan
        ' view lists.
        If nextKeep Is Nothing Then Return
        Dim kp As Integer = Insert("insert into EquipKeeperPlan (EID,State) values (1,1)")
        Insert("insert into EquipKPDetail (EquipID,KPID,NextKPDate) values (@p0,@p1,@p2)", ed, kp, nextKeep)
    End Sub

    Private Shared Function Barcodes(ByVal dgv As DataGridView) As String()
        ' The grid's empty new-row placeholder is skipped, so only data rows are compared.
        Return dgv.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("设备条码").Value)).ToArray()
    End Function

    <Fact>
    Public Sub MaintenanceDueIsListed()
        ' Dates are relative to Today. 3 days ahead is due and 5 days back is overdue; 30 days
        ' ahead appears in none of the three views checked.
        Equip("EQ-DUE", Today.AddDays(3))
        Equip("EQ-LATE", Today.AddDays(-5))
        Equip("EQ-FAR", Today.AddDays(30))
        Equip("EQ-NOPLAN", Nothing)
        LogIn()
        Dim kw As frmKeeperWarning = Open(Of frmKeeperWarning)(Main.mnuKeeperWarning)
        Assert.Equal({"EQ-DUE"}, Barcodes(kw.Dgv_Result))
        ' Checking a radio button is expected to refresh the grid at once, with no handler raised
        ' by the test.
        kw.RbtUnKeeper.Checked = True
        Assert.Equal({"EQ-LATE"}, Barcodes(kw.Dgv_Result))
        kw.RbtHasNoPlan.Checked = True
        Assert.Equal({"EQ-NOPLAN"}, Barcodes(kw.Dgv_Result))
    End Sub

    <Fact>
    Public Sub DecimalPlacesAreSavedAndWrongOnesRefused()
        LogIn()
        Dim ss As frmSystemSet = Open(Of frmSystemSet)(Main.mnuSystemSet)
        Assert.Equal("0", ss.txtNumDigit.Text)
        ss.txtNumDigit.Text = "7"
        Raise(ss, "Button3_Click", Nothing, EventArgs.Empty)
        ' 7 is outside 0–5, so only the refusal is shown and no confirmation follows.
        Assert.Equal({"请输入0-5的整数！"}, Messages)
        ss.txtNumDigit.Text = "2"
        ss.txtUnitDigit.Text = "3"
        ss.txtAmountDigit.Text = "1"
        Raise(ss, "Button3_Click", Nothing, EventArgs.Empty)

        ' Messages keeps every text since the test began, so the earlier refusal stays first.
        Assert.Equal({"请输入0-5的整数！", "确定要保存吗？", "设置成功！"}, Messages)
        Assert.Equal(1, CInt(Scalar("select count(*) from SystemSet where Kind='XiaoshuSet' and Value1='2' and Value2='3' and Value4='1'")))
        Assert.Equal(2, NumDigit)
    End Sub
End Class
