' Fills the area combo boxes and builds two material reports into the msgResult grid, with helpers
' that reset that grid for several report layouts. The province list comes from Hospital rows, but
' city and county lists come from the China branch of an area dictionary. They are linked by
' position through lstProvince and cboCity.SelectedIndex, so initProvinceInfo must run before
' initCityInfo, and initCityInfo before initXianOrQuInfo. Each report needs its matching cls
' layout method first, such as clsM before sM or clsMDay before sMDay. The layout method leaves a
' header row and one empty row. The report then fills rows from 1 and writes its subtotal into the
' trailing empty row. The reports read shared form state: datS, datEnd, gDatePar, cboTimeKind and
' the filter combos, and they reset selectID.
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

#Region "模块变量"


#End Region

    '地区
    Private Function getArea1()
        ' Loads the distinct Hospital areas into cboArea1, sorted by name; users without the right
        ' purview flag do not see areas whose hospitals have IsVip = 1.
        Dim SQLstr As String = ""
        '//2005-1-18 显示地区时，只显示正常的地区，其他都隐藏
        SQLstr = "select distinct Area from Hospital"
        ' Substring(29, 1) is the 30th character of gUserPurview, so the string must be at least
        ' 30 characters long; when that character is 1 no filter is added.
        If gUserPurview.Substring(29, 1) = 1 Then
        Else
            SQLstr = SQLstr + " where IsVip<>1"
        End If

        ' ORDER BY is appended after the optional WHERE so the clauses stay in valid SQL order.
        SQLstr = SQLstr + " order by Area"	'//2008.10.31
        ResultToCBO(cboArea1, SQLstr, 0)
    End Function
#Region "初始化"
    Private Sub initProvinceInfo()
        ' lstProvince and listProvince differ: lstProvince holds the dictionary's province names
        ' in Children order and is used only for index lookups, while listProvince, built from
        ' Hospital data, is what cboArea shows.
        Dim managerArea As New Heng9AreaGuid.AreaGuidDictionary

        Dim i As Integer = 0
        Dim listProvince As New ArrayList

        Dim strProvince As String = ""
        Dim managerCountryAreaName As String = "China"
        Dim da As New DataTable
        ' lstProvince is filled only while it is empty, so calling this again does not append the
        ' dictionary provinces a second time.
        If lstProvince.Count <= 0 Then

            For i = 0 To managerArea.GetAreaByCountryName(managerCountryAreaName).Children.Count - 1
                strProvince = managerArea.GetAreaByCountryName(managerCountryAreaName).Children(i).DisplayName
                lstProvince.Add(strProvince) '如果是没有定义的也要要加上
            Next
        End If
        ' Only the Area column, the non-empty Hospital.Province text, is used below; rows with a
        ' null or empty province are dropped by the WHERE.
        da = DataS("select  distinct Isnull(Province,'') Area,Isnull((select top 1 DefArea.Province from DefArea Where DefArea.Province=Hospital.Province),'')  Province  from Hospital where Isnull(Province,'')<>''  order by Province desc ")
        For i = 0 To da.Rows.Count - 1
            listProvince.Add(da.Rows(i).Item("Area"))
        Next

        ' IsProvinceFist is 1 only while the data source is bound and is back to 0 before the
        ' selection is cleared.
        IsProvinceFist = 1
        cboArea.DataSource = listProvince
        IsProvinceFist = 0
        ' Leaves no province selected after binding, so the city list is not filled until the user
        ' picks one.
        cboArea.SelectedIndex = -1
    End Sub
    Private Sub initCityInfo()
        Dim managerArea As New Heng9AreaGuid.AreaGuidDictionary

        Dim i As Integer = 0
        Dim listCity As New ArrayList

        Dim strCity As String = ""
        '保存国家名
        Dim managerCountryAreaName As String = "China"
        '添加所有城市
        Dim indexProvince As Integer = lstProvince.IndexOf(cboArea.Text)
        If indexProvince >= 0 Then
            For i = 0 To managerArea.GetAreaByCountryName(managerCountryAreaName).Children(indexProvince).Children.Count - 1
                strCity = managerArea.GetAreaByCountryName(managerCountryAreaName).Children(indexProvince).Children(i).DisplayName
                listCity.Add(strCity)
            Next
        End If

        ' Rebinding replaces the old cities; the city and county text are blanked because they
        ' belonged to the previous province.
        cboCity.DataSource = listCity
        cboCity.SelectedIndex = -1
        cboCity.Text = ""
        cboCounty.Text = ""

    End Sub
    Private Sub initXianOrQuInfo()
        Dim managerArea As New Heng9AreaGuid.AreaGuidDictionary
        Dim i As Integer = 0
        Dim listCounty As New ArrayList


        Dim strCounty As String = ""

        Dim managerCountryAreaName As String = "China"

        '添加省下的所有县
        Dim indexProvince As Integer = lstProvince.IndexOf(cboArea.Text)
        ' cboCity is bound to listCity, built in Children order, so its SelectedIndex is also the
        ' dictionary index of the city under that province.
        Dim indexCity As Integer = cboCity.SelectedIndex
        ' Both indexes must be found; with no province match or no city selected, the county list
        ' is bound empty.
        If indexCity >= 0 And indexProvince >= 0 Then
            For i = 0 To managerArea.GetAreaByCountryName(managerCountryAreaName).Children(indexProvince).Children(indexCity).Children.Count - 1
                strCounty = managerArea.GetAreaByCountryName(managerCountryAreaName).Children(indexProvince).Children(indexCity).Children(i).DisplayName
                listCounty.Add(strCounty)
            Next
        End If

        cboCounty.DataSource = listCounty
        cboCounty.SelectedIndex = -1
        cboCounty.Text = ""

    End Sub
