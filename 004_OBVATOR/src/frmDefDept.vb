'工序定义：工序（Dept）的名称、编号、备注、质检、工作量计算方式、计划用时及其比例，以及工序可做的产品（DProduct）
Partial Class frmDefDept

    ''' <summary>
    ''' Places the form a quarter of the way down the spare height and centred across sizePForm; for
    ''' example a height of 800 and a form of 400 gives Top = 100. It then fills the kind and
    ''' product lists, loads the process list and finally clears the editor so it starts with
    ''' nothing selected.
    ''' </summary>
    Private Sub frmDefDept_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' The context menu's delete and rename items both act on whatever is selected in
            ' lstDept.
            lstDept.ContextMenu = ctmDept
            ' Only valid products with a non-empty Kind supply the kind choices, each kind once.
            ResultToCBO(cboProKind, "select distinct Kind from Product where Isnull(IsInvalid,0)=0 and Isnull(Kind,'')<>''", 1)
            ResultToList(lstAllPro, "select Name from Product where Isnull(IsInvalid,0)=0 order by Name")
            getDept()
            ClearDept()
        Catch ex As Exception
            ' Inside the Catch, Err carries the caught exception, so its number, source and
            ' description describe this failure.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmDefDept", "frmDefDept_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmDefDept_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        blnDefDept = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub getDept()
        ' Rows with IsExist=1 are hidden, and a null IsExist counts as present. Equal Dorder
        ' values fall back to ID order.
        ResultToList(lstDept, "select Name from Dept where Isnull(IsExist,0)<>1 order by Dorder,ID")
    End Sub

    Private Sub ClearDept()
        ' With no selection, a later save finds no old name, gets intID 0 and inserts a new
        ' process rather than updating one.
        lstDept.SelectedIndex = -1
        txtName.Text = ""
        txtFName.Text = ""
        txtRemark.Text = ""
        txtNum.Text = ""
        ' The time boxes start at "0" so the numeric check in cmdSave passes when the user leaves
        ' them alone.
        txtDay.Text = "0" : txtHour.Text = "0" : txtMin.Text = "0"
        txtPercent.Text = "0"
        ChkQCDept.Checked = False
        ' Mode 0 (by product) is the default, matching the Case Else on load.
        rdbProduct.Checked = True
        lstDeptPro.Items.Clear()
    End Sub

    '选中工序：显示其设置和可做的产品
    Private Sub lstDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDept.SelectedIndexChanged
        Try
            ' ClearDept raises this event by setting SelectedIndex to -1; exiting here keeps the
            ' editor blank.
            If lstDept.SelectedItem Is Nothing Then Exit Sub
            ' Looks up only non-deleted rows. cmdSave keeps names unique among those rows, so top
            ' 1 finds the single match.
            Dim dt As DataTable = ParamTable("select top 1 * from Dept where Name=@p0 and Isnull(IsExist,0)<>1", lstDept.SelectedItem.ToString)
            If dt.Rows.Count = 0 Then Exit Sub
            Dim dr As DataRow = dt.Rows(0)
            txtName.Text = dr("Name") & ""
            txtFName.Text = dr("FName") & ""
            txtNum.Text = dr("Dorder") & ""
            txtRemark.Text = dr("Remark") & ""
            ' Val turns a null or non-numeric column into 0, so empty numbers display as "0".
            txtPercent.Text = Val(dr("PlanPercent") & "")
            txtDay.Text = Val(dr("Days") & "")
            txtHour.Text = Val(dr("Hours") & "")
            txtMin.Text = Val(dr("Mins") & "")
            ' Only an ISQC of 1 checks the box; null or any other value leaves it unchecked.
            ChkQCDept.Checked = Val(dr("ISQC") & "") = 1
            ' IsModle 1 selects rdbModle and 2 selects rdbFacNum; anything else, null included,
            ' falls back to rdbProduct. cmdSave writes back the same codes.
            Select Case Val(dr("IsModle") & "")
                Case 1 : rdbModle.Checked = True
                Case 2 : rdbFacNum.Checked = True
                Case Else : rdbProduct.Checked = True
            End Select
            lstDeptPro.Items.Clear()
            ' The product list is keyed by the process ID, not by its name.
            For Each drPro As DataRow In ParamTable("select PName from DProduct where DID=@p0 order by PName", dr("ID")).Rows
                lstDeptPro.Items.Add(drPro(0) & "")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If txtName.Text.Trim = "" Then
                MsgBox("请输入工序名称！")
                txtName.Focus()
                Exit Sub
            End If
            ' And binds tighter than Or, so the number is checked only when it is filled in, while
            ' all three time boxes must always be numeric. For example, an empty number with Day
            ' "2" passes, and a number of "a" fails. txtPercent is not checked; Val below reduces
            ' it to its leading number or 0.
            If txtNum.Text.Trim <> "" And Not IsNumeric(txtNum.Text) Or Not IsNumeric(txtDay.Text) Or Not IsNumeric(txtHour.Text) Or Not IsNumeric(txtMin.Text) Then
                MsgBox("编号和计划用时必须为数字！")
                Exit Sub
            End If
            ' The old name is the list selection. With none it is "", the lookup finds no row, and
            ' intID becomes 0, which means insert.
            Dim strOld As String = IIf(lstDept.SelectedItem Is Nothing, "", lstDept.SelectedItem & "")
            Dim intID As Integer = CInt(Val(ParamScalar("select top 1 ID from Dept where Name=@p0 and Isnull(IsExist,0)<>1", strOld) & ""))
            '新名称已被另一工序使用
            If CInt(ParamScalar("select count(ID) from Dept where Name=@p0 and Isnull(IsExist,0)<>1 and ID<>@p1", txtName.Text.Trim, intID)) > 0 Then
                MsgBox("工序【" & txtName.Text.Trim & "】已经存在，请重新输入！")
                txtName.Focus()
                Exit Sub
            End If
            Dim intModle As Integer = IIf(rdbModle.Checked, 1, IIf(rdbFacNum.Checked, 2, 0))
            ' These values bind by position to @p0..@p10. Index 8 (intID) appears only in the
            ' update's WHERE; the insert skips @p8 and writes IsExist as 0. An empty number is
            ' stored as DBNull. CInt rounds half to even, so "2.5" days is stored as 2.
            Dim values() As Object = {txtName.Text.Trim, txtFName.Text.Trim, IIf(txtNum.Text.Trim = "", DBNull.Value, Val(txtNum.Text)), CInt(Val(txtDay.Text)), CInt(Val(txtHour.Text)),
                                      CInt(Val(txtMin.Text)), IIf(ChkQCDept.Checked, 1, 0), intModle, intID, txtRemark.Text.Trim, Val(txtPercent.Text)}
            If intID = 0 Then
                ' SCOPE_IDENTITY returns the new row's ID, which the product rows below need.
                intID = CInt(ParamScalar("insert into Dept (Name,FName,Dorder,Days,Hours,Mins,ISQC,IsModle,IsExist,Remark,PlanPercent) values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,0,@p9,@p10) select SCOPE_IDENTITY()", values))
            Else
                ParamExecute("update Dept set Name=@p0,FName=@p1,Dorder=@p2,Days=@p3,Hours=@p4,Mins=@p5,ISQC=@p6,IsModle=@p7,Remark=@p9,PlanPercent=@p10 where ID=@p8", values)
            End If
            ' The product links are replaced as a whole: every DProduct row for the process is
            ' deleted, then each list item is inserted in its own statement. A failure partway
            ' leaves only the rows inserted so far.
            ParamExecute("delete from DProduct where DID=@p0", intID)
            For Each strPro As String In lstDeptPro.Items
                ParamExecute("insert into DProduct (DID,PName) values (@p0,@p1)", intID, strPro)
            Next
            showMSG("保存成功！", msgStyle.sysOK)
            getDept()
            ClearDept()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmDefDept", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    '删除工序：已有员工或部门用到的工序只作废（IsExist=1）
    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        Try
            If lstDept.SelectedItem Is Nothing Then Exit Sub
            If MsgBox("确定要删除工序【" & lstDept.SelectedItem & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ' A soft delete: the row and its DProduct links stay in the database, but every query
            ' here filters IsExist<>1, so the process disappears from the list and from the name
            ' checks.
            ParamExecute("update Dept set IsExist=1 where Name=@p0 and Isnull(IsExist,0)<>1", lstDept.SelectedItem.ToString)
            getDept()
            ClearDept()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '修改工序名称：工序、员工工序和部门工序一起改
    Private Sub mnuModifyDName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModifyDName.Click
        Try
            If lstDept.SelectedItem Is Nothing Then Exit Sub
            Dim frm As New frmModifyDName
            frm.ShowDialog()
            ' The new name is read before Dispose; a cancelled dialog is expected to leave it
            ' empty.
            Dim strNew As String = frm.strNewDName.Trim
            frm.Dispose()
            ' An empty or unchanged name abandons the rename.
            If strNew = "" Or strNew = lstDept.SelectedItem Then Exit Sub
            If CInt(ParamScalar("select count(ID) from Dept where Name=@p0 and Isnull(IsExist,0)<>1", strNew)) > 0 Then
                MsgBox("工序【" & strNew & "】已经存在，请重新输入！")
                Exit Sub
            End If
            ' EmployProduce is updated first because its subquery finds the process by its old
            ' name. If the two statements ran in the other order, the subquery would match
            ' nothing.
            ParamExecute("update EmployProduce set Produce=@p0 where PID in (select ID from Dept where Name=@p1 and Isnull(IsExist,0)<>1)" &
                         " update Dept set Name=@p0 where Name=@p1 and Isnull(IsExist,0)<>1", strNew, lstDept.SelectedItem.ToString)
            ' The list item is replaced in place instead of reloading the list, so the selection
            ' position is kept.
            lstDept.Items(lstDept.SelectedIndex) = strNew
            txtName.Text = strNew
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '工序可做的产品
    Private Sub cboProKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProKind.SelectedIndexChanged, txtSearchAllPro.TextChanged
        Try
            lstAllPro.Items.Clear()
            ' An empty kind or '全部' means all kinds. The search text matches anywhere in the name;
            ' for example "ab" becomes '%ab%'.
            For Each dr As DataRow In ParamTable("select Name from Product where Isnull(IsInvalid,0)=0 and (@p0='' or @p0='全部' or Kind=@p0) and Name like @p1 order by Name",
                                                 cboProKind.Text, "%" & txtSearchAllPro.Text.Trim & "%").Rows
                lstAllPro.Items.Add(dr(0) & "")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtSearchDeptPro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchDeptPro.TextChanged
        ' FindString matches the first item that begins with the text. When nothing matches, the
        ' selection stays as it was.
        Dim i As Integer = lstDeptPro.FindString(txtSearchDeptPro.Text.Trim)
        If i >= 0 Then lstDeptPro.SelectedIndex = i
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, lstAllPro.DoubleClick
        For Each obj As Object In lstAllPro.SelectedItems
            ' IndexOf skips products already listed, so saving never inserts the same product
            ' twice from the list.
            If lstDeptPro.Items.IndexOf(obj) < 0 Then lstDeptPro.Items.Add(obj)
        Next
    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        ' Adds only what lstAllPro currently shows, that is, the kind and search filter's result.
        For Each obj As Object In lstAllPro.Items
            If lstDeptPro.Items.IndexOf(obj) < 0 Then lstDeptPro.Items.Add(obj)
        Next
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click, lstDeptPro.DoubleClick
        ' Removal runs from the highest selected index down, because each removal shifts the items
        ' after it. For example, with 1 and 3 selected, removing 3 first leaves index 1 still
        ' valid.
        For i As Integer = lstDeptPro.SelectedIndices.Count - 1 To 0 Step -1
            lstDeptPro.Items.RemoveAt(lstDeptPro.SelectedIndices(i))
        Next
    End Sub

    Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        ' If the process is saved with an emptied list, cmdSave deletes all of its DProduct rows.
        lstDeptPro.Items.Clear()
    End Sub
End Class
