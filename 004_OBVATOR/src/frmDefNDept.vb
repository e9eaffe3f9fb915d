' Maintains departments in the newdept table and the Dept entries linked to each through
' NewDeptProcedure. intfrm loads the department list and the pickable Dept names. Selecting a
' department fills the name box, the IsSalesMan checkbox and lstProduce. Saving inserts or revives
' the department and rewrites its links. InsertAndDelete compares the stored links with lstProduce
' into InsertLst and DeleteLst, and InsertDeptProcedureChange then logs that difference, so it
' must run after InsertAndDelete for the same id and before the old links are deleted.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports ADODB
Public Class frmDefNDept
    ''' <summary>
    ''' IsSalesMan flags kept parallel to lstDept.Items: entry i belongs to department i, so every
    ''' add or remove on lstDept must make the matching change here.
    ''' </summary>
    Dim lstIsSalesMan As New ArrayList
    ''' <summary>
    ''' Dept names linked in lstProduce but not yet stored for the department; filled by
    ''' InsertAndDelete and logged with Type 1 by InsertDeptProcedureChange.
    ''' </summary>
    Dim InsertLst As New ArrayList
    ''' <summary>
    ''' Dept names stored for the department but no longer in lstProduce; logged with Type -1.
    ''' </summary>
    Dim DeleteLst As New ArrayList

    Private Sub GroupBox6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox6.Enter

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub cboProLine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lstProLine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub frmDefNDept_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the form horizontally within sizePForm and places it a quarter of the way
            ' down the spare height.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            intfrm()
          
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil; Nothing and DBNull give an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Resets the editor and reloads both lists from the database; called on load and after each
    ''' save.
    ''' </summary>
    Private Sub intfrm()
        txtName.Clear()
        lstDept.Items.Clear()
        lstIsSalesMan.Clear()
        chkIsSalesMan.Checked = False
        Dim xlsArr As Integer = 0
        Dim dt As New DataTable
        Dim strSql As String = ""
        strSql = "select Distinct Name,DOrder from Dept where isExist <> 1 order by DOrder "
        ResultToList(lstAllProduce, strSql)
        strSql = " select dname,IsSalesMan from newdept where isExist <> 1 order by id "
        dt = DataS(strSql)
        If dt.Rows.Count > 0 Then
            For xlsArr = 0 To dt.Rows.Count - 1
                ' Skips repeated names, and the flag is added only together with its name, so the
                ' two lists stay index-aligned; for a repeated name the first row's flag is kept.
                If Me.lstDept.Items.IndexOf(dt.Rows(xlsArr)("Dname")) < 0 Then
                    Me.lstDept.Items.Add(dt.Rows(xlsArr)("Dname"))
                    Me.lstIsSalesMan.Add(dt.Rows(xlsArr)("IsSalesMan"))
                   
                End If
            Next
        End If
    End Sub

    Private Sub lstAllProduce_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllProduce.SelectedIndexChanged
       
    End Sub

    Private Sub lstAllProduce_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllProduce.DoubleClick
        Try
            ' Links can only be added while a department is selected in lstDept; a Dept name
            ' already in lstProduce is not added twice.
            If lstDept.SelectedItems.Count <= 0 Then
                MsgBox("请先选择部门！")
                Exit Sub
            End If
            If lstProduce.Items.IndexOf(lstAllProduce.SelectedItem) < 0 Then
                lstProduce.Items.Add(lstAllProduce.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstProduce_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProduce.SelectedIndexChanged
       
    End Sub

    Private Sub lstProduce_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstProduce.MouseUp
       
    End Sub

    Private Sub frmDefNDept_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Clears the shared flag blnfrmDefNDept when the form closes.
            blnfrmDefNDept = False
            lstProduce.Items.Clear()
            txtName.Clear()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnColse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColse.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            If Trim(txtName.Text) = "" Then
                MsgBox("请输入部门名称")
                Exit Sub
            End If
            Dim xlsArr As Integer
            Dim rsNewDept As New ADODB.Recordset
            Dim NewDID As Integer = 0
            InsertLst.Clear()
            DeleteLst.Clear()



            ' Save goes ahead only when no department is selected, or when the selected one
            ' matches the typed name; with "A" selected and "B" typed it returns without saving,
            ' and renaming goes through mnuModify instead.
            If (lstDept.SelectedItems.Count <= 0 And Trim(txtName.Text) <> "") Or lstDept.SelectedItem = Trim(txtName.Text) Then
            Else
                Exit Sub
            End If

            ' The lookup also matches soft-deleted rows (isExist = 1), so re-entering a deleted
            ' name revives that row instead of adding a second one.
            Dim strSql As String = "select id,DName ,isExist,IsSalesMan from newdept where DName='" & SqlText(Trim(txtName.Text)) & "'  "
            rsNewDept.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsNewDept.RecordCount > 0 Then
                strSql = ""
                NewDID = rsNewDept.Fields(0).Value
                ' A soft-deleted row is revived by setting isExist to 0; a live row is only
                ' overwritten after the user confirms.
                If rsNewDept.Fields(2).Value = 1 Then
                    rsNewDept.Fields(2).Value = 0
                    If chkIsSalesMan.Checked = True Then
                        rsNewDept.Fields(3).Value = 1
                    Else
                        rsNewDept.Fields(3).Value = 0
                    End If
                    rsNewDept.Update()
                Else
                    If MsgBox("已经定义了相同的部门，是否进行修改？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        rsNewDept.Close()
                        Exit Sub
                    End If
                End If
                If chkIsSalesMan.Checked = True Then
                    rsNewDept.Fields(3).Value = 1
                Else
                    rsNewDept.Fields(3).Value = 0
                End If
                rsNewDept.Update()
                ' InsertAndDelete reads the links still stored for NewDID, so it has to run before
                ' the delete on the next line.
                InsertAndDelete(NewDID)
                ' All old links are dropped; the loop below re-inserts one row per entry in
                ' lstProduce.
                executeSQL("delete from NewDeptProcedure where NewDID= " & rsNewDept.Fields(0).Value & " ")

            Else
                ' For a new department no links exist yet, so InsertAndDelete puts every listed
                ' name into InsertLst.
                rsNewDept.AddNew()
                rsNewDept.Fields(1).Value = Trim(txtName.Text)
                If chkIsSalesMan.Checked = True Then
                    rsNewDept.Fields(3).Value = 1
                Else
                    rsNewDept.Fields(3).Value = 0
                End If
                rsNewDept.Update()
                NewDID = rsNewDept.Fields(0).Value
                InsertAndDelete(NewDID)
            End If
            rsNewDept.Close()
           
            strSql = ""
            ' Builds one batch with one insert per listed name, e.g. two entries give two insert
            ' statements joined by spaces. Each PID is the id of the live Dept row with that name.
            For xlsArr = 0 To lstProduce.Items.Count - 1
                strSql = strSql & " insert into NewDeptProcedure(NDName,PID,NewDID) " & " values('" & SqlText(txtName.Text) & "'," & _
                GetFirstRecord("select id from Dept  where isExist <> 1 and name ='" & SqlText(lstProduce.Items(xlsArr)) & "'", 1, 0) & _
                   " ," & NewDID & ")"
            Next xlsArr
            If strSql <> "" Then
                executeSQL(strSql)
            End If
            ' Logs the difference worked out by InsertAndDelete.
            InsertDeptProcedureChange(NewDID)
            showMSG("保存成功！", msgStyle.sysOK)
            txtName.Text = ""
            lstProduce.Items.Clear()
            chkIsSalesMan.Checked = False
            intfrm()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Compares the Dept names stored for department DID with lstProduce. Stored {A,B} against
    ''' listed {B,C} gives DeleteLst {A} and InsertLst {C}. When DID is 0 it returns before
    ''' clearing, so both lists keep their previous contents.
    ''' </summary>
    Private Sub InsertAndDelete(ByVal DID As Integer)
        If DID = 0 Then
            Exit Sub
        End If
        InsertLst.Clear()
        DeleteLst.Clear()
        Dim strSql As String = ""
        Dim rsChange As New ADODB.Recordset
        Dim DeptList As New ArrayList
        Dim xlsArr As Integer = 0
        Dim xlsArr2 As Integer = 0


        ' The subquery turns each PID into its live Dept name; a PID whose Dept row is deleted
        ' gives NULL.
        strSql = " select (select distinct name from dept where id =pid  and  isExist <> 1 ) from NewDeptProcedure where newdid =" & DID & ""
        rsChange.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockBatchOptimistic)
        If rsChange.RecordCount > 0 Then
            ' Walks the rows by count, moving the cursor one row per pass.
            For xlsArr = 0 To rsChange.RecordCount - 1
                ' DeptList removes duplicate names, so each stored name is judged only once.
                If DeptList.IndexOf(rsChange.Fields(0).Value) < 0 Then
                    DeptList.Add(rsChange.Fields(0).Value)
                    If lstProduce.Items.IndexOf(rsChange.Fields(0).Value) < 0 Then
                        DeleteLst.Add(rsChange.Fields(0).Value)

                    End If
                End If
                rsChange.MoveNext()
            Next
        End If
        rsChange.Close()
        For xlsArr2 = 0 To lstProduce.Items.Count - 1
            If DeptList.IndexOf(lstProduce.Items(xlsArr2)) < 0 Then
                InsertLst.Add(lstProduce.Items(xlsArr2))

            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes one DeptProcedureChange row for each name in InsertLst (Type 1) and in DeleteLst
    ''' (Type -1), stamped with server time and gUserName. PIDs are looked up by name, so it has to
    ''' run while those Dept rows are still live.
    ''' </summary>
    Private Sub InsertDeptProcedureChange(ByVal DID As Integer)
        Dim xlsArr As Integer = 0
        Dim sqlStr As String = ""
        sqlStr = ""
        For xlsArr = 0 To InsertLst.Count - 1
            sqlStr = sqlStr & " insert into DeptProcedureChange(NewDID,PID,OperateTime,OperatePerson,Type) " & _
                   " values(" & (DID) & "," & _
                   GetFirstRecord("select id from Dept  where   isExist <> 1 and name ='" & SqlText(InsertLst(xlsArr)) & "'", 1, 0) & _
                   " ,getdate(),'" & SqlText(gUserName) & "',1 )"
        Next
        For xlsArr = 0 To DeleteLst.Count - 1
            sqlStr = sqlStr & " insert into DeptProcedureChange(NewDID,PID,OperateTime,OperatePerson,Type) " & _
                   " values(" & (DID) & "," & _
                  GetFirstRecord("select id from Dept  where   isExist <> 1 and name ='" & SqlText(DeleteLst(xlsArr)) & "'", 1, 0) & _
                   " ,getdate(),'" & SqlText(gUserName) & "',-1 )"
        Next
        ' When both lists are empty, nothing is executed.
        If sqlStr <> "" Then
            executeSQL(sqlStr)
        End If
    End Sub



    ''' <summary>
    ''' Removing a link here changes only the list; it reaches the database on the next save.
    ''' </summary>
    Private Sub lstProduce_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProduce.DoubleClick
        Try
            If lstProduce.SelectedItems.Count > 0 Then
                lstProduce.Items.Remove(lstProduce.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

    End Sub

    ''' <summary>
    ''' Enter adds the typed name to lstDept if it is missing, with its flag taken from the checkbox
    ''' to keep lstIsSalesMan aligned. It then selects that name and empties lstProduce so links can
    ''' be picked; nothing is stored until Save.
    ''' </summary>
    Private Sub txtName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        If e.KeyCode = Keys.Enter Then
            If Trim(txtName.Text) <> "" Then
                If lstDept.Items.IndexOf(txtName.Text) < 0 Then
                    lstDept.Items.Add(txtName.Text)
                    If chkIsSalesMan.Checked = True Then
                        lstIsSalesMan.Add(1)
                    Else
                        lstIsSalesMan.Add(0)
                    End If
                End If
                lstDept.Select()
                lstDept.SelectedIndex = lstDept.Items.IndexOf(txtName.Text)
                lstProduce.Items.Clear()
            End If
        End If
    End Sub

    Private Sub lstDept_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDept.SelectedIndexChanged

    End Sub

    Private Sub lstDept_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDept.MouseUp
        Try
            If lstDept.SelectedItem = "" Then
                Exit Sub
            End If
            txtName.Text = lstDept.SelectedItem
            ' Reads the flag by the same index as the selected department.
            If lstIsSalesMan(lstDept.SelectedIndex) = 1 Then
                chkIsSalesMan.Checked = True
            Else
                chkIsSalesMan.Checked = False
            End If
            ' A right click opens the context menu (delete or rename); a left click loads that
            ' department's links.
            If e.Button = MouseButtons.Right Then
                ctmDept.Show(lstDept, New Point(e.X, e.Y))
            ElseIf e.Button = MouseButtons.Left Then
                getDetail()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub getDetail()
        Dim strSql As String = ""
        lstProduce.Items.Clear()
        ' Links are found by department name (ndname), not by id, and listed in PID order.
        strSql = "select (select name from dept where id =pid and  isExist <> 1 ) from NewDeptProcedure where ndname ='" & SqlText(lstDept.SelectedItem) & "' order by PID "
        ResultToList(lstProduce, strSql)
    End Sub

    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        If MsgBox("是否确定要删除选中的部门'" & lstDept.SelectedItem & "'？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim blnTrans As Boolean = False
        Try
            Dim DeptType As Integer = 0
            Dim DID As Integer = 0
            Dim EmpCount As Integer = 0

            ' DID stays 0 when no live row matches; the database block is then skipped, and the
            ' entry is still removed from the lists below.
            DID = GetFirstRecord("select id from newdept  where   isExist <> 1 and DName='" & SqlText(lstDept.SelectedItem) & "'", 1, 0)
            If DID > 0 Then
                ' Refuses to delete while any employee row names this department and Worked is not
                ' '离职'.
                EmpCount = GetFirstRecord("select count(ID) from employ Where Dept='" & SqlText(lstDept.SelectedItem) & "' and Worked<>'离职' ", 1, 0)
                If EmpCount > 0 Then
                    MsgBox("该部门已定义员工，不允许删除！")
                    Exit Sub
                End If
                ' blnTrans records that a transaction was begun, so the handler rolls back only in
                ' that case.
                cnnGlobal.BeginTrans()
                blnTrans = True
                ' With lstProduce emptied, InsertAndDelete puts every stored link into DeleteLst
                ' and leaves InsertLst empty, so one -1 change row is logged per linked Dept.
                lstProduce.Items.Clear()

                Dim strSql As String = ""
                InsertAndDelete(DID)

                ' One batch resets ReasonProcedure rows that point at this department's linked
                ' Dept ids to 0, deletes the links, and soft-deletes the department with isExist =
                ' 1, which Save can later revive.
                strSql = " update ReasonProcedure  set ProcedureID=0  where ProcedureID in (select PID From NewDeptProcedure where newDID=" & DID & ")"
                strSql = strSql & " delete from NewDeptProcedure where NewDID =  " & DID
                strSql = strSql & " update newdept set isExist = 1 where id =" & DID & ""

                ' Reopens the shared connection with a client-side cursor if it is closed before
                ' running the batch.
                If cnnGlobal.State = ADODB.ObjectStateEnum.adStateOpen Then
                    cnnGlobal.Execute(strSql)
                Else
                    cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    cnnGlobal.Open(strConStr)
                    cnnGlobal.Execute(strSql)
                End If

                ' Runs after the links are deleted but uses the DeleteLst built beforehand.
                InsertDeptProcedureChange(DID)

                cnnGlobal.CommitTrans()
                blnTrans = False
            End If
            showMSG("删除成功！", msgStyle.sysOK)
            ResultToList(lstAllProduce, "select Distinct Name,DOrder from Dept  Where isExist <> 1 order by DOrder ")

            ' The flag is removed by index while the selection still points at the department,
            ' before the item itself is removed.
            lstIsSalesMan.RemoveAt(lstDept.SelectedIndex)
            lstDept.Items.Remove(lstDept.SelectedItem)
            txtName.Text = ""
            lstProduce.Items.Clear()
        Catch myerror As Exception
            If blnTrans Then
                cnnGlobal.RollbackTrans()
            End If
            ' Err is filled from the caught exception, so its number, source and description
            ' describe that failure.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmDefDept", "mnuDel_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuModifyDName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
     
    End Sub

    ''' <summary>
    ''' Clearing the selection lets Save treat the typed name through the no-selection branch of its
    ''' check.
    ''' </summary>
    Private Sub txtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.GotFocus
        lstDept.SelectedIndex = -1
    End Sub

    Private Sub mnuModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModify.Click
        Try
            If lstDept.SelectedItems.Count < 0 Then
                Exit Sub
            End If
            Dim Dname As String = ""
            Dim iFrm As New frmModifyDName
            ' Reuses frmModifyDName, swapping 工序 for 部门 in its title and label.
            iFrm.Text = iFrm.Text.Replace("工序", "部门")
            iFrm.Label1.Text = iFrm.Label1.Text.Replace("工序", "部门")
            iFrm.ShowDialog()
            Dname = iFrm.strNewDName
            iFrm.Dispose()
            ' An empty result from the dialog cancels the rename.
            If Dname = "" Or lstDept.SelectedItem = "" Then
                Exit Sub
            End If
            ' Employees and links refer to the department by name, so one batch renames it in
            ' newdept, NewDeptProcedure and employ together.
            executeSQL("Update NewDept set DName='" & SqlText(Dname) & "' Where IsExist<>1 and DName='" & SqlText(lstDept.SelectedItem) & "' " & _
           " Update NewDeptProcedure set NDName='" & SqlText(Dname) & "' Where NDName='" & SqlText(lstDept.SelectedItem) & "' " & _
           " Update employ set Dept ='" & SqlText(Dname) & "' where Dept='" & SqlText(lstDept.SelectedItem) & "' ")
            ' Only the text changes at the same index, so lstIsSalesMan stays aligned.
            lstDept.Items(lstDept.SelectedIndex) = Dname
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
