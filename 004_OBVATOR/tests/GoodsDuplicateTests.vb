''' <summary>
''' 货物定义 (frmPJDef) opened from 义齿材料's add button: a name typed with leading spaces is the name it stores
''' trimmed, so it is refused as a duplicate when that name and type are already defined.
''' </summary>
<Collection("OBVATOR")>
Public Class GoodsDuplicateTests
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Goods_NameWithLeadingSpacesAlreadyDefined_IsRefused()
        fx.Query("insert into PJ (Name,Type,Unit,Price,IsMaterial,IsDelete) values ('重复测试合金','C26','克',40,1,0)")
        Using dlg As New Dialogs("OK")
            fx.Main.mnuBMaterial.PerformClick()
            Dim frm As frmBMaterial = g_frmBMaterial
            OnModal(Of frmPJDef)(Sub(f)
                                     f.txtName.Text = "  重复测试合金"
                                     f.txtType.Text = "C26"
                                     f.txtUnit.Text = "克"
                                     f.cmdSave.PerformClick()
                                     f.cmdClose.PerformClick()
                                 End Sub, AddressOf frm.cmdAdd.PerformClick)
            frm.Close()
            Assert.Equal({"已经定义了相同名称相同型号的产品！"}, dlg.Texts)
        End Using
        Assert.Equal(1, fx.Query("select ID from PJ where Name='重复测试合金' and Type='C26'").Rows.Count)
    End Sub
End Class
