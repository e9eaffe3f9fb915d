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

    ''' <summary>
    ''' With the current cell on a row's 删除 button, a click on a column header (which raises the grid's cell click with
    ''' row -1) deletes nothing.
    ''' </summary>
    <Fact>
    Public Sub DataDictionary_HeaderClickWhileOnDeleteColumn_DeletesNothing()
        Dim id As Integer = fx.Id("insert into DataDictionary (DataKind,DataRemark) values ('客户类型',@p0)", "字典测试" & sfx)
        fx.Main.mnuDefHospital.PerformClick()
        Dim frmH As frmHospitalDef = g_frmDefHospital
        Dim rowsShown As Integer = -1
        Try
            Using dlg As New Dialogs()
                OnModal(Of frmSystemData)(Sub(d)
                                              d.lstDataKind.SelectedItem = "客户类型"
                                              Dim dgv As DataGridView = CType(d.GetType().GetProperty("dgvContent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), DataGridView)
                                              Dim row As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("ID").Value & "" = CStr(id))
                                              dgv.CurrentCell = row.Cells("Delete")
                                              'the cell click a header raises (Mono's grid raises none for a header, so its handler is called)
                                              d.GetType().GetMethod("dgvContent_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                  Invoke(d, New Object() {dgv, New DataGridViewCellEventArgs(dgv.Columns("Content").Index, -1)})
                                              rowsShown = dgv.Rows.Cast(Of DataGridViewRow)().Count(Function(r) r.Cells("ID").Value & "" = CStr(id))
                                              d.Close()
                                          End Sub, Sub() frmH.btnDefine.PerformClick())
                Assert.Empty(dlg.Texts)
            End Using
            Assert.Equal(1, rowsShown)
            Assert.Equal(1, fx.Query("select ID from DataDictionary where ID=@p0", id).Rows.Count)
        Finally
            frmH.Close()
            fx.Query("delete from DataDictionary where ID=@p0", id)
        End Try
    End Sub
End Class
