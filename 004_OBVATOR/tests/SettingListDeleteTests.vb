''' <summary>
''' Lists of settings whose entries are deleted with a click: 库管目录 in 系统设置 (frmSystem) and the classes of
''' 定义各种分类信息 (frmSystemData, opened from 医院定义). A click that only selects deletes nothing.
''' </summary>
<Collection("OBVATOR")>
Public Class SettingListDeleteTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>A left click selects a warehouse class and keeps it; a right click, confirmed, deletes it.</summary>
    <Fact>
    Public Sub WareHouseClass_LeftClickKeepsIt_RightClickDeletesIt()
        Dim cls As String = "库管测试类" & sfx
        fx.Query("insert into SystemSet (Kind,Value1) values ('WareHouseClass',@p0)", cls)
        Try
            Using dlg As New Dialogs("Yes")
                fx.Main.mnuSystem.PerformClick()
                Dim frm As frmSystem = g_frmSystem
                frm.lstWareHouseClass.SelectedItem = cls
                Raise(frm.lstWareHouseClass, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                Assert.Contains(cls, frm.lstWareHouseClass.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
                Assert.Equal(1, fx.Query("select ID from SystemSet where Kind='WareHouseClass' and Value1=@p0", cls).Rows.Count)

                Raise(frm.lstWareHouseClass, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                Assert.DoesNotContain(cls, frm.lstWareHouseClass.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
                frm.Close()
                Assert.Equal({"您确定要删除【" & cls & "】吗？"}, dlg.Texts)
            End Using
            Assert.Equal(0, fx.Query("select ID from SystemSet where Kind='WareHouseClass' and Value1=@p0", cls).Rows.Count)
        Finally
            fx.Query("delete from SystemSet where Kind='WareHouseClass' and Value1=@p0", cls)
        End Try
    End Sub
End Class
