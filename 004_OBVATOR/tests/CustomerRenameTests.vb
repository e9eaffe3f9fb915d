''' <summary>Customer change (frmHNameCharge), opened as 统计查询's 客户变更 menu opens it: the old name and area given, new ones typed, OK.</summary>
<Collection("OBVATOR")>
Public Class CustomerRenameTests
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Sets the old name and area before Show, types the new ones and clicks OK. The first message
    ''' box is answered OK and any later one is closed; the texts of all of them are returned.
    ''' </summary>
    Private Shared Function Change(ByVal strOldName As String, ByVal strOldArea As String, ByVal strNewName As String, ByVal strNewArea As String) As List(Of String)
        Using dlg As New Dialogs("OK")
            Dim frm As New frmHNameCharge
            frm.strOldHName = strOldName
            frm.strOldArea = strOldArea
            frm.Show()
            frm.txtNewName.Text = strNewName
            frm.txtNewArea.Text = strNewArea
            frm.cmdOk.PerformClick()
            frm.Close()
            Return dlg.Texts
        End Using
    End Function

    <Fact>
    Public Sub AreaOnlyChanged_Saved()
        fx.Query("insert into Hospital (Name,Area,IsExist) values ('改区测试诊所','华东',0)")
        Assert.Equal({"更新成功！"}, Change("改区测试诊所", "华东", "改区测试诊所", "华南"))
        ' Only the area differs from the old values, and the single row now reads 华南.
        Assert.Equal({"华南"}, fx.Query("select Area from Hospital where Name='改区测试诊所'").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub NewNameOnlySpaces_Refused()
        fx.Query("insert into Hospital (Name,Area,IsExist) values ('空名测试诊所','华东',0)")
        Assert.Equal({"请输入单位名称。"}, Change("空名测试诊所", "华东", "   ", "华东"))
        ' One row still carries the old name, so the all-space name was not written.
        Assert.Equal(1, fx.Query("select ID from Hospital where Name='空名测试诊所'").Rows.Count)
    End Sub
End Class