#End Region

#Region "日期控件激活"
    ''' <summary>
    ''' The single-date picker and the start/end pair are mutually exclusive: checking radDate
    ''' enables dtpDate and disables the range, and unchecking reverses it.
    ''' </summary>
    Private Sub radDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radDate.CheckedChanged
        Try
            If radDate.Checked = True Then
                dtpDate.Enabled = True
                dtpStart.Enabled = False
                dtpEnd.Enabled = False
            Else
                dtpDate.Enabled = False
                dtpStart.Enabled = True
                dtpEnd.Enabled = True
            End If
        Catch ex As Exception
            ' Errors are shown with the Err number, source and description and then written to the
            ' error log under this form and handler name.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearch", "radDate_CheckedChanged", Err.Description)
        End Try
    End Sub
#End Region

    '一. 材料收支-收货列表***********************************************
    Private Function sM()
        ' selectID gets one 0 entry per result row below, so it is cleared first to stay aligned
        ' with the grid rows.
        selectID.Clear()

        Dim rsTemp As New ADODB.Recordset
        Dim SQLStr As String = ""
        Dim strTime As String
        Dim intCount As Integer
        Dim sSum As Decimal
        Dim cSum As Decimal
        ' PriceList.MDate is the default date column; cboTimeKind indexes 0 to 3 pick the receive,
        ' deliver, input or payment date, and any other index keeps the default.
        strTime = "Pricelist.MDate"
        ' paykind=1 sits in the LEFT JOIN's ON clause because the WHERE is appended later;
        ' mechanics with no such price row still appear, with a null money sum.
        SQLStr = "select DName,MName,sum(MCount),sum(pricelist.Money)  from BInMaterial join Mechanic on  BInMaterial.MID=mechanic.ID  left join Pricelist on Pricelist.MID=Mechanic.ID " & _
        " and paykind=1 "


        '查询时间
        If cboTimeKind.SelectedIndex = 0 Then     '收件
            strTime = "Mechanic.acceptdate"
        ElseIf cboTimeKind.SelectedIndex = 1 Then      '发件
            strTime = "Mechanic.DeliverDate"
        ElseIf cboTimeKind.SelectedIndex = 2 Then       '录入日期
            strTime = "BInMaterial.inputDate"
        ElseIf cboTimeKind.SelectedIndex = 3 Then       '付费日期
            strTime = "Pricelist.MDate"
        End If

        ' Both ends of the range are inclusive, and each date is wrapped in the gDatePar
        ' delimiter.
        SQLStr = SQLStr + " where " + strTime + ">= " + gDatePar + datS + gDatePar + " And " + strTime + " <= " + gDatePar + datEnd + gDatePar

        ' Each filter is added only when its combo has text, and single quotes are doubled so
        ' names containing them stay inside the SQL literal.
        If cboAreaM.Text <> "" Then SQLStr = SQLStr + " and Area='" + Replace(cboAreaM.Text, "'", "''") + "'"
        If cboHospital.Text <> "" Then SQLStr = SQLStr + " and HName='" + Replace(cboHospital.Text, "'", "''") + "'"
        If cboDoc.Text <> "" Then SQLStr = SQLStr + " and DName='" + Replace(cboDoc.Text, "'", "''") + "'"
        If cboMaterial.Text <> "" Then SQLStr = SQLStr + " and MName='" + Replace(cboMaterial.Text, "'", "''") + "'"

        ' Grouping is by hospital as well as doctor and material, so the same doctor and material
        ' at two hospitals gives two rows even though HName is not shown.
        SQLStr = SQLStr + " group by HName,DName,MName"

        rsTemp.Open(SQLStr, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)

        If rsTemp.RecordCount > 0 Then
            ' Rows are written from grid row 1 because the layout method left row 0 as the header
            ' and row 1 empty; each AddItem adds the next empty row.
            For intCount = 1 To rsTemp.RecordCount

                selectID.Add(0) '加入标记列表

                If IsDBNull(rsTemp.Fields(0).Value) = False Then
                    msgResult.set_TextMatrix(intCount, 1, rsTemp.Fields(0).Value)
                End If

                ' Column 2 gets the report start date, formatted by getDateAndTime with
                ' type_HourMinute, in every row rather than a value from the record.
                msgResult.set_TextMatrix(intCount, 2, getDateAndTime(modGlobalFunction.[getType].type_HourMinute, CDate(datS), 1))
                If IsDBNull(rsTemp.Fields(1).Value) = False Then
                    msgResult.set_TextMatrix(intCount, 3, rsTemp.Fields(1).Value)
                End If

                If IsDBNull(rsTemp.Fields(2).Value) = False Then
                    msgResult.set_TextMatrix(intCount, 4, rsTemp.Fields(2).Value)
                End If
                If IsDBNull(rsTemp.Fields(3).Value) = False Then
                    msgResult.set_TextMatrix(intCount, 5, rsTemp.Fields(3).Value)
                End If

                msgResult.AddItem("")

                rsTemp.MoveNext()
            Next
        End If
        rsTemp.Close()

        '小计
        If msgResult.Rows <= 2 Then
            ' Rows stays at 2 when no records were read, so there is nothing to total.
            Exit Function
        End If
        ' The last row is the empty one left by the final AddItem and receives the subtotal; for
        ' example, 3 records give Rows = 5, rows 1 to 3 are summed and the subtotal goes in row 4.
        For intCount = 1 To msgResult.Rows - 2
            ' Blank cells from null fields fail IsNumeric and are skipped, so they add nothing to
            ' the totals.
            If IsNumeric(msgResult.get_TextMatrix(intCount, 4)) = True Then sSum = sSum + msgResult.get_TextMatrix(intCount, 4)
            If IsNumeric(msgResult.get_TextMatrix(intCount, 5)) = True Then cSum = cSum + msgResult.get_TextMatrix(intCount, 5)
        Next
        msgResult.set_TextMatrix(msgResult.Rows - 1, 3, "小计:")
        msgResult.set_TextMatrix(msgResult.Rows - 1, 4, sSum)
        msgResult.set_TextMatrix(msgResult.Rows - 1, 5, cSum)
        msgResult.AddItem("")
    End Function

    '二. 送取件一览表*************************************************

    Private Function sMDay()
        Dim rsTemp As ADODB.Recordset
        Dim SQLStr As String
        Dim strTime As String
        Dim intCount As Integer
        Dim intField As Integer
        Dim cSum As Decimal
        Dim dSum As Decimal
        Dim ddSum As Decimal

        Try
            selectID.Clear()

            rsTemp = New ADODB.Recordset
            SQLStr = ""
            ' m.acceptdate is used for index 0 and for any index other than 1, 2 or 3.
            strTime = "m.acceptdate"
            If cboTimeKind.SelectedIndex = 1 Then     '发件
                strTime = "m.DeliverDate"

            ElseIf cboTimeKind.SelectedIndex = 2 Then       '收货
                strTime = "b.inputDate"
            ElseIf cboTimeKind.SelectedIndex = 3 Then       '付费日期
                strTime = "p.MDate"
            End If
            ' b.MSub is selected twice, as fields 4 and 5. Field 4 becomes the unit price below,
            ' and field 5 is shown as the material cost.
            SQLStr = "select m.PName,m.DName,b.MName,b.MCount,b.MSub,b.MSub,p.Money,b.inputDate "
            SQLStr = SQLStr & " from binmaterial b join Mechanic m on  b.MID=m.ID left join PriceList p on m.ID=p.mid and p.PayKind=1"
            SQLStr = SQLStr + " where " + strTime + ">=" + gDatePar + datS + gDatePar + " And " + strTime + " <= " + gDatePar + datEnd + gDatePar

            If cboAreaM.Text <> "" Then SQLStr = SQLStr + " and m.Area='" + Replace(cboAreaM.Text, "'", "''") + "'"
            If cboHospital.Text <> "" Then SQLStr = SQLStr + " and m.HName='" + Replace(cboHospital.Text, "'", "''") + "'"
            If cboDoc.Text <> "" Then SQLStr = SQLStr + " and m.DName='" + Replace(cboDoc.Text, "'", "''") + "'"
            If cboMaterial.Text <> "" Then SQLStr = SQLStr + " and b.MName='" + Replace(cboMaterial.Text, "'", "''") + "'"
            SQLStr = SQLStr + " order by m.DName,b.MName"

            rsTemp.Open(SQLStr, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)

            If rsTemp.RecordCount > 0 Then
                For intCount = 1 To rsTemp.RecordCount
                    selectID.Add(0) '加入标记列表

                    ' Field n goes to grid column n + 1, matching the eight data columns set up by
                    ' clsMDay.
                    For intField = 0 To 7 '共有8个字段

                        If intField = 4 Then
                            ' AndAlso stops before comparing a null count or dividing by zero; for
                            ' example, MSub 300 and MCount 2 give a unit price of 150, and
                            ' otherwise the price cell stays blank.
                            If IsDBNull(rsTemp.Fields(3).Value) = False AndAlso IsDBNull(rsTemp.Fields(4).Value) = False AndAlso rsTemp.Fields(3).Value > 0 Then
                                msgResult.set_TextMatrix(intCount, intField + 1, rsTemp.Fields(4).Value / rsTemp.Fields(3).Value)
                            End If
                        Else
                            If IsDBNull(rsTemp.Fields(intField).Value) = False Then
                                msgResult.set_TextMatrix(intCount, intField + 1, rsTemp.Fields(intField).Value)
                            End If
                        End If
                    Next
                    msgResult.AddItem("")

                    rsTemp.MoveNext()
                Next
            End If
            rsTemp.Close()
            '合计
            If msgResult.Rows <= 2 Then
                ' With no data rows, the totals are skipped by jumping to the label at the end of
                ' the function.
                GoTo done
            End If
            cSum = 0 : dSum = 0 : ddSum = 0
            For intCount = 1 To msgResult.Rows - 2
                If IsNumeric(msgResult.get_TextMatrix(intCount, 3)) = True Then
                    If CDbl(msgResult.get_TextMatrix(intCount, 3)) > 0 Then
                    End If
                End If
                ' cSum totals the weight in column 4, and dSum totals the material cost in column
                ' 6; the unit-price column 5 is not summed.
                If IsNumeric(msgResult.get_TextMatrix(intCount, 4)) = True Then cSum = cSum + msgResult.get_TextMatrix(intCount, 4)
                If IsNumeric(msgResult.get_TextMatrix(intCount, 6)) = True Then dSum = dSum + msgResult.get_TextMatrix(intCount, 6)
                If IsNumeric(msgResult.get_TextMatrix(intCount, 7)) = True Then
                    ddSum = ddSum + msgResult.get_TextMatrix(intCount, 7)
                Else
                    ' A blank paid cell is filled with 0, so every data row shows a number in
                    ' column 7.
                    msgResult.set_TextMatrix(intCount, 7, 0)
                End If

            Next
            ' The subtotal goes in the trailing empty row, and one more empty row is added after
            ' it.
            msgResult.set_TextMatrix(msgResult.Rows - 1, 3, "小计:")
            msgResult.set_TextMatrix(msgResult.Rows - 1, 4, cSum)
            msgResult.set_TextMatrix(msgResult.Rows - 1, 6, dSum)
            msgResult.set_TextMatrix(msgResult.Rows - 1, 7, ddSum)
            msgResult.AddItem("")
        Catch ex As Exception
            ' The recordset is closed only if it reached the open state, because the failure may
            ' have happened before or during Open.
            If rsTemp IsNot Nothing AndAlso rsTemp.State = ObjectStateEnum.adStateOpen Then rsTemp.Close()

            MsgBox(ex.ToString)
            ' After any failure, not only one caused by a missing column, an ALTER TABLE that adds
            ' a nullable inputDate column to BInMaterial is attempted; its result is ignored and
            ' the report is not run again.
            If executeSQL("alter table dbo.BInMaterial add [inputDate] [datetime] NULL") Then

            End If

        End Try
