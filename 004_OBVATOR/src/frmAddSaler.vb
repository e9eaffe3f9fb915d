''' <summary>
''' Edits one employee's department and phone, or adds a new one, and makes sure the chosen
''' department is marked as a sales department. On load, a grid lists departments, and clicking a
''' row copies its name into the department box. On save, the inputs are checked, and a blank
''' employee code is filled in by AutoSymbol. The department row is then inserted or flagged, and
''' the Employ row is updated or inserted depending on EID. EID is 0 for a new employee and the
''' Employ ID when editing.
''' </summary>
Public Class frmAddSaler

    Public EID As Integer = 0
    ''' <summary>
    ''' 窗体加载
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmAddSaler_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dt As New DataTable
            Dim i As Integer

            ' Clearing first makes row i of the grid line up with row i of the query result in the
            ' loop below.
            dtvDetail.Rows.Clear()
            ' Rows whose IsExist is null count as 0, so they are listed too.
            Dim strSql = "select DName '部门',Case when isnull(IsSalesMan,0)=1 then '业务部' else '' end '状态'  from NewDept Where Isnull(IsExist,0)=0 "
            dt = DataS(strSql)
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    dtvDetail.Rows.Add()
                    dtvDetail.Rows(i).Cells("部门").Value = dt.Rows(i)("部门")
                    dtvDetail.Rows(i).Cells("状态").Value = dt.Rows(i)("状态")
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#Region "部门列表"

    Private Sub dtvDetail_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtvDetail.CellClick
        Try
            ' Clicking an empty grid row, or the header row, leaves the department box unchanged.
            If IsNothing(dtvDetail.CurrentRow.Cells("部门").Value) Then Exit Sub
            If IsDBNull(dtvDetail.CurrentRow.Cells("部门").Value) Then Exit Sub
            txtDept.Text = CType((dtvDetail.CurrentRow.Cells("部门").Value), String)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub dtvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtvDetail.CellContentClick

    End Sub
    Private Sub dtvDetail_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dtvDetail.RowPostPaint
        Try
            Using labelBrush As New SolidBrush(Me.dtvDetail.RowHeadersDefaultCellStyle.ForeColor)
                ' Draws the 1-based row number into the row header, 20 pixels right and 4 pixels
                ' down from the row's top-left corner.
                e.Graphics.DrawString((e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture), _
                Me.dtvDetail.DefaultCellStyle.Font, labelBrush, e.RowBounds.Location.X + 20, e.RowBounds.Location.Y + 4)
            End Using
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & CStr(Err.Number) & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmHospitalDef", "dgvDoctor_RowsAdded", Err.Description)
        End Try
    End Sub
