''' <summary>
''' 凭证管理 (frmVoucher) opened from the main window: a saved voucher opened by its number and saved again, then its
''' order put on a voucher of another number; an order of two tooth kinds taken out of the grid through its menu (排除)
''' before the voucher is saved.
''' </summary>
<Collection("OBVATOR")>
Public Class VoucherTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Six hex digits from a new GUID; each test adds it to its order and voucher numbers so they
    ''' stay apart from other rows in the shared database.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub OrderOfASavedVoucher_IsNotSavedUnderAnotherNumber()
        ' fx.Id runs the insert with "RC" plus the suffix as @p0 and returns the new order's ID.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,SendMan,Sub,Finished) values (@p0,'h1丙',80,0)", "RC" & sfx)
        Using dlg As New Dialogs()
            fx.Main.mnuVoucher.PerformClick()
            Dim frm As frmVoucher = g_frmVoucher
            Enter(frm.txtFNo, "RC" & sfx)
            frm.txtVNum.Text = "VC" & sfx
            frm.cmdSave.PerformClick()
            ' Entering the saved voucher's number opens it again, and saving it a second time is
            ' accepted.
            Enter(frm.txtVNum, "VC" & sfx)
            frm.cmdSave.PerformClick()
            frm.cmdNew.PerformClick()
            Enter(frm.txtFNo, "RC" & sfx)
            frm.txtVNum.Text = "VD" & sfx
            ' The same order under another voucher number is refused with 当前订单号不可用。.
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"凭证保存成功！", "凭证保存成功！", "当前订单号不可用。"}, dlg.Texts)
        End Using
        ' Only the first voucher holds the order.
        Assert.Equal({"VC" & sfx}, fx.Query("select VNumber from Voucher,VoucherDetail where Voucher.ID=VID and MID=@p0", mid).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub OrderOfTwoToothKindsRemoved_SavesTheOtherOrderAndItsSum()
        Dim two As Integer = fx.Id("insert into Mechanic (FactureNo,SendMan,Sub,Finished) values (@p0,'h1甲',300,0)", "RA" & sfx)
        ' Order RA gets two tooth kinds; order RB gets one.
        fx.Query("insert into MDetail (MID,ToothKind) values (@p0,'h1冠') insert into MDetail (MID,ToothKind) values (@p0,'h1桥')", two)
        Dim one As Integer = fx.Id("insert into Mechanic (FactureNo,SendMan,Sub,Finished) values (@p0,'h1乙',120,0)", "RB" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind) values (@p0,'h1冠')", one)
        Using dlg As New Dialogs()
            fx.Main.mnuVoucher.PerformClick()
            Dim frm As frmVoucher = g_frmVoucher
            Enter(frm.txtFNo, "RA" & sfx)
            Enter(frm.txtFNo, "RB" & sfx)
            ' Row 1 holds RA, the order entered first, and 排除 takes it out of the grid.
            frm.msgDetail.Row = 1
            frm.mnuRemove.PerformClick()
            frm.txtVNum.Text = "V" & sfx
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"凭证保存成功！"}, dlg.Texts)
        End Using
        Dim dt As DataTable = fx.Query("select MID,SalesMan,SumMoney from Voucher,VoucherDetail where Voucher.ID=VID and VNumber=@p0", "V" & sfx)
        Assert.Equal(1, dt.Rows.Count)
        ' The sum is formatted with "0.##", so a stored 120.00 compares as "120".
        Assert.Equal({one.ToString(), "h1乙", "120"}, {CStr(dt.Rows(0)(0)), CStr(dt.Rows(0)(1)), CDec(dt.Rows(0)(2)).ToString("0.##")})
    End Sub
End Class
