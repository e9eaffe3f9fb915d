''' <summary>地区定义 (frmAreaDef): regions saved by name, deleted and saved again, as the grid and AreaDef show them.</summary>
<Collection("OBVATOR")>
Public Class AreaDefTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Six hex characters from a new GUID. xUnit builds a new instance of the class for each test,
    ''' so every test's region names carry their own suffix, and the database filter and Listed pick
    ''' out only that test's rows.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Fills in the name and the days, then clicks 保存 inside a Dialogs scope given "OK". It returns
    ''' the texts that scope holds after the click, so callers compare the exact messages, for
    ''' example {"保存成功！"} for a new name and {"修改成功！"} for one already saved.
    ''' </summary>
    Private Function Save(ByVal f As frmAreaDef, ByVal name As String, ByVal days As String) As String()
        f.txtAreaName.Text = name
        f.txtWorkTime.Text = days
        Using dlg As New Dialogs("OK")
            f.cmdSave.PerformClick()
            Return dlg.Texts.ToArray()
        End Using
    End Function

    ''' <summary>The visible grid rows of this test's regions as "name days".</summary>
    Private Function Listed(ByVal f As frmAreaDef) As String()
        ' Hidden rows and the grid's new-row placeholder are skipped. The `& ""` turns a null cell
        ' into an empty string before Contains runs. Cells 2 and 3 are joined into "name days",
        ' for example "西区ab12cd 2".
        Return f.dgvList.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible AndAlso Not r.IsNewRow AndAlso CStr(r.Cells(2).Value & "").Contains(sfx)).
            Select(Function(r) CStr(r.Cells(2).Value & " " & r.Cells(3).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Save_NameWithSpaces_TwiceIsOneRegion()
        fx.Main.mnuExchangeRate.PerformClick()
        Dim f As frmAreaDef = g_frmAreaDef
        ' The name is saved with a space on each side. The second save of the same padded name
        ' must report 修改 rather than a new save, and the query below expects one stored name
        ' without the spaces.
        Assert.Equal({"保存成功！"}, Save(f, " 华南" & sfx & " ", "3"))
        Assert.Equal({"修改成功！"}, Save(f, " 华南" & sfx & " ", "4"))
        f.Close()
        Assert.Equal({"华南" & sfx}, fx.Query("select AreaName from AreaDef where AreaName like @p0", "%" & sfx & "%").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub Save_DeletedRegion_IsListedAgainBesideTheOthers()
        fx.Main.mnuExchangeRate.PerformClick()
        Dim f As frmAreaDef = g_frmAreaDef
        For Each name As String In {"东区", "西区", "北区"}
            Save(f, name & sfx, "2")
        Next
        ' Deletion acts on the name in txtAreaName, so only the region typed here is removed.
        ' txtDelete is clicked like a button.
        f.txtAreaName.Text = "东区" & sfx
        Using dlg As New Dialogs("OK")
            f.txtDelete.PerformClick()
            Assert.Equal({"删除成功！"}, dlg.Texts)
        End Using
        ' Only the two remaining regions are listed, in the order they were saved.
        Assert.Equal({"西区" & sfx & " 2", "北区" & sfx & " 2"}, Listed(f))
        '删掉的地区重新保存：恢复，列在最后
        Assert.Equal({"修改成功！"}, Save(f, "东区" & sfx, "5"))
        Assert.Equal({"西区" & sfx & " 2", "北区" & sfx & " 2", "东区" & sfx & " 5"}, Listed(f))
        f.Close()
        ' IsDelete is back at 0 on that name's row, so the later save restored the deleted region.
        Assert.Equal(0, CInt(fx.Query("select IsDelete from AreaDef where AreaName=@p0", "东区" & sfx).Rows(0)(0)))
    End Sub
End Class
