Partial Public Class frmHospitalDef
    Inherits System.Windows.Forms.Form

    '清空客户资料：intKind=0（删除后）同时刷新客户树，1 为新建
    Private Sub InitAll(ByVal intKind As Integer)
        ' This list decides which text fields are cleared. A text box added to the form but not
        ' listed here keeps the previous clinic's value after a new entry or a delete.
        For Each txt As TextBox In New TextBox() {txtName, txtArea, txtAreaCode, txtHRemark, txtRateCount, txtRateMoney, txtHTel, txtHFax, txtAddress, _
                                                  txtWebSite, txtWechat, txtEmployNum, txtNameCode, txtLostPercent, txtMonthMoney, txtMonthCount}
            txt.Clear()
        Next
        ' Combo boxes are cleared through Text, so their loaded item lists stay available for the
        ' next entry.
        For Each cbo As ComboBox In New ComboBox() {cboProvince, cboCity, cboCounty, cboCountry, cboSalesMan, cboPayKind, cboIsDealer, cboBusinessLevel, _
                                                    cboIsAlive, cboCusKind, cboHospitalGrade, cboDealer}
            cbo.Text = ""
        Next
        chkVip.Checked = False
        dgvDoctor.Rows.Clear()
        dgvPrice.Rows.Clear()
        ' Only intKind 0, used after a delete, rebuilds the clinic tree so that the removed clinic
        ' drops out of it; a new entry leaves the tree unchanged.
        If intKind = 0 Then SetTreeNode(trvHosList, "", "")
        txtName.Focus()
    End Sub

    '基础资料：国家、业务员、活跃等级、客户类型、代理单位、省份
    Private Sub IntiBaseDefData()
        ' Countries come from values already stored in Hospital, so the list only offers countries
        ' that have been entered before.
        ResultToCBO(cboCountry, "select Distinct HCountry from Hospital where HCountry<>''", 0)
        ' Salesmen are employees not marked 离职 whose department is an existing (IsExist<>1) sales
        ' department.
        ResultToCBO(cboSalesMan, "select Distinct OtherName from employ where Worked<>'离职' And Dept in (select DName from newdept where IsExist<>1 and IsSalesMan=1)", 0)
        ResultToCBO(cboIsAlive, "select DataRemark from DataDictionary where DataKind='活跃等级'", 0)
        ResultToCBO(cboCusKind, "select DataRemark from DataDictionary where DataKind='客户类型'", 0)
        ResultToCBO(cboDealer, "select DataRemark from DataDictionary where DataKind='代理单位'", 0)
        Dim arrProvince As New ArrayList
        ' Provinces are the children of the China node. Their order fixes the indexes that
        ' initCityInfo and initXianOrQuInfo later use to walk down the same tree.
        For Each area As Heng9AreaGuid.AreaGuid In New Heng9AreaGuid.AreaGuidDictionary().GetAreaByCountryName("China").Children
            arrProvince.Add(area.DisplayName)
        Next
        cboProvince.DataSource = arrProvince
        ' Binding a list selects its first item, so the index is reset to leave no province
        ' chosen.
        cboProvince.SelectedIndex = -1
    End Sub

    '所选省份下的城市
    Private Sub initCityInfo()
        Dim arr As New ArrayList
        ' The province is located by its position, which only works while this dictionary returns
        ' provinces in the same order that filled cboProvince.
        Dim intIndex As Integer = cboProvince.SelectedIndex
        If intIndex >= 0 Then
            For Each area As Heng9AreaGuid.AreaGuid In New Heng9AreaGuid.AreaGuidDictionary().GetAreaByCountryName("China").Children(intIndex).Children
                arr.Add(area.DisplayName)
            Next
        End If
        ' With no province selected an empty list is bound, which clears the city choices.
        cboCity.DataSource = arr
        cboCity.SelectedIndex = -1
        ' The county is cleared because any earlier county belonged to the previous city.
        cboCounty.DataSource = Nothing
        cboCounty.Text = ""
    End Sub

    '所选城市下的县区
    Private Sub initXianOrQuInfo()
        Dim arr As New ArrayList
        ' Both indexes must be set. For example, province 2 with city -1 binds an empty county
        ' list.
        If cboProvince.SelectedIndex >= 0 And cboCity.SelectedIndex >= 0 Then
            For Each area As Heng9AreaGuid.AreaGuid In New Heng9AreaGuid.AreaGuidDictionary().GetAreaByCountryName("China").Children(cboProvince.SelectedIndex).Children(cboCity.SelectedIndex).Children
                arr.Add(area.DisplayName)
            Next
        End If
        cboCounty.DataSource = arr
        cboCounty.SelectedIndex = -1
    End Sub

    '读取客户 HID 的资料、医生和产品价格
    Public Sub GetAllHospitalInfo()
        ' HID is the form's current clinic ID. If no row matches, the method returns and the
        ' fields keep whatever they held.
        Dim dt As DataTable = ParamTable("select * from Hospital where ID=@p0", HID)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        ' Appending "" turns DBNull into empty text, so null columns show blank instead of raising
        ' an error.
        txtName.Text = dr("Name") & ""
        txtArea.Text = dr("Area") & ""
        txtAreaCode.Text = dr("AreaCode") & ""
        txtHRemark.Text = dr("Remark") & ""
        ' Province, city and county are set in that order. Setting Text to a listed name selects
        ' it, and the selection handlers reload the city list and clear the county, so a county
        ' set before its city would be wiped out.
        cboProvince.Text = dr("Province") & ""
        cboCity.Text = dr("City") & ""
        cboCounty.Text = dr("County") & ""
        cboCountry.Text = dr("HCountry") & ""
        txtRateCount.Text = dr("RateCount") & ""
        txtRateMoney.Text = dr("RateMoney") & ""
        txtHTel.Text = dr("Tel") & ""
        txtHFax.Text = dr("Fax") & ""
        txtAddress.Text = dr("Address") & ""
        txtWebSite.Text = dr("WebSite") & ""
        txtWechat.Text = dr("WeChat") & ""
        txtEmployNum.Text = dr("CompanyScale") & ""
        cboSalesMan.Text = dr("Salesman") & ""
        txtNameCode.Text = dr("NameCode") & ""
        ' Val of null text is 0, so only a stored 1 ticks the VIP box.
        chkVip.Checked = Val(dr("IsVip") & "") = 1
        cboPayKind.Text = dr("PayKind") & ""
        cboIsDealer.Text = dr("BelongsType") & ""
        cboBusinessLevel.Text = dr("BusinessLevel") & ""
        cboIsAlive.Text = dr("ActiveLevel") & ""
        cboCusKind.Text = dr("CusKind") & ""
        cboHospitalGrade.Text = dr("CompanyType") & ""
        cboDealer.Text = dr("Agent") & ""
        txtLostPercent.Text = dr("LostPercent") & ""

        ' The grid is emptied before refilling so that re-reading a clinic does not duplicate its
        ' doctors.
        dgvDoctor.Rows.Clear()
        For Each drDoc As DataRow In ParamTable("select * from Doctor where HID=@p0 order by ID", HID).Rows
            Dim n As Integer = dgvDoctor.Rows.Add()
            With dgvDoctor.Rows(n)
                .Cells("colDoctorNm").Value = drDoc("Name") & ""
                ' DID keeps the Doctor row ID alongside the displayed fields.
                .Cells("DID").Value = drDoc("ID")
                .Cells("colSex").Value = drDoc("Sex") & ""
                .Cells("colWechat").Value = drDoc("MicroLetter") & ""
                .Cells("colQQ").Value = drDoc("QQ") & ""
                .Cells("colTel").Value = drDoc("Phone") & ""
                .Cells("colMobile").Value = drDoc("Mobile") & ""
                .Cells("colFixedCustom").Value = drDoc("Remark") & ""
                .Cells("colRemovableCustom").Value = drDoc("ActivityHabits") & ""
                ' Val turns the stored flag into a number, with null becoming 0.
                .Cells("colIsLinkman").Value = Val(drDoc("IsMainPerson") & "")
            End With
        Next

        dgvPrice.Rows.Clear()
        ' The left join keeps price rows whose name matches no Product, giving them Kind ''. Metal
        ' rows get '' too unless a Product shares their name.
        For Each drPrice As DataRow In ParamTable("select v.*,Isnull(p.Kind,'') Kind from PValue v left join Product p on p.Name=v.PName where v.HID=@p0 order by v.PName", HID).Rows
            Dim n As Integer = dgvPrice.Rows.Add()
            With dgvPrice.Rows(n)
                .Cells("Product").Value = drPrice("PName") & ""
                ' PID together with IsMaterial identifies the item; btnAdd_Click checks this pair
                ' to avoid adding a duplicate row.
                .Cells("PID").Value = drPrice("PID")
                .Cells("OtherName").Value = drPrice("POtherName") & ""
                .Cells("Price").Value = drPrice("Price")
                .Cells("RPrice1").Value = drPrice("RPrice")
                .Cells("minNum2").Value = drPrice("MinNum")
                .Cells("minPrice2").Value = drPrice("minPrice")
                .Cells("maxNum2").Value = drPrice("MaxNum")
                .Cells("maxPrice2").Value = drPrice("maxPrice")
                .Cells("minRNum12").Value = drPrice("minRNum")
                .Cells("minRPrice12").Value = drPrice("minRPrice")
                .Cells("maxRNum12").Value = drPrice("maxRNum")
                .Cells("maxRPrice12").Value = drPrice("maxRPrice")
                .Cells("Kind").Value = drPrice("Kind")
                .Cells("IsMaterial").Value = Val(drPrice("IsMaterial") & "")
                ' IsHospitalP 1 marks the row as already stored in PValue. saveProductPrice then
                ' updates or deletes it instead of inserting, and btnPDelete_Click flags it
                ' instead of removing it.
                .Cells("IsHospitalP").Value = 1
            End With
        Next
    End Sub
End Class
