' Loads the settings that drive this data-entry form and fills its hospital and area lists.
' ReadXML copies local XML settings into form-level strings, and getPar reads rows of the
' SystemSet table by their Kind key. getPar turns those rows into flags, numbers, combo items and
' the enabled state of the date pickers. selectHName and getArea fill cboHName and cboArea from
' the Hospital table. All four methods work by writing shared form fields and controls. getPar
' only marks options that are already in the options list, and selectHName's sort order depends on
' strInputKind, which ReadXML sets.
Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

    '申明保存的值
    Private Function ReadXML() As Object
        ' Each value is read from the XML file by section and key, and the result is stored in a
        ' form-level string for later use.
        strFValue = ReadTheOneXmlNode("Remind", "BookingPrint", "")

        '申明保存pat的值
        strSavePrint = ReadTheOneXmlNode("Remind", "SavePrint", "")

        '申明传过来的code值
        strcode = ReadTheOneXmlNode("Remind", "SaveCode", "")

        '申明传过来的form值
        strform = ReadTheOneXmlNode("Remind", "SaveForm", "")

        '申明传过来的card值
        strcard = ReadTheOneXmlNode("Remind", "SaveCard", "")

        strInputKind = ReadTheOneXmlNode("InPut", "Index", "")
        strFValue1 = ReadTheOneXmlNode("InPut", "BookingNO", "")
        strFValue2 = ReadTheOneXmlNode("InPut", "Days", "")
        strFValue3 = ReadTheOneXmlNode("InPut", "Hours", "")
        strFValue4 = ReadTheOneXmlNode("InPut", "Min", "")
        strFValue6 = ReadTheOneXmlNode("InPut", "PerPrint", "")
        strFValue7 = ReadTheOneXmlNode("InPut", "CardPrint", "")
        strFValue8 = ReadTheOneXmlNode("InPut", "NotChangeTime", "")
        strFValue12 = ReadTheOneXmlNode("Print", "p4", "")
        ' Days, Hours and Min fall back to "7", "9" and "00" when the stored text is not numeric.
        ' For example, an Hours value of "nine" becomes "9".
        If Not IsNumeric(strFValue2) Then strFValue2 = "7"
        If Not IsNumeric(strFValue3) Then strFValue3 = "9"
        If Not IsNumeric(strFValue4) Then strFValue4 = "00"

        strPrintBar = ReadTheOneXmlNode("Print", "p9", "")

    End Function

    Private Function getPar() As Object

        Dim strSql As String
        Dim rs As New ADODB.Recordset
        Dim tb As New DataTable


        strSql = "select Value1 from SystemSet where Kind='RequireOption'"

        tb = DataS(strSql)

        ' Every option is cleared first, so an option whose name was removed from RequireOption
        ' stops being required. Each returned row then marks only the first option whose name
        ' matches exactly, and duplicate rows just mark the same option again.
        For Each o As Model.BookOption In options
            o.isRequired = False
        Next

        For Each r As DataRow In tb.Rows
            For Each o As Model.BookOption In options
                If o.name = r(0).ToString Then
                    o.isRequired = True
                    Exit For
                End If
            Next

        Next

        StartNewTry = GetFirstRecord("select Isnull(value1,0) from SystemSet where Kind ='StartNewTry'", 1, 0)

        IsForegin = GetFirstRecord("select Isnull(Value1,0) from SystemSet where Kind='ProShowAddKind'", 1, 0)

        ' RedoAllPos changes only when the row exists, and a null Value1 gives 1.
        tb = DataS("select Isnull(Value1,1) Value1 from SystemSet where Kind='RedoAllPos'")
        If tb.Rows.Count > 0 Then RedoAllPos = tb.Rows(0)("Value1")

        strBigDeptProOnly = GetFirstRecord("select Value1 from SystemSet where Kind='BigDeptProOnly'", 0, 0)
        '是否有要打印印模、咬合板印模的标识
        strFValue9 = GetFirstRecord("select Value4 from SystemSet where Kind ='TryMSet'", 0, 0)
        ' TryMSet is read twice: its Value4 goes into strFValue9 above and its Value1 goes into
        ' strFValue11.
        strFValue10 = GetFirstRecord("select Value1 from SystemSet where Kind ='TryBackCanRedo'", 0, 0)
        strFValue11 = GetFirstRecord("select Value1 from SystemSet where Kind ='TryMSet'", 0, 0)

        strSaveToProce = GetFirstRecord("select Value1 from SystemSet where Kind='AutoShowProDetail'", 0, 0)
        ' Value1 feeds IsInputReason and Value2 feeds IsDeleteReason, each '0' when null. Without
        ' a row, both keep their previous values.
        tb = DataS("Select Isnull(Value1,'0'),Isnull(Value2,'0') from SystemSet where Kind ='FacReason'")

        If tb.Rows.Count > 0 Then
            IsInputReason = tb.Rows(0)(0)
            IsDeleteReason = tb.Rows(0)(1)
        End If

        NoWareHouse = GetFirstRecord("Select Isnull(Value4,'0') from SystemSet where Kind ='WareOutKind'", 1, 0)

        ' Value1 and Value2 are stored divided by ten, so a stored 8 gives RePair 0.8. The values
        ' are applied only when exactly one row is returned.
        strSql = "select value1,value2,Isnull(Value4,0) Value4 from  systemset where kind ='RedoNum' "
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            RePair = rs.Fields(0).Value / 10
            Redo = rs.Fields(1).Value / 10
            RedoFree = rs.Fields("Value4").Value
        End If
        rs.Close()

        ' ''判断是否把工序排列到开单里：
        strSql = "select ID from SystemSet where kind='ToothPro'"
        ' When there is not exactly one ToothPro row (none, or duplicates), all of them are
        ' deleted and a single row with '0' is inserted. In that case intAllowDelete keeps its
        ' previous value for this run. Otherwise only "0" or "1" changes it.
        If Not countKind(strSql) = 1 Then
            strSql = "delete from SystemSet where kind='ToothPro'"
            executeSQL(strSql)
            strSql = "insert into SystemSet (Kind,Value1) values ('ToothPro','0')"
            executeSQL(strSql)
        Else
            strSql = "select Value1 from SystemSet where kind='ToothPro'"
            rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    If rs.Fields(0).Value = "0" Then
                        intAllowDelete = 0
                    ElseIf rs.Fields(0).Value = "1" Then
                        intAllowDelete = 1
                    End If
                End If
            End If
            rs.Close()
        End If

        ' strSBookingNO takes Value1, or 0 when it is null or when there is not exactly one row. A
        ' Value2 of 1 sets IsCode and a Value4 of 1 sets intBoxNo, and neither flag is reset to 0
        ' here.
        strSql = "select Value1,Isnull(Value2,0) Value2,Isnull(Value4,0) Value4 from SystemSet where kind='BookingNO'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                strSBookingNO = rs.Fields(0).Value
            Else
                strSBookingNO = 0
            End If
            If CInt(rs.Fields(1).Value) = 1 Then IsCode = 1 '医院简写
            If CInt(rs.Fields("Value4").Value) = 1 Then intBoxNo = 1   '生成口腔科箱号
        Else
            strSBookingNO = 0
        End If
        rs.Close()
        ' strPriced follows the same rule: Value1 when present, otherwise 0.
        strSql = "select Value1 from SystemSet where kind='Priced'"

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                strPriced = rs.Fields(0).Value
            Else
                strPriced = 0
            End If
        Else
            strPriced = 0
        End If
        rs.Close()
        '判断产品和材料是否显示产品价格
        strSql = "select Value1,Value2 from SystemSet where kind='ProPriceKind'"
        ' Only a numeric Value1 changes intProPriceKind, so null or text leaves it as it was.
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If IsNumeric(rs.Fields(0).Value) Then
                    intProPriceKind = rs.Fields(0).Value
                End If
            End If
        End If
        rs.Close()
        ' Value1 drives intAllowUnDefCus and Value2 drives intAllowUnDefPro. A value of "1" gives
        ' 1, any other numeric value gives 0, and a null or non-numeric value leaves the flag
        ' unchanged.
        strSql = "select Value1,Value2 from SystemSet where kind='UnDefRemind'"

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If IsNumeric(rs.Fields(0).Value) Then
                    If rs.Fields(0).Value = "1" Then
                        intAllowUnDefCus = 1
                    Else
                        intAllowUnDefCus = 0
                    End If
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                If IsNumeric(rs.Fields(1).Value) Then
                    If rs.Fields(1).Value = "1" Then
                        intAllowUnDefPro = 1
                    Else
                        intAllowUnDefPro = 0
                    End If
                End If
            End If
        End If
        rs.Close()

        ' The middle and maximum counts come from Value1 and Value2, and a null value leaves that
        ' count unchanged.
        strSql = "select Value1,Value2 from SystemSet where kind='FNoCount'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                intFNoMidCount = rs.Fields(0).Value
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                intFNoMaxCount = rs.Fields(1).Value
            End If
        End If
        rs.Close()

        ' This uses the same "1"/other-numeric/null pattern as UnDefRemind, here for
        ' intAllowAutoIndex and intAllowDefProOnly.
        strSql = "select Value1,Value2 from SystemSet where kind='AllowAutoIndex'"

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If IsNumeric(rs.Fields(0).Value) Then
                    If rs.Fields(0).Value = "1" Then
                        intAllowAutoIndex = 1
                    Else
                        intAllowAutoIndex = 0
                    End If
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                If IsNumeric(rs.Fields(1).Value) Then
                    If rs.Fields(1).Value = "1" Then
                        intAllowDefProOnly = 1
                    Else
                        intAllowDefProOnly = 0
                    End If
                End If
            End If
        End If
        rs.Close()

        strSql = "select Value1,Value2,Value4 from SystemSet where kind='CheckPrint'"

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' A Value1 of "1" sets IsNotPrintCap to True, and nothing here sets it back to False.
        ' Value4 supplies the cap text.
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    IsNotPrintCap = True
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                Dim str As String
                str = rs.Fields(1).Value
                ' Value2 holds "X,Y", so "120,45" gives X 120 and Y 45. Each part is taken only
                ' if it is numeric; without a comma both stay as they were.
                If str.IndexOf(",") > -1 AndAlso IsNumeric(str.Substring(0, str.IndexOf(","))) Then

                    intCheckPrintX = str.Substring(0, str.IndexOf(","))
                End If
                ' Only the first comma splits the value, so the Y part is everything after it.
                If str.IndexOf(",") > -1 AndAlso IsNumeric(str.Substring(str.IndexOf(",") + 1, str.Length - str.IndexOf(",") - 1)) Then
                    intCheckPrintY = str.Substring(str.IndexOf(",") + 1, str.Length - str.IndexOf(",") - 1)
                End If
            End If

            If Not IsDBNull(rs.Fields(2).Value) Then
                strCheckCapContent = rs.Fields(2).Value
            End If
        End If
        rs.Close()

        ' Unlike most reads here, this one takes the first row's three fields with no null check,
        ' and any extra rows are ignored.
        strSql = "select Value1,Value2,Value4 from SystemSet where kind='hospitalSet'"

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            NewHospital = rs.Fields(0).Value
            NewDoctor = rs.Fields(1).Value
            DiffDay = rs.Fields(2).Value
        End If
        rs.Close()

        strSql = "select value1 from systemset where kind='selecthospital'"

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                strDoctorH = rs.Fields(0).Value
            End If
        End If
        rs.Close()

        ' Only a Value1 of 1 turns on IsPic and takes PicAutoSave from Value2 (0 when null).
        ' Otherwise both keep their previous values.
        strSql = "Select Isnull(value1,0),Isnull(value2,0) from systemset where kind='AutoPic'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If rs.Fields(0).Value = 1 Then
                IsPic = 1
                PicAutoSave = rs.Fields(1).Value
            End If
        End If
        rs.Close()

        ' Order, Action and S_things each change only when their field is not null.
        strSql = " select value1,value2,value4 from systemset where kind='Confirmation'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                Order = rs.Fields(0).Value
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                Action = rs.Fields(1).Value
            End If
            If Not IsDBNull(rs.Fields(2).Value) Then
                S_things = rs.Fields(2).Value
            End If
        End If
        rs.Close()

        ' A null Value1 gives 0, while a missing row leaves strSavePName unchanged.
        strSql = "select value1 from systemset where kind='SavePName'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                strSavePName = rs.Fields(0).Value
            Else : strSavePName = 0
            End If
        End If
        rs.Close()

        ' Value1 and Value2 feed intChageProTime and intProductPrice, each '0' when null.
        strSql = "Select Isnull(Value1,'0') ,Isnull(Value2,'0')  from systemset where kind='FnoProDays'"
        tb = DataS(strSql)
        If tb.Rows.Count > 0 Then
            intChageProTime = tb.Rows(0)(0)
            intProductPrice = tb.Rows(0)(1)
        End If


        tb = DataS("Select Isnull(Value1,'0') from systemset where kind='CorderKind'")

        If tb.Rows.Count > 0 Then intCorderKind = tb.Rows(0)(0)

        ' strChange3Time holds one character each for start, finish and send time, with "1"
        ' meaning locked. For example, values 1, 0, 1 give "101" and disable dtpStart and
        ' dtpSendTime. Without a row it stays "000", and the pickers' Enabled state is left as it
        ' was.
        strChange3Time = "000"

        tb = DataS("Select Isnull(Value1,'0'),Isnull(Value2,'0'),Isnull(Value4,'0') from systemset where kind='Change3Time'")

        If tb.Rows.Count > 0 Then

            If tb.Rows(0)(0) = 1 Then
                dtpStart.Enabled = False
                strChange3Time = "1"
            Else
                strChange3Time = "0"
            End If
            If tb.Rows(0)(1) = 1 Then
                dtpFinish.Enabled = False
                strChange3Time += "1"
            Else
                strChange3Time += "0"
            End If
            If tb.Rows(0)(2) = 1 Then
                dtpSendTime.Enabled = False
                strChange3Time += "1"
            Else
                strChange3Time += "0"
            End If

        End If


        ' cboEdge is rebuilt from every DefBInMetal row, and IndexOf skips values that are already
        ' listed.
        cboEdge.Items.Clear()

        Dim i As Integer = 0
        tb = DataS("Select Isnull(Value1,'') from systemset where kind='DefBInMetal'")

        If tb.Rows.Count > 0 Then

            For i = 0 To tb.Rows.Count - 1
                If cboEdge.Items.IndexOf(tb.Rows(i)(0)) < 0 Then
                    cboEdge.Items.Add(tb.Rows(i)(0))
                End If
            Next

        End If

        tb = DataS("select Isnull(value1,0),Isnull(value2,0) from systemset where kind='ModifyLimitTime'")

        If tb.Rows.Count > 0 Then
            intLimitTime = tb.Rows(0)(0)
            ' intLimitTime comes from Value1 directly, while intfroTime falls back to 0 when
            ' Value2 is not numeric.
            intfroTime = IIf(IsNumeric(tb.Rows(0)(1)), tb.Rows(0)(1), 0)
        End If

        ' intSaveThenPrint changes only when the row exists.
        tb = DataS("select Isnull(value1,0) from systemset where kind='SaveThenPrint'")

        If tb.Rows.Count > 0 Then
            intSaveThenPrint = tb.Rows(0)(0)
        End If

    End Function

    ''' <summary>
    ''' Rebuilds cboHName from hospital names. The area filter comes from txtArea.Text, rows whose
    ''' isExist is 1 are left out, and VIP hospitals are hidden unless the user has the matching
    ''' permission character.
    ''' </summary>
    Private Function selectHName(Optional ByVal Area As String = "") As Object
        Dim rs As New ADODB.Recordset
        Dim strSql As String
        Dim i As Integer

        ' DISTINCT covers Name together with Frequency, so one name stored with two frequencies is
        ' listed twice.
        strSql = "select distinct Name,Frequency from Hospital where ID>0  "
        ' "全部" or a blank area means no area filter. Single quotes are doubled so the area text
        ' stays inside the SQL literal.
        If txtArea.Text = "全部" Or txtArea.Text = "" Then
        Else : strSql = strSql & " And Area='" & txtArea.Text.Replace("'", "''") & "'"
        End If
        strSql = strSql & " and isnull(isExist,0)<>1 "
        ' Substring(29, 1) reads the thirtieth character of gUserPurview. A shorter string throws
        ' ArgumentOutOfRangeException.
        If gUserPurview.Substring(29, 1) = 1 Then
        Else : strSql = strSql & " and IsVip<>1"
        End If
        ' The list is ordered by descending frequency only when the input index read by ReadXML is
        ' "1".
        If strInputKind = "1" Then strSql = strSql & " order by Frequency desc"

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' The combo is cleared only when rows come back, so an empty result leaves the old items
        ' in place.
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            cboHName.Items.Clear()
            For i = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields("Name").Value) Then
                    cboHName.Items.Add(rs.Fields("Name").Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
        ' Typed text that is no longer one of the listed names is cleared.
        If cboHName.Items.IndexOf(cboHName.Text) < 0 Then cboHName.Text = ""

    End Function

    ''' <summary>
    ''' cboArea is filled only once, and an existing list is left as it is. The isexist filter is
    ''' applied only together with the VIP filter, so a user with the permission character also sees
    ''' areas of rows flagged as not existing.
    ''' </summary>
    Private Function getArea() As Object


        Dim strSql As String
        If cboArea.Items.Count > 0 Then

        Else
            strSql = "select distinct Area from Hospital "

            If gUserPurview.Substring(29, 1) = 1 Then
            Else : strSql = strSql & " where IsVip<>1 and isnull(isexist,0)<>1 "

            End If

            strSql = strSql & " order by Area"

            ResultToCBO(cboArea, strSql, 1)

        End If

    End Function


End Class
