'医院信息录入（旧版界面）的数据准备
Partial Public Class frmDefHospital
    Inherits System.Windows.Forms.Form

    '读入时的医生、价格记录（ID 与内容），保存时比对；删除的记录 ID 以逗号连接
    Private listDocID As New ArrayList
    Private listDocContent As New ArrayList
    ''' <summary>
    ''' A comma-joined ID list that goes straight into an "ID in (...)" clause at save; "" means
    ''' nothing to delete.
    ''' </summary>
    Private strDelDocID As String = ""
    Private listPriceID As New ArrayList
    Private listPriceContent As New ArrayList
    Private strDelPriceID As String = ""
    '当前客户已有价格的产品
    Private listName As New ArrayList

    ''' <summary>
    ''' Resets the header fields, the recorded load state and both grids together, so the next save
    ''' cannot compare against an earlier clinic's rows.
    ''' </summary>
    Private Sub clsAll()
        For Each ctl As Control In New Control() {cboName, cboCity, cboCounty, cboPayKind, cboArea, cboCountry, cboSalesMan, cboCusKind, cboProKind, cboPName}
            ctl.Text = ""
        Next
        listDocID.Clear()
        listDocContent.Clear()
        strDelDocID = ""
        listPriceID.Clear()
        listPriceContent.Clear()
        strDelPriceID = ""
        listName.Clear()
        ' Rows = 1 keeps only the header row 0, so data starts at row 1 and pairs with list index
        ' row-1.
        msgDoctor.Rows = 1
        msgPrice.Rows = 1
    End Sub

    '牙位图的产品类别
    Private Sub getToothPro()
        ResultToCBO(cboProKind, "select distinct Kind from Product where IsInvalid<>1 and Isnull(Kind,'')<>''", 1)
    End Sub

    Private Sub selectHos(ByVal strSQL As String)
        ' The caller's SQL must end where " and ..." can follow, because the deletion filter and
        ' the ordering are appended to it.
        ResultToCBO(cboName, strSQL & " and Isnull(IsExist,0)<>1 order by Name", 0)
    End Sub

    Private Sub selectSalesMan(ByVal strDept As String)
        ' Only staff not marked '离职' who belong to a non-deleted department flagged IsSalesMan=1
        ' are listed.
        ResultToCBO(cboSalesMan, "select Distinct OtherName from employ where Worked<>'离职' And Dept in (select DName from newdept where IsExist<>1 and IsSalesMan=1)", 0)
    End Sub

    Private Sub selectPayKind()
        ResultToCBO(cboPayKind, "select distinct PayKind from Hospital where Isnull(PayKind,'')<>''", 0)
    End Sub

    Private Sub getCountry()
        ResultToCBO(cboCountry, "select Distinct HCountry from Hospital where HCountry<>''", 0)
    End Sub

    '本界面没有由本机设置决定的项
    Private Sub ReadXML()
    End Sub

    Private Sub getProKind()
        ResultToCBO(cboArea, "select distinct Area from Hospital where Isnull(Area,'')<>''", 0)
    End Sub

    Private Sub getCusKind()
        ResultToCBO(cboCusKind, "select DataRemark from DataDictionary where DataKind='客户类型'", 0)
    End Sub

    '本界面没有价格套餐下拉框，价格在价格表中逐项录入
    Private Sub getPrice_Name()
    End Sub

    Private Sub getRPrice_Name()
    End Sub

    Private Sub getProName()
        ResultToCBO(cboPName, "select Name from Product where IsInvalid<>1 order by Name", 0)
    End Sub

    '当前医院的产品价格：产品、规格、单价、返价、是否计卡
    Private Sub selectPro()
        listPriceID.Clear()
        listPriceContent.Clear()
        listName.Clear()
        msgPrice.Rows = 1
        If cboName.Text = "" Then Exit Sub
        ' Quotes in the name are doubled before it is embedded in the SQL. Prices are taken for
        ' every Hospital row carrying that name.
        Dim dt As DataTable = DataS("select ID,PName,Isnull(Type,''),Isnull(Price,0),Isnull(RPrice,0),Isnull(IsCard,0) from PValue where HID in (select ID from Hospital where Name='" & Replace(cboName.Text, "'", "''") & "') order by PName")
        For Each dr As DataRow In dt.Rows
            msgPrice.AddItem("")
            Dim r As Integer = msgPrice.Rows - 1
            msgPrice.TextMatrix(r, 1) = dr(1) & ""
            msgPrice.TextMatrix(r, 2) = dr(2) & ""
            msgPrice.TextMatrix(r, 3) = dr(3)
            msgPrice.TextMatrix(r, 4) = dr(4)
            ' An IsCard of 0 shows blank and any other value shows √. The save treats any
            ' non-empty column 5 as a card price.
            msgPrice.TextMatrix(r, 5) = IIf(dr(5) = 0, "", "√")
            listPriceID.Add(dr(0))
            ' Stores columns 1–5 joined with commas, the same format cmdSave rebuilds, so an
            ' unedited row compares equal and is skipped.
            listPriceContent.Add(msgPrice.TextMatrix(r, 1) & "," & msgPrice.TextMatrix(r, 2) & "," & msgPrice.TextMatrix(r, 3) & "," & msgPrice.TextMatrix(r, 4) & "," & msgPrice.TextMatrix(r, 5))
            ' listName index r-1 lines up with grid row r, and the save's insert loop reads
            ' product names from it.
            listName.Add(dr(1) & "")
        Next
    End Sub

    Private Sub initProvinceInfo()
        ResultToCBO(cboCity, "select distinct City from Hospital where Isnull(City,'')<>''", 0)
    End Sub
End Class
