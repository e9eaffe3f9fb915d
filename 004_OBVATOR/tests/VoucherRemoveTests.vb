''' <summary>
''' 凭证管理 (frmVoucher) opened from the main window: an order of two tooth kinds taken out of the grid through its
''' menu (排除) before the voucher is saved.
''' </summary>
<Collection("OBVATOR")>
Public Class VoucherRemoveTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub OrderOfTwoToothKindsRemoved_SavesTheOtherOrderAndItsSum()
        Dim two As Integer = fx.Id("insert into Mechanic (FactureNo,SendMan,Sub,Finished) values (@p0,'h1甲',300,0)", "RA" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind) values (@p0,'h1冠') insert into MDetail (MID,ToothKind) values (@p0,'h1桥')", two)
        Dim one As Integer = fx.Id("insert into Mechanic (FactureNo,SendMan,Sub,Finished) values (@p0,'h1乙',120,0)", "RB" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind) values (@p0,'h1冠')", one)
        Using dlg As New Dialogs()
            fx.Main.mnuVoucher.PerformClick()
            Dim frm As frmVoucher = g_frmVoucher
            Enter(frm.txtFNo, "RA" & sfx)
            Enter(frm.txtFNo, "RB" & sfx)
            frm.msgDetail.Row = 1
            frm.mnuRemove.PerformClick()
            frm.txtVNum.Text = "V" & sfx
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"凭证保存成功！"}, dlg.Texts)
        End Using
        Dim dt As DataTable = fx.Query("select MID,SalesMan,SumMoney from Voucher,VoucherDetail where Voucher.ID=VID and VNumber=@p0", "V" & sfx)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal({one.ToString(), "h1乙", "120"}, {CStr(dt.Rows(0)(0)), CStr(dt.Rows(0)(1)), CDec(dt.Rows(0)(2)).ToString("0.##")})
    End Sub
End Class
