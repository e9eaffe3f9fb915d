' Loads and saves the settings behind the stock-out, redo and per-point (dot) money pages of the
' system settings form. Most settings live in the SystemSet table as one row per Kind, with values
' in Value1, Value2 and Value4. Loaders read those rows into check boxes, combos and lists. Savers
' delete the Kind's rows and insert one fresh row, so a Kind keeps a single row. Work-type factors
' are the exception: they are kept in EmployWorkType, one row per work type, and are updated or
' inserted by ID.
Imports System.Windows.Forms
Imports System.Data
Imports DentalLibrary.Utility
Imports DentalLibrary.Dal
Imports DentalLibrary.BaseMessage
Imports OBVATOR.modOrder
Imports OBVATOR.modWare
Imports OBVATOR.modDataBase
Imports OBVATOR.modGlobalFunction


Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    '=============================================================================
    '    函 数 名 :getWareOut 
    '    全 称：  Private Function getWareOut() As Object
    '    创建时间 : 2008-3-21
    ' =============================================================================
    Private Function getWareOut() As Object

        Dim k As Integer
        Dim ssql As String
        ' countKind must report exactly one WareOutKind row before the controls are filled from
        ' it. With zero or duplicate rows, every row of that Kind is deleted and a default row
        ' ('0','0','1') is written instead.
        ssql = "select ID from SystemSet where kind='WareOutKind'"
        ' Sets the default before reading, so the combo stays at index 0 when the row is new or
        ' Value1 is neither "1" nor "2".
        cboOutKind.SelectedIndex = 0
        If countKind(ssql) <> 1 Then
            ssql = "delete from SystemSet where kind='WareOutKind'"
            executeSQL(ssql)
            ssql = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('WareOutKind','0','0','1')"
            executeSQL(ssql)
        Else
            Dim rs As New ADODB.Recordset

            ssql = "select Value1,Value2,Value4 from SystemSet where kind='WareOutKind'"
            rs.Open(ssql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ' Value1 maps to the out-kind combo ("1" gives index 1, "2" gives index 2). Value2
            ' drives chkAverage and Value4 drives chknoWarehouse, where only "1" means checked. A
            ' DBNull value leaves that control as it was.
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs(0).Value) Then
                    If rs(0).Value = "1" Then
                        cboOutKind.SelectedIndex = 1
                    ElseIf rs(0).Value = "2" Then
                        cboOutKind.SelectedIndex = 2
                    End If
                End If

                If Not IsDBNull(rs(1).Value) Then
                    If rs(1).Value = "1" Then
                        chkAverage.Checked = True
                    Else
                        chkAverage.Checked = False
                    End If
                End If

                If Not IsDBNull(rs(2).Value) Then
                    If rs(2).Value = "1" Then
                        chknoWarehouse.Checked = True
                    Else
                        chknoWarehouse.Checked = False
                    End If
                End If
            End If
            rs.Close()
        End If
        ' WHApplayPrint uses the same one-row rule as WareOutKind. The default row checks nothing
        ' on screen during this load, because the controls are only set from an existing single
        ' row.
        ssql = "select ID from SystemSet where kind='WHApplayPrint'"
        If countKind(ssql) <> 1 Then
            ssql = "delete from SystemSet where kind='WHApplayPrint'"
            executeSQL(ssql)
            ssql = "insert into SystemSet (Kind,Value1,Value2) values ('WHApplayPrint','1','0')"
            executeSQL(ssql)
        Else
            Dim rsh As New ADODB.Recordset
            ssql = "select Value1,Value2 from SystemSet where kind='WHApplayPrint'"
            rsh.Open(ssql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rsh.RecordCount = 1 Then
                If Not IsDBNull(rsh(0).Value) Then
                    If rsh(0).Value = "1" Then
                        chkWHPrintDetail.Checked = True
                    Else
                        chkWHPrintDetail.Checked = False
                    End If
                End If
                If Not IsDBNull(rsh(1).Value) Then
                    If rsh(1).Value = "1" Then
                        chkWHPrintSum.Checked = True
                    Else
                        chkWHPrintSum.Checked = False
                    End If
                End If
            End If
            rsh.Close()
        End If

        ' After the stock-out rows are read, the product-kind, product-name and tooth lists are
        ' filled, then the department and warehouse-class lists are filled from distinct SystemSet
        ' values.
        Call GetProKind()
        Call getProName("")
        Call selectKind()
        Call selectToothPro("")

        Call ResultToList(lstNobleMDept, "select Distinct Value1 from SystemSet where Kind='NobleMaterialDept'")
        Call ResultToList(lstWareHouseClass, "select Distinct Value1 from SystemSet where Kind='WareHouseClass'")
        ' DaysAdd picks the radio button. A value of 1 checks RadioButton1 and 2 checks
        ' RadioButton2. Any other value leaves both radio buttons unchanged.
        k = CInt(GetFirstRecord("select value1 from systemset where kind='DaysAdd'", 1, 0))
        If k = 1 Then
            RadioButton1.Checked = True
        ElseIf k = 2 Then
            RadioButton2.Checked = True
        End If

    End Function

    '=============================================================================
    '    函 数 名 :GetRedoEmploy 
    '    全 称：  Private Sub GetRedoEmploy()
    '    创建时间 : 2008-3-25
    ' =============================================================================
    Private Sub GetRedoEmploy()

        Dim dt As New DataTable
        Dim i As Integer
        Dim ssql As String = ""
        i = 0

        ssql = "select Value1 from Systemset where Kind='RedoPerson' order by Value1 "
        dt = DataS(ssql)
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                ' Each name is added only if it is not already in the list. Calling this again
                ' never duplicates entries, and it never removes names that are already there.
                If lstRedoEmploy.Items.IndexOf(dt.Rows(i).Item(0)) < 0 Then lstRedoEmploy.Items.Add(dt.Rows(i).Item(0))
            Next
        End If

        dt.Dispose()
    End Sub

    '=============================================================================
    '    函 数 名 :getDeptEmploy 
    '    全 称：  Private Sub getDeptEmploy(ByVal Dept As String)
    ' =============================================================================
    Private Sub getDeptEmploy(ByVal Dept As String)
        Dim dt As New DataTable
        Dim ssql As String = ""

        ' Doubling single quotes keeps a department name such as O'Neil inside the SQL string
        ' literal. Only rows with the given Worked value are returned.
        ssql = "select Othername,Name from employ where Dept ='" & Replace(Dept, "'", "''") & "' and Worked ='在职' Order by Othername "
        dt = DataS(ssql)
        ' The list is rebound only when rows come back, so an empty department leaves the previous
        ' DataSource showing.
        If dt.Rows.Count > 0 Then
            lstEmploy.DataSource = dt
            lstEmploy.DisplayMember = "Othername"
        End If

    End Sub

    '=============================================================================
    '    函 数 名 :GetDgvComboxItem 
    '    全 称：  Private Function GetDgvComboxItem(ByVal ColConten() As String,Optional ByVal DgvcomboxColumn As DentalLibrary.DataGridViewEx.DataGridViewComboEditBoxColumn = Nothing, Optional ByVal DgvcomboxCell As DentalLibrary.DataGridViewEx.DataGridViewComboEditBoxCell = Nothing) As Object
    ' =============================================================================
    Private Function GetDgvComboxItem(ByVal ColConten() As String, Optional ByVal DgvcomboxColumn As DataGridViewEx.DataGridViewComboEditBoxColumn = Nothing, Optional ByVal DgvcomboxCell As DataGridViewEx.DataGridViewComboEditBoxCell = Nothing)
        ' Adds each string to the column's items, the cell's items, or both, depending on which
        ' optional argument is given. Strings already present are skipped. An empty array changes
        ' nothing.
        Dim i As Integer = 0
        If ColConten.Length > 0 Then
            If Not IsNothing(DgvcomboxColumn) Then
                For i = 0 To ColConten.Length - 1
                    If DgvcomboxColumn.Items.IndexOf(ColConten(i)) < 0 Then
                        DgvcomboxColumn.Items.Add(ColConten(i))
                    End If
                Next
            End If
            If Not IsNothing(DgvcomboxCell) Then
                For i = 0 To ColConten.Length - 1
                    If DgvcomboxCell.Items.IndexOf(ColConten(i)) < 0 Then
                        DgvcomboxCell.Items.Add(ColConten(i))
                    End If
                Next
            End If

        End If
    End Function

    '============================================================
    '过程名：getReDoReason   
    '日期：2007-08-15
    '功能：返工原因
    '============================================================
    Private Sub getReDoReason()
        Dim ssql As String = ""

        Dim dt, dtD As DataTable

        ' Isnull turns missing values into '0', so the comparisons below never see DBNull. A
        ' stored "1" converts to 1 and checks the box, and anything else unchecks it.
        ssql = "select Isnull(Value1,'0') Value1,Isnull(Value2,'0') Value2,Isnull(Value4,'0') Value4 from SystemSet where Kind='RedoAllPos'"
        dt = New DataTable
        dt = DataS(ssql)
        If dt.Rows.Count > 0 Then
            If dt.Rows(0).Item("Value1") = 1 Then
                chkRedoAll.Checked = True
            Else
                chkRedoAll.Checked = False
            End If

            If dt.Rows(0).Item("Value2") = 1 Then
                chkRedoMust.Checked = True
            Else
                chkRedoMust.Checked = False
            End If

            If dt.Rows(0).Item("Value4") = 1 Then
                chkReSave.Checked = True
            Else
                chkReSave.Checked = False
            End If
        End If

        ' RedoAutoTransferDept Value1 of 0 unchecks chkAutoTransfer, and any other number checks
        ' it. If there is no row, the box keeps its state.
        ssql = "select isnull(Value1,'0') Value1 from SystemSet where Kind='RedoAutoTransferDept'"
        dtD = New DataTable
        dtD = DataS(ssql)
        If dtD.Rows.Count > 0 Then
            If dtD.Rows(0).Item("Value1") = 0 Then
                chkAutoTransfer.Checked = False
            Else
                chkAutoTransfer.Checked = True
            End If
        End If

        ' Only departments whose IsExist is null or 0 are offered.
        ResultToCBO(cboEDept, " select distinct DName from newdept where Isnull(IsExist,0) =0 ", 0)
        GetRedoEmploy()
    End Sub

    '=============================================================================
    '    函 数 名 :getDodSet 
    '    功    能：读取每点金额、工资计算方式、统计日期和工种系数（FID 为工种的 ID）
    ' =============================================================================
    Private Sub getDodSet()
        ' Value2 "1" means rdbNoLevel, matching what SaveDodSet writes from that radio button.
        Dim dt As DataTable = DataS("select Value1,Value2 from SystemSet where Kind='DotMoney'")
        If dt.Rows.Count > 0 Then
            txtMoney.Text = dt.Rows(0).Item("Value1").ToString
            If dt.Rows(0).Item("Value2").ToString = "1" Then rdbNoLevel.Checked = True Else rdbLevel.Checked = True
        End If
        ' Selects the combo item whose text equals the stored MddetailCheck value. If there is no
        ' match, IndexOf gives -1 and nothing is selected.
        cboDateKind.SelectedIndex = cboDateKind.Items.IndexOf(GetFirstRecord("select Value1 from SystemSet where Kind='MddetailCheck'"))
        dgvFactor.Rows.Clear()
        ' Column order WorkName, Factor, ID fills the grid in that order. This puts the row's ID
        ' in the FID cell, which SaveDodSet later uses to choose between update and insert.
        For Each dr As DataRow In DataS("select WorkName,Factor,ID from EmployWorkType order by ID").Rows
            dgvFactor.Rows.Add(dr.ItemArray)
        Next
    End Sub

    '=============================================================================
    '    函 数 名 :SaveDodSet 
    '    全 称：  Private Sub SaveDodSet()
    ' =============================================================================
    Private Sub SaveDodSet()
        Dim k, Value1 As Integer
        Dim ssql As String = ""
        Dim sMoney As String = ""

        k = 0
        Value1 = 0

        ' Value1 here becomes the DotMoney Value2 column: 1 for rdbNoLevel, 0 otherwise.
        If rdbNoLevel.Checked = True Then
            Value1 = 1
        End If

        '计算小数点的精度
        If Trim(txtMoney.Text) <> "" Then
            sMoney = Trim(txtMoney.Text)
        End If
        ' The insert runs only if the delete succeeded. When txtMoney is blank, an empty string is
        ' stored.
        ssql = "delete from SystemSet where kind='DotMoney'"
        If executeSQL(ssql) Then
            ssql = "insert into SystemSet (Kind,Value1,Value2) values ('DotMoney','" & Replace(sMoney, "'", "''") & "'," & Value1 & ")"
            executeSQL(ssql)
        End If

        ' MddetailCheck is rewritten only when a date kind is selected, so an empty selection
        ' keeps the old row.
        If cboDateKind.SelectedIndex > -1 Then
            ssql = "delete from SystemSet where kind='MddetailCheck'"
            If executeSQL(ssql) Then
                ssql = "insert into SystemSet (Kind,Value1) values ('MddetailCheck','" & Replace(Trim(cboDateKind.Text), "'", "''") & "')"
                executeSQL(ssql)
            End If
        End If

        ' 保存工种系数
        If dgvFactor.Rows.Count > 0 Then
            ' The loop stops one row short of the end. For example, with 4 grid rows k runs 0 to 2
            ' and the last row is not saved.
            For k = 0 To dgvFactor.Rows.Count - 2
                ssql = ""
                ' Validation stops at the first bad row and selects the offending cell. Rows
                ' before it have already been written by then.
                If IsDBNull(dgvFactor.Rows(k).Cells("工种").Value) Or IsDBNull(dgvFactor.Rows(k).Cells("系数").Value) Then
                    MsgBox("请输入工种或系数！") : dgvFactor.ClearSelection() : dgvFactor.Rows(k).Cells("工种").Selected = True : Exit Sub
                End If
                If Trim(dgvFactor.Rows(k).Cells("工种").Value) = "" Then
                    MsgBox("请输入工种") : dgvFactor.ClearSelection() : dgvFactor.Rows(k).Cells("工种").Selected = True : Exit Sub
                End If
                ' When the row already has an ID, the duplicate check excludes that row. For
                ' example, FID 5 named "A" counts only other rows named "A" with ID <> 5, so
                ' renaming nothing is not treated as a duplicate.
                If Convert.ToString(dgvFactor.Rows(k).Cells("FID").Value) <> "" Then ssql = " And ID <>" & dgvFactor.Rows(k).Cells("FID").Value
                If GetFirstRecord("Select Count(ID) From EmployWorkType Where WorkName='" & Replace(Trim(dgvFactor.Rows(k).Cells("工种").Value), "'", "''") & "' " & ssql, 1, 0) > 0 Then MsgBox("已存在相同工种，请重新输入！") : dgvFactor.ClearSelection() : dgvFactor.Rows(k).Cells("工种").Selected = True : Exit Sub
                ' OrElse skips the "<= 0" comparison when the cell is not numeric.
                If Not IsNumeric(dgvFactor.Rows(k).Cells("系数").Value) OrElse dgvFactor.Rows(k).Cells("系数").Value <= 0 Then MsgBox("请输入大于0的数字系数") : dgvFactor.ClearSelection() : dgvFactor.Rows(k).Cells("系数").Selected = True : Exit Sub

                ssql = ""
                ' An empty FID marks a new row and leads to an insert. Otherwise the existing row
                ' is updated by its ID.
                If Convert.ToString(dgvFactor.Rows(k).Cells("FID").Value) = "" Then
                    ssql = " Insert into EmployWorkType(WorkName, Factor) values('" & Replace(CStr(dgvFactor.Rows(k).Cells("工种").Value), "'", "''") & "'," & dgvFactor.Rows(k).Cells("系数").Value & ")"
                Else
                    ssql = " Update EmployWorkType set Factor=" & dgvFactor.Rows(k).Cells("系数").Value & ",WorkName='" & Replace(CStr(dgvFactor.Rows(k).Cells("工种").Value), "'", "''") & "' Where ID =" & dgvFactor.Rows(k).Cells("FID").Value
                End If
                If ssql <> "" Then
                    If executeSQL(ssql) = False Then MsgBox("工种系数保存失败！") : Exit Sub
                End If
            Next
        End If

        ' Reloading gives newly inserted rows their IDs in FID. Without it, saving again would
        ' insert those rows a second time.
        getDodSet()
        showMSG("保存成功！", msgStyle.sysOK)

    End Sub

    '============================================================
    '过程名：saveReason   
    '日期：2007-08-15
    '功能：保存返工原因
    '============================================================
    Private Function saveReason()
        ' k3 counts the sections saved (redo persons, RedoAllPos, auto transfer). The success
        ' message appears when at least one of them went through.
        Dim i, k, k1, k4, k3, Value1 As Integer
        Dim ssql As String
        k = 0
        Value1 = 0
        k3 = 0
        k4 = 0
        k1 = 0

        ' With an empty list the RedoPerson rows are left untouched, so clearing the list cannot
        ' clear the stored names.
        If lstRedoEmploy.Items.Count > 0 Then
            ssql = "delete from SystemSet where kind='RedoPerson' "
            If executeSQL(ssql) Then
                For i = 0 To lstRedoEmploy.Items.Count - 1
                    ssql = "insert into SystemSet (Kind,Value1) values ('RedoPerson','" & Replace(CStr(lstRedoEmploy.Items(i)), "'", "''") & "' )"
                    If executeSQL(ssql) Then

                    Else
                        MsgBox("内返权限人保存失败！")
                        ' On a failed insert the remaining names are skipped and k3 is not
                        ' incremented. Names inserted before the failure stay saved.
                        GoTo SaveRedoAllPos
                    End If
                Next
                k3 = k3 + 1
            End If
        End If

SaveRedoAllPos:
        ssql = "delete from SystemSet where kind='RedoAllPos' "
        If executeSQL(ssql) Then
            If chkRedoAll.Checked = True Then
                k = 1
            Else
                k = 0
            End If

            If chkRedoMust.Checked = True Then
                Value1 = 1
            Else
                Value1 = 0
            End If

            If chkReSave.Checked = True Then
                k4 = 1
            Else
                k4 = 0
            End If

            ' Flags are stored as '1' or '0' text, which getReDoReason reads back through Isnull
            ' and compares to 1.
            ssql = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('RedoAllPos','" & k & "','" & Value1 & "','" & k4 & "')"
            If executeSQL(ssql) Then

            Else
                MsgBox("返工保存牙位失败！")
                GoTo SaveAutoTransfer
            End If
            k3 = k3 + 1
        End If

SaveAutoTransfer:
        '保存部门、商化自动转到外发返工
        ssql = "delete from SystemSet where kind='RedoAutoTransferDept'"
        If executeSQL(ssql) Then
            If chkAutoTransfer.Checked = True Then
                k1 = 1
            Else
                k1 = 0
            End If
            ssql = "insert into SystemSet (Kind,Value1) values ('RedoAutoTransferDept','" & k1 & "')"
            If executeSQL(ssql) Then

            Else
                ' A failed insert here jumps straight to the result without a message and without
                ' counting this section. For example, if the persons saved but RedoAllPos failed,
                ' k3 is 1 and the success message follows the failure message.
                GoTo ShowResult
            End If

            k3 = k3 + 1
        End If

ShowResult:
        If k3 >= 1 Then
            showMSG("保存成功", msgStyle.sysOK)
        End If
    End Function

End Class