done:
    End Function

    ''' <summary>
    ''' Resets the grid for sM: a header row plus one empty data row, and columns 1 to 5 for doctor,
    ''' time, material, weight and amount, which are the columns sM writes and totals.
    ''' </summary>
    Private Function clsM()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 6 '共有5个字段
        msgResult.set_ColWidth(1, 1200)
        msgResult.set_ColWidth(2, 1500)
        msgResult.set_ColWidth(3, 2000)
        msgResult.set_ColWidth(4, 800)
        msgResult.set_ColWidth(5, 1500)
        msgResult.set_TextMatrix(0, 1, "医生")
        msgResult.set_TextMatrix(0, 2, "交费时间")
        msgResult.set_TextMatrix(0, 3, "材料")
        msgResult.set_TextMatrix(0, 4, "重量")
        msgResult.set_TextMatrix(0, 5, "金额")
    End Function

    ''' <summary>
    ''' Resets the grid for sMDay: columns 1 to 8 map one-to-one to the eight fields that sMDay
    ''' writes, with column 5 holding the derived unit price.
    ''' </summary>
    Private Function clsMDay()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 9 '共有8个字段
        msgResult.set_ColWidth(1, 1000)
        msgResult.set_ColWidth(2, 1000)
        msgResult.set_ColWidth(3, 1000)
        msgResult.set_ColWidth(4, 800)
        msgResult.set_ColWidth(5, 1000)
        msgResult.set_ColWidth(6, 1000)
        msgResult.set_ColWidth(7, 1000)
        msgResult.set_ColWidth(8, 2000)
        msgResult.set_TextMatrix(0, 1, "患者姓名")
        msgResult.set_TextMatrix(0, 2, "医生姓名")
        msgResult.set_TextMatrix(0, 3, "金属种类")
        msgResult.set_TextMatrix(0, 4, "重量")
        msgResult.set_TextMatrix(0, 5, "单价")
        msgResult.set_TextMatrix(0, 6, "材料费")
        msgResult.set_TextMatrix(0, 7, "已付")
        msgResult.set_TextMatrix(0, 8, "录入日期")
    End Function
    ''' <summary>
    ''' Resets the grid to a header row and one empty row with twelve labelled columns; columns 1, 2
    ''' and 5 get alignment 1.
    ''' </summary>
    Private Function clsPJBooking()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 13 '共有12个字段

        msgResult.set_ColWidth(1, 2000)
        msgResult.set_ColWidth(2, 1000)
        msgResult.set_ColWidth(3, 800)
        msgResult.set_ColWidth(4, 800)
        msgResult.set_ColWidth(5, 800)
        msgResult.set_ColWidth(6, 1000)
        msgResult.set_ColWidth(7, 900)
        msgResult.set_ColWidth(8, 1000)
        msgResult.set_ColWidth(9, 900)
        msgResult.set_ColWidth(10, 1700)
        msgResult.set_ColWidth(11, 900)
        msgResult.set_ColWidth(12, 1200)


        msgResult.set_TextMatrix(0, 1, "名称")
        msgResult.set_TextMatrix(0, 2, "规格")
        msgResult.set_TextMatrix(0, 3, "申请数")
        msgResult.set_TextMatrix(0, 4, "实发数")
        msgResult.set_TextMatrix(0, 5, "单位")
        msgResult.set_TextMatrix(0, 6, "客户名称")
        msgResult.set_TextMatrix(0, 7, "申请人")
        msgResult.set_TextMatrix(0, 8, "申请时间")
        msgResult.set_TextMatrix(0, 9, "审核人")
        msgResult.set_TextMatrix(0, 10, "审核时间")
        msgResult.set_TextMatrix(0, 11, "状态")
        msgResult.set_TextMatrix(0, 12, "备注")

        '对齐 9-20
        msgResult.set_ColAlignment(1, 1)
        msgResult.set_ColAlignment(2, 1)
        msgResult.set_ColAlignment(5, 1)
    End Function
    ''' <summary>
    ''' Starts from an eleven-column employee layout, then widens or trims it depending on the exact
    ''' text of cboItem.
    ''' </summary>
    Private Function clsEmploy()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 12 '共有11个字段

        msgResult.set_ColWidth(1, 1000)
        msgResult.set_ColWidth(2, 1000)
        msgResult.set_ColWidth(3, 800)
        msgResult.set_ColWidth(4, 800)
        msgResult.set_ColWidth(5, 1000)
        msgResult.set_ColWidth(6, 1000)
        msgResult.set_ColWidth(7, 1000)
        msgResult.set_ColWidth(8, 1800)
        msgResult.set_ColWidth(9, 1800)
        msgResult.set_ColWidth(10, 1000)
        msgResult.set_ColWidth(11, 1000)

        msgResult.set_TextMatrix(0, 1, "员工工号")
        msgResult.set_TextMatrix(0, 2, "姓名")
        msgResult.set_TextMatrix(0, 3, "性别")
        msgResult.set_TextMatrix(0, 4, "年龄")
        msgResult.set_TextMatrix(0, 5, "民族")
        msgResult.set_TextMatrix(0, 6, "电话")
        msgResult.set_TextMatrix(0, 7, "手机号码")

        msgResult.set_TextMatrix(0, 8, "身份证号")
        msgResult.set_TextMatrix(0, 9, "地址")
        msgResult.set_TextMatrix(0, 10, "现地址")
        msgResult.set_TextMatrix(0, 11, "部门")

        msgResult.set_ColAlignment(1, 1)
        msgResult.set_ColAlignment(2, 1)
        msgResult.set_ColAlignment(3, 1)
        msgResult.set_ColAlignment(4, 1)
        msgResult.set_ColAlignment(5, 1)
        msgResult.set_ColAlignment(6, 1)
        msgResult.set_ColAlignment(7, 1)
        msgResult.set_ColAlignment(8, 1)
        msgResult.set_ColAlignment(9, 1)
        msgResult.set_ColAlignment(10, 1)

        ' For this item the grid grows to 18 columns and gets six more headers in columns 12 to
        ' 17; for the other item below it is set to 13 columns with a single extra header in
        ' column 12.
        If cboItem.Text = "在职员工" Then
            msgResult.Cols = 18 '共有17个字段

            msgResult.set_ColWidth(12, 800)
            msgResult.set_ColWidth(13, 800)
            msgResult.set_ColWidth(14, 1000)
            msgResult.set_ColWidth(15, 800)
            msgResult.set_ColWidth(16, 1000)

            msgResult.set_TextMatrix(0, 12, "工龄")
            msgResult.set_TextMatrix(0, 13, "职务")
            msgResult.set_TextMatrix(0, 14, "就职时间")

            msgResult.set_TextMatrix(0, 15, "学历")
            msgResult.set_TextMatrix(0, 16, "合同时间")
            msgResult.set_TextMatrix(0, 17, "直属部门")

        ElseIf cboItem.Text = "离职员工" Then
            msgResult.Cols = 13 '共有12个字段
            msgResult.set_ColWidth(12, 1000)
            msgResult.set_TextMatrix(0, 12, "离职时间")
        End If

    End Function

    ''' <summary>
    ''' Resets the grid to fifteen labelled customer columns; alignment 1 is applied to every data
    ''' column except column 3.
    ''' </summary>
    Private Function clsHospital()
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 16 '共有15个字段

        msgResult.set_ColWidth(1, 1500)
        msgResult.set_ColWidth(2, 1500)
        msgResult.set_ColWidth(3, 1500)
        msgResult.set_ColWidth(4, 1500)
        msgResult.set_ColWidth(5, 500)
        msgResult.set_ColWidth(6, 1600)
        msgResult.set_ColWidth(7, 1600)
        msgResult.set_ColWidth(8, 1000)
        msgResult.set_ColWidth(9, 1000)
        msgResult.set_ColWidth(10, 1000)

        msgResult.set_ColWidth(11, 600)
        msgResult.set_ColWidth(12, 600)
        msgResult.set_ColWidth(13, 1000)

        msgResult.set_ColWidth(14, 2000)
        msgResult.set_ColWidth(15, 2000)

        msgResult.set_TextMatrix(0, 1, "单位编码")
        msgResult.set_TextMatrix(0, 2, "单位名称")
        msgResult.set_TextMatrix(0, 3, "地区")
        msgResult.set_TextMatrix(0, 4, "医生")
        msgResult.set_TextMatrix(0, 5, "性别")
        msgResult.set_TextMatrix(0, 6, "电话")
        msgResult.set_TextMatrix(0, 7, "手机")
        msgResult.set_TextMatrix(0, 8, "业务员")
        msgResult.set_TextMatrix(0, 9, "开始时间")
        msgResult.set_TextMatrix(0, 10, "客户类型")

        msgResult.set_TextMatrix(0, 11, "城市")
        msgResult.set_TextMatrix(0, 12, "国家")
        msgResult.set_TextMatrix(0, 13, "付款方式")

        msgResult.set_TextMatrix(0, 14, "地址")
        msgResult.set_TextMatrix(0, 15, "最后合作时间")


        msgResult.set_ColAlignment(1, 1)
        msgResult.set_ColAlignment(2, 1)
        msgResult.set_ColAlignment(4, 1)
        msgResult.set_ColAlignment(5, 1)
        msgResult.set_ColAlignment(6, 1)
        msgResult.set_ColAlignment(7, 1)
        msgResult.set_ColAlignment(8, 1)
        msgResult.set_ColAlignment(9, 1)
        msgResult.set_ColAlignment(10, 1)
        msgResult.set_ColAlignment(11, 1)
        msgResult.set_ColAlignment(12, 1)
        msgResult.set_ColAlignment(13, 1)
        msgResult.set_ColAlignment(14, 1)
        msgResult.set_ColAlignment(15, 1)
    End Function

    Private Function clsSalesMan(ByVal intKind As Integer)
        '仅有一个业务时,销售员的处理
        Dim intCount As Integer
        ' intTotal is the first quality column: 5 when intKind is 0 (four fixed columns) and 3
        ' when intKind is 1 (two fixed columns).
        Dim intTotal As Integer = 5 - intKind * 2

        ' listMQuelity must be loaded before Cols is computed, because each SystemSet MQuality
        ' value becomes one column.
        ResultToArrayList(listMQuelity, "select Value1 from SystemSet where kind='MQuality'")

        msgResult.Clear()
        msgResult.Rows = 2
        ' For example, intKind 0 with 4 quality values gives Cols = 10: columns 1 to 4 are fixed,
        ' 5 to 8 are qualities and 9 is the total.
        msgResult.Cols = intTotal + listMQuelity.Count + 1

        If intKind = 0 Then

            msgResult.set_ColWidth(1, 1000)
            msgResult.set_ColWidth(2, 1000)
            msgResult.set_ColWidth(3, 1000)
            msgResult.set_ColWidth(4, 1000)

            msgResult.set_TextMatrix(0, 1, "订单号")
            msgResult.set_TextMatrix(0, 2, "业务员")
            msgResult.set_TextMatrix(0, 3, "地区")
            msgResult.set_TextMatrix(0, 4, "收模日期")

        Else
            msgResult.set_ColWidth(1, 1000)
            msgResult.set_ColWidth(2, 1000)
            msgResult.set_TextMatrix(0, 1, "业务员")
            msgResult.set_TextMatrix(0, 2, "地区")
        End If

        For intCount = 0 To listMQuelity.Count - 1
            msgResult.set_ColWidth(intTotal + intCount, 300)
            msgResult.set_TextMatrix(0, intTotal + intCount, listMQuelity.Item(intCount))
        Next
        ' The last column always holds the 合计 total, whatever the number of quality values.
        msgResult.set_ColWidth(msgResult.Cols - 1, 800)
        msgResult.set_TextMatrix(0, msgResult.Cols - 1, "合计")

        For intCount = 1 To msgResult.Cols - 1
            msgResult.set_ColAlignment(intCount, 1)
        Next
    End Function

End Class