#End Region
    Private Function QuoteSql(ByVal value As String) As String
        ' Doubles each single quote so the value can sit inside a quoted SQL string literal.
        Return Replace(value, "'", "''")
    End Function
    ''' <summary>
    ''' 自动生成身份标识
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AutoSymbol()
        Dim dt As New DataTable
        Dim TClassify As String
        TClassify = "" '获取分类的拼音的缩写
        Dim strLast As String = ""
        Dim str As String = ""
        Dim iCount As Integer = 0
        Dim i As Integer = 0
        Dim strValue As String = ""
        Dim localTransClass As New PY.StrToPinyin

        TClassify = PY.StrToPinyin.GetChineseSpell(txtDept.Text)
        ' Takes the highest existing Name that starts with the prefix, so the next sequence number
        ' follows it.
        dt = GetDataResult("select top 1 Name from employ  Where Name like '" & QuoteSql(TClassify) & "%' Order by Name desc ").Tables(0)
        If dt.Rows.Count > 0 Then
            strLast = dt.Rows(0).Item(0).ToString()
            iCount = TClassify.Length
            If strLast.Length > iCount Then
                ' Takes the part after the prefix. For prefix "XSB" and last name "XSB012", this
                ' gives "012", which becomes 13 and is padded to "013".
                str = strLast.Substring(iCount)
                If str.Length >= 3 Then
                    str = CInt(str) + 1
                    iCount = 3 - str.Length
                    For i = 0 To iCount - 1
                        str = "0" & str
                    Next
                Else
                    iCount = 3 - str.Length
                    For i = 0 To iCount - 1
                        str = str & "0"
                    Next
                End If
                strValue = TClassify & str
            End If
        Else
            ' No employee uses this prefix yet, so numbering starts at 001.
            str = "001"
            strValue = TClassify & "001"
        End If
        iCount = 0

        ' Probes candidate codes one at a time. For example, if "XSB013" is taken, "XSB014" is
        ' tried next, and so on. After more than 100 collisions it gives up and returns an empty
        ' code.
        Do
            dt = GetDataResult("select top 1 Name  from Employ  Where Name ='" & QuoteSql(strValue) & "' ").Tables(0)
            If dt.Rows.Count > 0 Then
                str = Format(CInt(str) + 1, "000")
                strValue = TClassify & str
                iCount = iCount + 1
                If iCount > 100 Then
                    MsgBox("自动生成编码失败，请手动输入")
                    strValue = ""
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop
        Return strValue
    End Function
    ''' <summary>
    ''' 保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Saving needs both Othername and a department; otherwise it quietly does nothing.
            If txtOthername.Text.Trim() = "" Then Exit Sub
            If txtDept.Text.Trim() = "" Then Exit Sub
            If Trim(txtName.Text) <> "" Then
                ' A typed code is rejected when another employee with a different Othername
                ' already has it.
                If countKind("select ID from employ where Othername<>'" & QuoteSql(txtOthername.Text.Trim()) & "' and Name='" & QuoteSql(txtName.Text.Trim) & "'") > 0 Then
                    MsgBox("员工编码已经存在，请重新输入。")
                    txtName.Focus()
                    Exit Sub

                End If
            Else
                ' A blank code is generated automatically. An empty result means generation
                ' failed, so the save stops and focus moves to the code box.
                txtName.Text = AutoSymbol()
                If Trim(txtName.Text) = "" Then
                    txtName.Focus()
                    Exit Sub
                End If
            End If
            Dim strSql As String = ""
            Dim dt As New DataTable
            strSql = "select ID,DName,IsExist,Isnull(IsSalesMan,0) IsSalesMan from newdept Where DName='" & QuoteSql(txtDept.Text.Trim()) & "'"
            dt = DataS(strSql)
            If dt.Rows.Count > 0 Then
                ' A department already flagged as sales is left as is. Otherwise it is flagged as
                ' sales and IsExist is reset to 0, so it shows in the load query again.
                If dt.Rows(0).Item("IsSalesMan") = 1 Then
                Else
                    UpdateDate("Update newdept Set IsSalesMan=1,IsExist=0 Where ID=" & dt.Rows(0).Item("ID"))
                End If
            Else
                ' A department name not yet in newdept is created as an existing sales department.
                UpdateDate("Insert into newdept (DName,IsExist,IsSalesMan) Values('" & QuoteSql(txtDept.Text.Trim()) & "',0,1) ")
            End If

            If EID > 0 Then
                ' When editing, only Dept and Phone change; the code and Othername stay as stored.
                strSql = " Update Employ set Dept='" & QuoteSql(txtDept.Text.Trim()) & "',Phone='" & QuoteSql(txtTel.Text.Trim) & "' Where ID =" & EID
            Else
                ' A new employee gets fixed defaults: sex 男, both dates set to the server's
                ' current date, status 在职, and both flags 0.
                strSql = "insert into Employ(name,Sex,Phone,Birth,GraduateDate,Worked,Dept,OtherName,IsGathering,IsManager) " & _
                        " values('" & QuoteSql(txtName.Text.Trim) & "','男','" & QuoteSql(txtTel.Text.Trim) & "',getdate(),getdate(),'在职','" & QuoteSql(txtDept.Text.Trim()) & "','" & QuoteSql(txtOthername.Text.Trim()) & "',0,0) "
            End If
            UpdateDate(strSql)
            showMSG("保存成功", msgStyle.sysOK)
            ' The form closes only after every statement has run. Any exception shows its message
            ' and keeps the form open.
            Close()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub
End Class
