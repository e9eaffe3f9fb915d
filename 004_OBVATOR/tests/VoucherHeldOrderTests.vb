''' <summary>
''' 凭证管理 (frmVoucher) opened from the main window: a saved voucher opened by its number and saved again, then its
''' order put on a voucher of another number.
''' </summary>
<Collection("OBVATOR")>
Public Class VoucherHeldOrderTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub OrderOfASavedVoucher_IsNotSavedUnderAnotherNumber()
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,SendMan,Sub,Finished) values (@p0,'h1丙',80,0)", "RC" & sfx)
        Using dlg As New Dialogs()
            fx.Main.mnuVoucher.PerformClick()
            Dim frm As frmVoucher = g_frmVoucher
            Enter(frm.txtFNo, "RC" & sfx)
            frm.txtVNum.Text = "VC" & sfx
            frm.cmdSave.PerformClick()
            Enter(frm.txtVNum, "VC" & sfx)
            frm.cmdSave.PerformClick()
            frm.cmdNew.PerformClick()
            Enter(frm.txtFNo, "RC" & sfx)
            frm.txtVNum.Text = "VD" & sfx
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"凭证保存成功！", "凭证保存成功！", "当前订单号不可用。"}, dlg.Texts)
        End Using
        Assert.Equal({"VC" & sfx}, fx.Query("select VNumber from Voucher,VoucherDetail where Voucher.ID=VID and MID=@p0", mid).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub
End Class
