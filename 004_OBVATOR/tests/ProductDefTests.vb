Imports System.Reflection

''' <summary>
''' 产品定义, 颜色定义, 外单产品 and 义齿材料 (with 货物定义 as its dialog), each opened from the main window's
''' menu, rows added, changed and deleted through it, then read back where the program reads them: order entry's product,
''' colour and material lists and an order taken, TProName for the foreign product name.
''' </summary>
<Collection("OBVATOR")>
Public Class ProductDefTests
    ''' <summary>
    ''' The shared fixture: each test drives the program's forms through fx.Main and checks the
    ''' database through fx.Query.
    ''' </summary>
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Name of the seeded customer; its country 定义国 is what the foreign-product test expects to
    ''' find in frmFProduct's country list.
    ''' </summary>
    Private Const Hospital As String = "定义测试医院"

    ''' <summary>A customer in the country 定义国 with a doctor.</summary>
    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
        ' xUnit builds a new instance for every test, so this check makes the seeding happen once
        ' per database; without it each test would add another hospital of the same name and
        ' another doctor.
        If fx.Query("select ID from Hospital where Name=@p0", Hospital).Rows.Count > 0 Then Exit Sub
        fx.Query("insert into Hospital (Name,NameCode,Area,AreaCode,Salesman,HCountry,IsExist,IsVip) values (@p0,'DYCS','华北','HB','周业务','定义国',0,0)", Hospital)
        ' The doctor is attached by looking up the hospital's ID by name, so it relies on the
        ' insert just above having run.
        fx.Query("insert into Doctor (HID,Name) select ID,'吴医生' from Hospital where Name=@p0", Hospital)
    End Sub

    ''' <summary>A click on the grid row whose cell intCol holds strValue.</summary>
    Private Shared Sub ClickRow(ByVal dgv As DataGridView, ByVal intCol As Integer, ByVal strValue As String)
        ' First throws when no row matches, so a missing value fails at the click rather than
        ' later; appending "" turns a Nothing cell into an empty string before the comparison.
        Dim row As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(intCol).Value & "" = strValue)
        ' CurrentCell is set first, then the protected OnCellClick is invoked through reflection,
        ' raising CellClick as a mouse click would with that row current.
        dgv.CurrentCell = row.Cells(intCol)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, New Object() {New DataGridViewCellEventArgs(intCol, row.Index)})
    End Sub

    ''' <summary>
    ''' Reads one grid column by index as strings, with Nothing cells as empty strings, for checking
    ''' that a saved row is listed or a deleted one is gone.
    ''' </summary>
    Private Shared Function Column(ByVal dgv As DataGridView, ByVal intCol As Integer) As String()
        Return dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(intCol).Value & "")).ToArray()
    End Function

    ''' <summary>
    ''' Overload for a bound data source: anything that is not a DataTable gives an empty array, so
    ''' a Contains assert then fails instead of throwing.
    ''' </summary>
    Private Shared Function Column(ByVal source As Object, ByVal strCol As String) As String()
        Dim dt As DataTable = TryCast(source, DataTable)
        If dt Is Nothing Then Return New String() {}
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(strCol) & "")).ToArray()
    End Function

    ''' <summary>Opens order entry from the menu, reads it, closes it.</summary>
    Private Function InOrderEntry(ByVal read As Func(Of frmInputInfo, String())) As String()
        ' The opened form is reached through g_frmInputInfo; DoEvents lets messages queued while
        ' it opens be processed before its lists are read.
        fx.Main.mnuInputInfo.PerformClick()
        Application.DoEvents()
        Dim frm As frmInputInfo = g_frmInputInfo
        Try
            ' The Finally closes the form even when read throws or an assert fails, so the next
            ' test that opens order entry gets a fresh form.
            Return read(frm)
        Finally
            frm.Close()
        End Try
    End Function

    ''' <summary>
    ''' The product list is the data source of ExCbo's drop-down grid, read by its column 产品.
    ''' </summary>
    Private Shared Function Products(ByVal frm As frmInputInfo) As String()
        Return Column(frm.ExCbo.DataGridView.DataSource, "产品")
    End Function

    ''' <summary>The materials order entry offers when its material list is dropped down with no product chosen.</summary>
    Private Shared Function Materials(ByVal frm As frmInputInfo) As String()
        ' Invoking the protected OnDropDown raises DropDown as opening the list would;
        ' cboMaterial1's DataSource is read only after that.
        GetType(ComboBox).GetMethod("OnDropDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.cboMaterial1, New Object() {EventArgs.Empty})
        Return Column(frm.cboMaterial1.DataSource, "Name")
    End Function

    ''' <summary>Clicks btn; the dialog T it opens gets action, once, from a timer ticking inside the dialog's loop.</summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal btn As Button, ByVal action As Action(Of T))
        ' PerformClick below does not return while the modal dialog runs, so the timer, whose Tick
        ' that dialog's message loop dispatches, is what reaches it, polling every 100 ms until a
        ' visible T exists.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                     If f Is Nothing Then Exit Sub
                                     ' The timer is stopped before action runs, so action happens
                                     ' once even though its own clicks can run further message
                                     ' loops; Using disposes the timer after the click returns.
                                     tmr.Stop()
                                     action(f)
                                 End Sub
            tmr.Start()
            btn.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ProductAndColourDefined_OfferedInOrderEntry_OrderTaken()
        ' dlg.Texts collects the message boxes shown while dlg lives, compared in the order they
        ' appeared.
        Using dlg As New Dialogs()
            fx.Main.mnuDefPro.PerformClick()
            Dim frmP As frmDefPro = g_frmDefPro
            frmP.txtName.Text = "定义测试冠"
            frmP.txtType.Text = "DY26"
            frmP.cboKind.Text = "定义测试类"
            frmP.txtShortKind.Text = "K"
            frmP.txtPrice.Text = "150"
            ' The new product must be in the form's own list before the form is closed.
            frmP.cmdSave.PerformClick()
            Assert.Contains("定义测试冠", Column(frmP.dgvList, 0))
            frmP.Close()
            fx.Main.mnuColorSet.PerformClick()
            g_frmColorSet.txtCode.Text = "Z26"
            ' The colour form also reports 保存成功！, hence two identical texts expected below.
            g_frmColorSet.cmdAdd.PerformClick()
            g_frmColorSet.Close()
            Assert.Equal({"保存成功！", "保存成功！"}, dlg.Texts)
        End Using

        ' Order entry is opened directly rather than through InOrderEntry, because the same form
        ' is both read and used to take an order.
        fx.Main.mnuInputInfo.PerformClick()
        Application.DoEvents()
        Dim frm As frmInputInfo = g_frmInputInfo
        Try
            Assert.Contains("定义测试冠", Products(frm))
            Assert.Contains("Z26", frm.cboColor.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
            frm.cboHName.Text = Hospital
            ' Each field is followed by Enter through OrderEntryTests.Key, moving through the form
            ' in the order a typist would.
            OrderEntryTests.Key(frm.cboHName, Keys.Enter)
            frm.cboDoctor.Text = "吴医生"
            frm.txtPName.Text = "定义患者"
            ' The product is entered by its type code DY26; the detail rows end up holding its
            ' name.
            frm.ExCbo.Text = "DY26"
            OrderEntryTests.Key(frm.ExCbo, Keys.Enter)
            ' With txtYSH 1 and txtZSH 12 the order is expected to give three detail rows, as
            ' counted below.
            frm.txtYSH.Text = "1"
            frm.txtZSH.Text = "12"
            OrderEntryTests.Key(frm.txtZSH, Keys.Enter)
            frm.cboColor.Text = "Z26"
            OrderEntryTests.Key(frm.cboColor, Keys.Enter)
            Assert.Equal({"保存成功！"}, OrderEntryTests.Save(frm, "OK"))
        Finally
            frm.Close()
        End Try
        ' The order is found by the patient name 定义患者, which only this test uses.
        Dim dt As DataTable = fx.Query("select d.ToothKind,d.Color,d.Price from MDetail d join Mechanic m on m.ID=d.MID where m.PName='定义患者'")
        Assert.Equal(3, dt.Rows.Count)
        ' Every row must carry the product name, colour Z26 and the defined price 150; formatting
        ' with "0" makes a stored 150.00 compare as 150.
        Assert.All(dt.Rows.Cast(Of DataRow)(), Sub(r) Assert.Equal("定义测试冠:Z26:150", r(0) & ":" & r(1) & ":" & CDec(r(2)).ToString("0")))
    End Sub

    <Fact>
    Public Sub Product_ReservedNameRefused_SavedAgainChanged_DeletedNoLongerOffered_SavedAgainRestored()
        Dim frm As frmDefPro = Nothing
        ' The five replies answer the five messages expected below in turn, "Yes" being the delete
        ' confirmation.
        Using dlg As New Dialogs("OK", "OK", "OK", "Yes", "OK")
            fx.Main.mnuDefPro.PerformClick()
            frm = g_frmDefPro
            ' 牙位 is refused as a product name; the query after the block confirms no such row was
            ' written.
            frm.txtName.Text = "牙位"
            frm.cmdSave.PerformClick()
            frm.txtName.Text = "改定测试冠"
            frm.txtType.Text = "GD26"
            frm.txtPrice.Text = "80"
            frm.cmdSave.PerformClick()
            ' txtType is cleared before the click, so its value afterwards proves the click
            ' refilled the editor from the selected row.
            frm.txtType.Text = ""
            ClickRow(frm.dgvList, 0, "改定测试冠")
            Assert.Equal("GD26", frm.txtType.Text)
            frm.txtPrice.Text = "90"
            ' With the row selected, the same Save updates it and reports 修改成功！ instead of
            ' inserting.
            frm.cmdSave.PerformClick()
            ' Delete keeps the row, with price 90 and IsInvalid 1, but removes it from this form's
            ' list and from order entry's products.
            frm.cmdDel.PerformClick()
            Assert.DoesNotContain("改定测试冠", Column(frm.dgvList, 0))
            Assert.Equal({"不能把该名称定义为产品名称！", "保存成功！", "修改成功！", "确定要删除产品【改定测试冠】吗？", "删除成功！"}, dlg.Texts)
        End Using
        Dim dt As DataTable = fx.Query("select Price,IsInvalid from Product where Name='改定测试冠'")
        Assert.Equal({"90", "1"}, {CDec(dt.Rows(0)(0)).ToString("0"), dt.Rows(0)(1).ToString()})
        Assert.Equal(0, fx.Query("select ID from Product where Name='牙位'").Rows.Count)
        Assert.DoesNotContain("改定测试冠", InOrderEntry(AddressOf Products))

        ' frm is still open and still holds the deleted product, so saving again reports 修改成功！ and
        ' leaves one row with IsInvalid 0.
        Using dlg As New Dialogs("OK")
            frm.cmdSave.PerformClick()
            frm.Close()
            Assert.Equal({"修改成功！"}, dlg.Texts)
        End Using
        Assert.Equal(1, fx.Query("select ID from Product where Name='改定测试冠' and IsInvalid=0").Rows.Count)
    End Sub

    <Fact>
    Public Sub Product_RenamedThroughNameChange_OrderDetailsFollow()
        ' The product and a detail row with MID 0 are inserted directly, giving the rename a
        ' detail row to carry along.
        fx.Query("insert into Product (Name,Type,Kind,ShortKind,Price,IsInvalid) values ('旧名测试冠','JM26','定义测试类','K',60,0)")
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Price) values (0,'旧名测试冠',11,60)")
        Using dlg As New Dialogs("Yes", "OK")
            fx.Main.mnuDefPro.PerformClick()
            Dim frm As frmDefPro = g_frmDefPro
            ' The row is selected first so the name change applies to 旧名测试冠.
            ClickRow(frm.dgvList, 0, "旧名测试冠")
            ' frmNameChange is modal, so OnDialog fills it; "Yes" answers the warning that every
            ' order is affected.
            OnDialog(Of frmNameChange)(frm.cmdNameChange, Sub(f)
                                                              f.txtProName.Text = "新名测试冠"
                                                              f.cmdOk.PerformClick()
                                                          End Sub)
            Assert.Contains("新名测试冠", Column(frm.dgvList, 0))
            Assert.Equal("新名测试冠", frm.txtName.Text)
            frm.Close()
            Assert.Equal({"当前操作会影响所有订单，是否继续？", "名称变更完成。"}, dlg.Texts)
        End Using
        ' The rename keeps the product row, with type JM26 still on it, and rewrites ToothKind in
        ' MDetail.
        Assert.Equal(0, fx.Query("select ID from Product where Name='旧名测试冠'").Rows.Count)
        Assert.Equal("JM26", fx.Query("select Type from Product where Name='新名测试冠'").Rows(0)(0))
        Assert.Equal(1, fx.Query("select ID from MDetail where ToothKind='新名测试冠'").Rows.Count)
        ' The detail row is removed so the count of exactly one holds when the tests run again on
        ' this database.
        fx.Query("delete from MDetail where MID=0 and ToothKind='新名测试冠'")
    End Sub

    <Fact>
    Public Sub Colour_ChangedDuplicateRefusedDeleted_OrderEntryListFollows()
        Using dlg As New Dialogs("OK", "OK", "OK", "OK", "Yes", "OK")
            fx.Main.mnuColorSet.PerformClick()
            Dim frm As frmColorSet = g_frmColorSet
            ' Y26 is added then changed to Y27 with cmdEdit, X26 is added, a second Y27 is refused
            ' as a duplicate, and X26 is deleted.
            frm.txtCode.Text = "Y26"
            frm.cmdAdd.PerformClick()
            frm.txtCode.Text = "Y27"
            frm.cmdEdit.PerformClick()
            frm.txtCode.Text = "X26"
            frm.cmdAdd.PerformClick()
            frm.txtCode.Text = "Y27"
            frm.cmdAdd.PerformClick()
            ' Selecting X26 in lstColor chooses the colour cmdDel removes.
            frm.lstColor.SelectedItem = "X26"
            frm.cmdDel.PerformClick()
            frm.Close()
            Assert.Equal({"保存成功！", "修改成功！", "保存成功！", "颜色【Y27】已经存在，请重新输入！", "确定要删除颜色【X26】吗？", "删除成功！"}, dlg.Texts)
        End Using
        Dim colours As String() = InOrderEntry(Function(f) f.cboColor.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
        ' Exactly one Y27 shows the refused duplicate wrote nothing.
        Assert.Equal(1, colours.Count(Function(c) c = "Y27"))
        Assert.DoesNotContain("Y26", colours)
        Assert.DoesNotContain("X26", colours)
    End Sub

    <Fact>
    Public Sub ForeignName_SavedChangedDeleted_TProNameFollows()
        fx.Query("insert into Product (Name,Type,Kind,Price,IsInvalid) values ('定义外单冠','WD26','定义测试类',200,0)")
        Using dlg As New Dialogs("OK", "OK", "Yes", "OK")
            fx.Main.mnuFProduct.PerformClick()
            Dim frm As frmFProduct = g_frmFProduct
            ' The country list includes the seeded hospital's country, and the product list the
            ' product just inserted.
            Assert.Contains("定义国", frm.cboCountry.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
            Assert.Contains("定义外单冠", frm.cboPName.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
            frm.cboCountry.Text = "定义国"
            frm.cboPName.Text = "定义外单冠"
            frm.txtFName.Text = "Crown D26"
            frm.cmdSave.PerformClick()
            ' TProName, read outside the form, returns the saved foreign name for this product and
            ' country.
            Assert.Equal("Crown D26", TProName("定义外单冠", "定义国"))
            frm.txtFName.Text = ""
            ' Grid column 1 holds the product name; txtFName was cleared first so its value shows
            ' the click reloaded it.
            ClickRow(frm.dgvList, 1, "定义外单冠")
            Assert.Equal("Crown D26", frm.txtFName.Text)
            frm.txtFName.Text = "Crown E26"
            frm.cmdSave.PerformClick()
            Assert.Equal("Crown E26", TProName("定义外单冠", "定义国"))
            ' The second save changed the existing CountryP row, so one row remains.
            Assert.Equal(1, fx.Query("select ID from CountryP where PName='定义外单冠'").Rows.Count)
            ClickRow(frm.dgvList, 1, "定义外单冠")
            frm.cmdDel.PerformClick()
            frm.Close()
            Assert.Equal({"保存成功！", "保存成功！", "确定要删除【定义国】的外单产品【定义外单冠】吗？", "删除成功！"}, dlg.Texts)
        End Using
        ' Once the foreign name is deleted, TProName gives back the product's own name.
        Assert.Equal("定义外单冠", TProName("定义外单冠", "定义国"))
    End Sub

    <Fact>
    Public Sub Material_AddedThroughGoodsDialog_OfferedInOrderEntry()
        ' Set inside the dialog callback and asserted only after the dialog has closed.
        Dim checkedOnOpen As Boolean = False
        Using dlg As New Dialogs("OK")
            fx.Main.mnuBMaterial.PerformClick()
            Dim frm As frmBMaterial = g_frmBMaterial
            ' cmdAdd opens 货物定义 as frmPJDef; chkMaterial is checked on opening, which is why the
            ' saved row has IsMaterial 1.
            OnDialog(Of frmPJDef)(frm.cmdAdd, Sub(f)
                                    checkedOnOpen = f.chkMaterial.Checked
                                    f.txtName.Text = "定义测试合金"
                                    f.txtType.Text = "D26"
                                    f.txtUnit.Text = "克"
                                    f.txtPrice.Text = "30"
                                    f.cmdSave.PerformClick()
                                    ' cmdClose ends the dialog so the cmdAdd click can return.
                                    f.cmdClose.PerformClick()
                                End Sub)
            ' Column 1 of the materials grid holds the name.
            Assert.Contains("定义测试合金", Column(frm.dgvList, 1))
            frm.Close()
            Assert.Equal({"保存成功！"}, dlg.Texts)
        End Using
        Assert.True(checkedOnOpen)
        Assert.Equal(1, fx.Query("select ID from PJ where Name='定义测试合金' and IsMaterial=1").Rows.Count)
        Assert.Contains("定义测试合金", InOrderEntry(AddressOf Materials))
    End Sub

    <Fact>
    Public Sub Material_Changed_NextAddIsANewRow_DeletedNoLongerOffered()
        ' Inserted directly as a material that is not deleted.
        fx.Query("insert into PJ (Name,Type,Unit,Price,IsMaterial,IsDelete) values ('改定测试合金','G26','克',40,1,0)")
        Dim nameOnAdd As String = Nothing
        ' "Yes" answers the change confirmation and later the delete confirmation; "OK"
        ' acknowledges the three results.
        Using dlg As New Dialogs("Yes", "OK", "OK", "Yes", "OK")
            fx.Main.mnuBMaterial.PerformClick()
            Dim frm As frmBMaterial = g_frmBMaterial
            ClickRow(frm.dgvList, 1, "改定测试合金")
            ' Only the price is changed, to 45, in the edit dialog.
            OnDialog(Of frmPJDef)(frm.cmdEdit, Sub(f)
                                     f.txtPrice.Text = "45"
                                     f.cmdSave.PerformClick()
                                 End Sub)
            OnDialog(Of frmPJDef)(frm.cmdAdd, Sub(f)
                                    ' The add dialog must open empty, not carrying the material
                                    ' just edited; the new row gets type G26 and no price.
                                    nameOnAdd = f.txtName.Text
                                    f.txtName.Text = "改定新合金"
                                    f.txtType.Text = "G26"
                                    f.txtUnit.Text = "克"
                                    f.cmdSave.PerformClick()
                                    f.cmdClose.PerformClick()
                                End Sub)
            ClickRow(frm.dgvList, 1, "改定测试合金")
            frm.cmdDel.PerformClick()
            ' A deleted material stays listed, with column 6 reading 已删除.
            Assert.Equal("已删除", frm.dgvList.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(1).Value & "" = "改定测试合金").Cells(6).Value & "")
            frm.Close()
            Assert.Equal({"您是否要修改当前信息？", "修改成功！", "保存成功！", "确定要删除材料【改定测试合金】吗？", "删除成功！"}, dlg.Texts)
        End Using
        Assert.Equal("", nameOnAdd)
        Dim dt As DataTable = fx.Query("select Name,Price,Isnull(IsDelete,0) from PJ where Name in ('改定测试合金','改定新合金') order by Name")
        ' Rows become name:price:IsDelete, sorted ordinally; the new material reads price 0, and
        ' Isnull turns a null IsDelete into 0.
        Assert.Equal({"改定新合金:0:0", "改定测试合金:45:1"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDec(r(1)).ToString("0") & ":" & (r(2) & "")).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray())
        Dim offered As String() = InOrderEntry(AddressOf Materials)
        ' The deleted material is no longer offered while the new one is.
        Assert.DoesNotContain("改定测试合金", offered)
        Assert.Contains("改定新合金", offered)
    End Sub
End Class
