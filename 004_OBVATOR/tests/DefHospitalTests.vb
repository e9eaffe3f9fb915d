''' <summary>
''' 医院信息录入, the older window (frmDefHospital): a clinic's stored prices edited in its price grid and saved.
''' </summary>
<Collection("OBVATOR")>
Public Class DefHospitalTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>One price cell cleared and another changed: both rows are saved, the cleared one as 0.</summary>
    <Fact>
    Public Sub Save_ClearedPriceCell_SavesEveryPriceRow()
        Dim strName As String = "h7诊所" & sfx
        Dim hid As Integer = fx.Id("insert into Hospital (Name,NameCode) values (@p0,@p1)", strName, "H7" & sfx)
        Dim idA As Integer = fx.Id("insert into PValue (HID,PName,Type,Price,RPrice,IsCard) values (@p0,'h7冠A','',100,90,0)", hid)
        Dim idB As Integer = fx.Id("insert into PValue (HID,PName,Type,Price,RPrice,IsCard) values (@p0,'h7冠B','',200,180,0)", hid)
        Dim frm As New frmDefHospital With {.MdiParent = fx.Main}
        Using dlg As New Dialogs("Yes")
            frm.cboName.Text = strName                     'the clinic named when the window opens: its prices are listed
            frm.Show()
            frm.cboName.Text = strName
            frm.txtNameCode.Text = "H7" & sfx
            Assert.Equal({"h7冠A", "h7冠B"}, {frm.msgPrice.get_TextMatrix(1, 1), frm.msgPrice.get_TextMatrix(2, 1)})
            frm.msgPrice.set_TextMatrix(1, 3, "")           'the price of A cleared
            frm.msgPrice.set_TextMatrix(2, 3, "250")        'the price of B changed
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"该医院信息已经存在，是否需要修改？", "保存成功！"}, dlg.Texts)
        End Using
        Assert.Equal(0D, CDec(fx.Query("select Price from PValue where ID=@p0", idA).Rows(0)(0)))
        Assert.Equal(250D, CDec(fx.Query("select Price from PValue where ID=@p0", idB).Rows(0)(0)))
    End Sub
End Class
