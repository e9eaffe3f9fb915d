' Loads the system-settings form's controls from the Kind-keyed rows of the SystemSet table and
' from the employee, department and customer tables. getCPKind runs one query per setting group
' and turns the Value1/Value2/Value4 columns into check-box states, combo selections, grid rows
' and list items. getContrast fills the word-contrast text boxes, and getCustomSet fills the
' customer and staff pickers. All reads go through the shared cnnGlobal connection. Inside
' getCPKind the order of queries matters: the DirectFinish and NotFinished lists depend on check
' boxes set by earlier queries.
Imports ADODB

Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form


#Region "窗体加载事件"

#Region "加工厂设置工卡标记"
    ''' <summary>
    ''' No return value is ever assigned, so callers get Nothing. Apart from the cases noted below,
    ''' a setting counts as on only when its column holds "1". Only the first matching SystemSet row
    ''' of each Kind is read.
    ''' </summary>
    Private Function getCPKind()
        '部门人员
        Dim rs As New Recordset
        Dim strSql As String
        Dim i As Int32
        strSql = "select Value1,Value2 from SystemSet where kind='EmploysDept'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' If there is no EmploysDept row, or a column is null, the two check boxes keep their
        ' current state, because this section does not reset them first as later sections do.
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    chkEmployDept.Checked = True
                Else
                    chkEmployDept.Checked = False
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                If rs.Fields(1).Value = "1" Then
                    chkIsNotChangeFTime.Checked = True
                Else
                    chkIsNotChangeFTime.Checked = False
                End If
            End If
        End If
        rs.Close()


        ' Setting Rows to 1 leaves only the header row, and the blank row added next is the first
        ' write target. Each record fills the last row and then appends a fresh blank one. For
        ' example, two DeptPeople rows give header, A, B and a trailing blank row: four rows in
        ' all.
        msgDeptPeople.Rows = 1
        msgDeptPeople.AddItem("")

        txtIP.Clear()
        cboDeptOperator.Items.Clear()
        '------------------------------------------
        strSql = "select Value1,Value2 from SystemSet where kind='DeptPeople'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                ' A record with a null Value1 adds no row. A null Value2 leaves column 2 of that
                ' row empty.
                If Not IsDBNull(rs.Fields(0).Value) Then
                    msgDeptPeople.TextMatrix(msgDeptPeople.Rows - 1, 1) = rs.Fields(0).Value
                    If Not IsDBNull(rs.Fields(1).Value) Then
                        msgDeptPeople.TextMatrix(msgDeptPeople.Rows - 1, 2) = rs.Fields(1).Value
                    End If
                    msgDeptPeople.AddItem("")
                End If
                rs.MoveNext()
            Next i
        End If
        rs.Close()


        '员工
        strSql = "select Employ.OtherName,Users.PID from Users,Employ where Users.PID=Employ.ID and Worked='在职' and OtherName<>'' order by OtherName"
        ' Lists the OtherName of employees marked 在职 that have a matching Users row, sorted by
        ' name. An employee joined to several Users rows appears once per joined row.
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            For i = 0 To rs.RecordCount - 1
                cboDeptOperator.Items.Add(rs.Fields(0).Value)
                rs.MoveNext()
            Next i
        End If
        rs.Close()

        '完工后重做流程设置
        strSql = "select Value1 from SystemSet where kind='ProceReDoSet'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Stored values "0" to "3" map straight to the combo index. Any other value, or null,
        ' leaves the current selection unchanged.
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "0" Then
                    cboProceReDoSet.SelectedIndex = 0
                ElseIf rs.Fields(0).Value = "1" Then
                    cboProceReDoSet.SelectedIndex = 1
                ElseIf rs.Fields(0).Value = "2" Then
                    cboProceReDoSet.SelectedIndex = 2
                ElseIf rs.Fields(0).Value = "3" Then
                    cboProceReDoSet.SelectedIndex = 3
                End If
            End If
        End If
        rs.Close()



        '派工&检验
        chkWorkerSelf.Checked = False
        chkAssessor.Checked = False
        ' The two check boxes were reset just before this query, so a missing row or a null column
        ' shows the setting as off.
        strSql = "select Value1,Value2 from SystemSet where kind='AssessorAndWorker'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    chkAssessor.Checked = True
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                If rs.Fields(1).Value = "1" Then
                    chkWorkerSelf.Checked = True
                End If
            End If
        End If
        rs.Close()

        '试戴状态设定
        chkTryShelf.Checked = False
        chkAutoChangeTryState.Checked = False
        chkAutoChangeTBState.Checked = False
        ' Value3 is not selected, so field index 2 here is Value4, not Value3.
        strSql = "select Value1,Value2,Value4 from SystemSet where kind='TryMSet'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    chkTryShelf.Checked = True
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                If rs.Fields(1).Value = "1" Then
                    chkAutoChangeTryState.Checked = True
                End If
            End If
            If Not IsDBNull(rs.Fields(2).Value) Then
                If rs.Fields(2).Value = "1" Then
                    chkAutoChangeTBState.Checked = True
                End If
            End If
        End If
        rs.Close()

        '入库试戴可重做设定
        chkTryCanRedo.Checked = False
        ' Reset-then-read again: only a stored "1" checks the box.
        strSql = "select Value1 from SystemSet where kind='TryBackCanRedo'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    chkTryCanRedo.Checked = True
                End If
            End If
        End If
        rs.Close()

        '工作量统计选择设定
        chkWorkCount.Checked = False
        strSql = "select value1 from systemset where kind='workcount'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    chkWorkCount.Checked = True
                End If
            End If
        End If
        rs.Close()

        '自动显示工卡
        chkAutoShowInput.Checked = False
        chkAutoShowFinish.Checked = False
        ' Value1 drives the input check box and Value2 the finish check box. Each is checked only
        ' on "1".
        strSql = "select Value1,Value2 from SystemSet where kind='AutoShowProDetail'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    chkAutoShowInput.Checked = True
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                If rs.Fields(1).Value = "1" Then
                    chkAutoShowFinish.Checked = True
                End If
            End If
        End If
        rs.Close()


        '临时未登记完工流程的处理方式
        strSql = "select Value1,Value2,Value4 from SystemSet where kind='DealUnfinishRecord'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            ' "1" selects index 1 and "2" selects index 2. Any other non-null value falls back to
            ' index 0. Null leaves the selection as it was.
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    cboDealUnfinishRecord.SelectedIndex = 1
                ElseIf rs.Fields(0).Value = "2" Then
                    cboDealUnfinishRecord.SelectedIndex = 2
                Else
                    cboDealUnfinishRecord.SelectedIndex = 0
                End If
            End If

            If Not IsDBNull(rs.Fields(1).Value) Then
                If rs.Fields(1).Value = "1" Then
                    chkSaveMakePerson.Checked = True
                Else
                    chkSaveMakePerson.Checked = False
                End If
            End If

            ' chkGetAtFirst is set only here, from Value4, and it later decides whether the
            ' DirectFinish list is loaded. Without a DealUnfinishRecord row it keeps its previous
            ' state.
            If Not IsDBNull(rs.Fields(2).Value) Then
                If rs.Fields(2).Value = "1" Then
                    chkGetAtFirst.Checked = True
                Else
                    chkGetAtFirst.Checked = False
                End If
            End If
        End If

        rs.Close()

        '工卡号仅按序号保存
        strSql = "select Value1,Value2 from SystemSet where kind='RecordOnlySeqOrUserBar'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                ' The raw field value is assigned to Checked, so Visual Basic converts it to
                ' Boolean: "1" or "True" gives True, "0" gives False, and text that is neither a
                ' Boolean nor a number throws InvalidCastException.
                chkRecordOnlySeq.Checked = rs.Fields(0).Value
            Else
                chkRecordOnlySeq.Checked = False
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                chkUseEmployBar.Checked = rs.Fields(1).Value
            Else
                chkUseEmployBar.Checked = False
            End If
        End If
        rs.Close()


        '重做员工输入使用工号
        strSql = "select Value1,Value2 from SystemSet where Kind='RedoPersonUseCode'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                ' Same direct Boolean conversion as above, applied to Value1 and Value2.
                chkRedoPerson.Checked = rs.Fields(0).Value
            Else
                chkRedoPerson.Checked = False
            End If

            If Not IsDBNull(rs.Fields(1).Value) Then
                chkAskQues.Checked = rs.Fields(1).Value
            Else
                chkAskQues.Checked = False
            End If
        End If
        rs.Close()

        '自动验收&完工
        strSql = "select Value1,Isnull(Value2,0) Value2,Isnull(Value4,0) Value4 from SystemSet where Kind='AutoAccept'"
        ' Isnull in the SQL turns null Value2 and Value4 into 0, so those two fields need no
        ' DBNull check. Value1 still does.
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                chkAutoAccept.Checked = rs.Fields(0).Value
            Else
                chkAutoAccept.Checked = False
            End If
            ' Any nonzero Value2 turns auto-finish on, not only 1.
            If rs.Fields(1).Value <> 0 Then
                chkAutoFinish.Checked = True
            Else
                chkAutoFinish.Checked = False
            End If

            'QI强制完成
            If rs.Fields("Value4").Value.ToString = "1" Then
                chkMustFinished.Checked = True
            Else
                chkMustFinished.Checked = False
            End If
        End If
        rs.Close()

        '工序列表
        modGlobalFunction.ResultToCBO(cboProcess, " select Name  from Dept where isnull(IsExist,0)=0 order by Name ", 0)
        modGlobalFunction.ResultToCBO(cboDept1, "select DName from NewDept where Isnull(IsExist,0)<>1 and Isnull(IsSalesMan,0)<>1", 0)
        lstDirectFinish.Items.Clear()

        strSql = "select Value1  from SystemSet where Kind='DirectFinish'"
        ' Both lists are cleared before loading, so an unchecked gate below leaves its list empty
        ' rather than stale.
        lstNotFinished.Items.Clear()
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' And does not short-circuit, so the query always runs. The items are added only when
        ' chkGetAtFirst was checked earlier from the DealUnfinishRecord row. Moving this block
        ' above that section would make it read a stale check-box state.
        If rs.RecordCount > 0 And chkGetAtFirst.Checked Then
            For i = 0 To rs.RecordCount - 1
                lstDirectFinish.Items.Add(rs.Fields("Value1").Value)
                rs.MoveNext()
            Next
        End If
        rs.Close()

        strSql = "select Value1  from SystemSet where Kind='NotFinished'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Gated by chkMustFinished, which is set from AutoAccept Value4 earlier in this function.
        ' Each NotFinished row adds one item, with duplicates kept.
        If rs.RecordCount > 0 And chkMustFinished.Checked Then
            For i = 0 To rs.RecordCount - 1
                lstNotFinished.Items.Add(rs.Fields("Value1").Value)
                rs.MoveNext()
            Next
        End If
        rs.Close()

        strSql = "select Value1 from SystemSet where Kind='OpenTemp'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                ' Direct Boolean conversion of Value1, as in the sections above.
                chkOpenProduceTemp.Checked = rs.Fields(0).Value
            Else
                chkOpenProduceTemp.Checked = False
            End If
        End If
        rs.Close()

        'IntervalTime
        txtIntervalTime.Text = ""
        strSql = "select Value1 from SystemSet where Kind='IntervalTime'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                ' The stored text is shown as-is and is not checked here as a number.
                txtIntervalTime.Text = rs.Fields(0).Value
            End If
        End If
        rs.Close()


        '回退员工是否确定
        Dim dt As New DataTable()
        ' Isnull makes a null Value1 read as "1". Together with the Else branch, a missing row
        ' also counts as on. Only a stored "0" unchecks the box; "2", for instance, checks it.
        strSql = " SELECT Isnull(Value1,'1') FROM SystemSet WHERE Kind ='RollBackState'"
        dt = modDataBase.DataS(strSql)
        If dt.Rows.Count > 0 Then
            If dt.Rows(0).Item(0).ToString <> "0" Then
                chkRollBackState.Checked = True
            Else
                chkRollBackState.Checked = False
            End If
        Else
            chkRollBackState.Checked = True
        End If
        dt.Dispose()

        '回退后员工重新开始计时
        Dim lngValue As Integer = 0
        ' Isnull turns a null into 0, and only a value of exactly 1 checks the box.
        lngValue = modDataBase.GetFirstRecord(" SELECT Isnull(Value1,0) Value1 FROM SystemSet WHERE Kind ='StartNewTry'", 1, 0)
        If lngValue = 1 Then
            chkStarNewTry.Checked = True
        Else
            chkStarNewTry.Checked = False
        End If

        chkEndExplorer.Checked = False
        chkSignOut.Checked = False
        strSql = "select Value1,Value2 from SystemSet where kind='ProcedureOnly'"
        ' Both check boxes are reset above, so only a stored "1" in Value1 or Value2 turns them
        ' on.
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = "1" Then
                    chkEndExplorer.Checked = True
                End If
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                If rs.Fields(1).Value = "1" Then
                    chkSignOut.Checked = True
                End If
            End If
        End If
        rs.Close()
    End Function
#End Region

#Region "对照设置"
    ''' <summary>
    ''' The label list is a fixed index table: position k of ArrWord1 names the stored word whose
    ''' replacement ends up in position k of ArrWord2 and then in a particular text box. Rows whose
    ''' Value1 is not one of the 14 labels are ignored. When the same label appears twice, the later
    ''' row wins.
    ''' </summary>
    Private Function getContrast()
        '文字对照设置
        Dim i As Integer
        Dim ArrWord1 As ArrayList = New ArrayList() '需对照的项
        Dim ArrWord2 As ArrayList = New ArrayList() '系统中的项
        Dim rs As New Recordset
        ArrWord1.Add("质检") '0
        ArrWord1.Add("发货") '1
        ArrWord1.Add("认证号1")
        ArrWord1.Add("认证号2")
        ArrWord1.Add("上颌")
        ArrWord1.Add("下颌")
        ArrWord1.Add("性别")
        ArrWord1.Add("试戴类型")
        ArrWord1.Add("订单类型")
        ArrWord1.Add("烤瓷")
        ArrWord1.Add("铸造冠")
        ArrWord1.Add("活动")
        ArrWord1.Add("报价") '12
        ArrWord1.Add("实价") '13

        ' ArrWord2 is pre-filled with 14 empty strings because assigning ArrayList.Item at an
        ' index that does not exist throws ArgumentOutOfRangeException. This bound must grow with
        ' ArrWord1. Unmatched labels therefore show as empty text boxes.
        For i = 0 To 13
            ArrWord2.Add("")
        Next

        rs.Open("select Value1,Value2 from SystemSet where kind='WordContrast'", _
                cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                ' Rows where either column is null are skipped.
                If Not IsDBNull(rs.Fields(0).Value) And Not IsDBNull(rs.Fields(1).Value) Then
                    ' IndexOf matches the whole stored text exactly. For example, a row whose
                    ' Value1 is 发货 is found at index 1, so its Value2 ends up in txtSend.
                    If ArrWord1.IndexOf(rs.Fields(0).Value) >= 0 Then
                        ArrWord2.Item(ArrWord1.IndexOf(rs.Fields(0).Value)) = rs.Fields(1).Value
                    End If
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()

        ' The text boxes read fixed positions 0 to 13, so the order of the ArrWord1 Adds and these
        ' assignments must stay in step.
        txtFinish.Text = ArrWord2.Item(0)
        txtSend.Text = ArrWord2.Item(1)
        txtCerNum1.Text = ArrWord2.Item(2)
        txtCerNum2.Text = ArrWord2.Item(3)
        txtPosUp.Text = ArrWord2.Item(4)
        txtPosDown.Text = ArrWord2.Item(5)
        txtSex.Text = ArrWord2.Item(6)
        txtTryKind.Text = ArrWord2.Item(7)
        txtReasonDept.Text = ArrWord2.Item(8)
        txtQCKind1.Text = ArrWord2.Item(9)
        txtQCKind2.Text = ArrWord2.Item(10)
        txtQCKind3.Text = ArrWord2.Item(11)
        txtPrice.Text = ArrWord2.Item(12)
        txtRPrice.Text = ArrWord2.Item(13)
    End Function
#End Region


#Region "客户和人员设定"
    ''' <summary>
    ''' Fills the customer-kind and employee pickers, reloads the stored NoMoneyPrintCusKind and
    ''' ReDoEmp lists, and sets the sell department. No value is returned.
    ''' </summary>
    Private Function getCustomSet()
        ' cboCustomKind and cboCusKind receive the same distinct customer kinds from Hospital.
        ResultToCBO(Me.cboCustomKind, "select Distinct CusKind from Hospital", 0)
        ResultToList(Me.lstCustomKind, "select Distinct Value1 from SystemSet where Kind='NoMoneyPrintCusKind'")
        ResultToCBO(Me.cboCusKind, "select Distinct CusKind from Hospital", 0)
        ResultToCBO(Me.cboSpeDept, "select Distinct Dept from Employ", 0)
        ResultToCBO(Me.cboSpeEmp, "select Distinct Name from Employ", 0)
        ResultToList(Me.lstReDoEmp, "select Distinct Value1 from SystemSet where Kind='ReDoEmp'")
        ' The first SystemSet value of Kind SellDept is written straight into the combo text,
        ' whether or not it appears among the combo's items.
        cboSellDept.Text = modDataBase.GetFirstRecord("select value1 from systemset where kind='SellDept'", 0, 0)
        ' The tree and area loading run last, after every picker above is filled.
        SetTVContent()
        getArea(0)
    End Function
#End Region

#End Region



End Class
