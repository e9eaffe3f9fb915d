'外加工合作单位：合作单位（OutWorkCompany）及各单位承接的产品、单价和加工天数（OutWorkCompanyPro），外送订单、订单返回按此读取
Public Class frmOutWorkCompany

    Private Sub frmOutWorkCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Places the form a quarter of the way down the free height and centred across. For
            ' example, a parent 800 high and a form 400 high give a top of 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' Products marked invalid are not offered for new assignments.
            ResultToCBO(cboProduct, "select Name from Product where Isnull(IsInvalid,0)=0 order by Name", 0)
            ReadCompany()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkCompany", "frmOutWorkCompany_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmOutWorkCompany_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnOutWorkCompany = False
    End Sub

    '删除的单位（IsDelete=1）不再列出，其外送记录仍在；列出后不选单位
    Private Sub ReadCompany()
        ' Each list item carries both CompanyName and ID, and CompanyID and the selection handler
        ' read these fields back.
        g_f_FillListBox(ParamTable("select CompanyName,ID from OutWorkCompany where Isnull(IsDelete,0)=0 order by CompanyName"), lstCompany, "CompanyName", "ID")
        ' With no selection, CompanyID returns 0, so the ReadPro call queries company ID 0 and the
        ' name box starts empty.
        lstCompany.SelectedIndex = -1
        txtCompanyName.Text = ""
        ReadPro()
    End Sub

    Private Function CompanyID() As Integer
        ' 0 stands for no selection, and every write first checks for it.
        If lstCompany.SelectedIndex < 0 Then Return 0
        Return lstCompany.SelectedItem("ID")
    End Function

    Private Sub ReadPro()
        dgvPro.DataSource = ParamTable("select owc.ID,p.Name 产品,owc.Price 单价,owc.DaysNum 加工天数 from OutWorkCompanyPro owc join Product p on p.ID=owc.ProID where owc.CompanyID=@p0 order by p.Name", CompanyID())
        ' The ID column stays in the grid for cmdDelPro to read but is hidden from view.
        dgvPro.Columns("ID").Visible = False
    End Sub

    Private Sub lstCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCompany.SelectedIndexChanged
        Try
            ' The name box follows the selection, so pressing Save again for a listed name finds
            ' the existing row rather than adding one.
            If lstCompany.SelectedIndex >= 0 Then txtCompanyName.Text = lstCompany.SelectedItem("CompanyName")
            ReadPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkCompany", "lstCompany_SelectedIndexChanged", Err.Description)
        End Try
    End Sub

    '新单位；已删除的同名单位恢复
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim strName As String = Trim(txtCompanyName.Text)
            If strName = "" Then
                MsgBox("请输入单位名称。")
                Return
            End If
            ' The save is keyed by name, not by the selected ID. Every row with this name, deleted
            ' or not, is set back to IsDelete=0, and a new row is inserted only when no row has
            ' the name.
            ParamExecute("update OutWorkCompany set IsDelete=0 where CompanyName=@p0; if @@ROWCOUNT=0 insert into OutWorkCompany (CompanyName,IsDelete) values (@p0,0)", strName)
            ReadCompany()
            ' Reselecting by exact name raises SelectedIndexChanged and reloads that company's
            ' products. If the name is not found the result is -1 and nothing is selected.
            lstCompany.SelectedIndex = lstCompany.FindStringExact(strName)
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkCompany", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If CompanyID() = 0 Then
                MsgBox("请选择合作单位。")
                Return
            End If
            ' A soft delete: the company's OutWorkCompanyPro rows are left in place.
            ParamExecute("update OutWorkCompany set IsDelete=1 where ID=@p0", CompanyID())
            ReadCompany()
            showMSG("删除成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkCompany", "cmdDelete_Click", Err.Description)
        End Try
    End Sub

    '选中单位承接的产品：已有则改单价和天数
    Private Sub cmdAddPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPro.Click
        Try
            If CompanyID() = 0 Then
                MsgBox("请选择合作单位。")
                Return
            End If
            If cboProduct.SelectedIndex < 0 Then
                MsgBox("请选择产品。")
                Return
            End If
            ' Val turns non-numeric price or day text into 0. An existing company and product pair
            ' is updated, and a new one is inserted only when no row matched. If no Product row
            ' has that name, both statements touch nothing.
            ParamExecute("update OutWorkCompanyPro set Price=@p2,DaysNum=@p3 where CompanyID=@p0 and ProID=(select top 1 ID from Product where Name=@p1); " & _
                         "if @@ROWCOUNT=0 insert into OutWorkCompanyPro (CompanyID,ProID,Price,DaysNum) select top 1 @p0,ID,@p2,@p3 from Product where Name=@p1", _
                         CompanyID(), cboProduct.Text, Val(txtPrice.Text), CInt(Val(txtDays.Text)))
            ReadPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkCompany", "cmdAddPro_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDelPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelPro.Click
        Try
            If dgvPro.CurrentRow Is Nothing Then
                MsgBox("请选择产品。")
                Return
            End If
            ' Deletes by the hidden ID of the current grid row, not by product name.
            ParamExecute("delete from OutWorkCompanyPro where ID=@p0", dgvPro.CurrentRow.Cells("ID").Value)
            ReadPro()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOutWorkCompany", "cmdDelPro_Click", Err.Description)
        End Try
    End Sub

    '点一行：产品、单价、天数填入下面修改
    Private Sub dgvPro_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPro.CellClick
        If e.RowIndex < 0 Then Return
        ' If the product is no longer in the list, for example because it was marked invalid,
        ' FindStringExact returns -1 and the product selection is cleared.
        cboProduct.SelectedIndex = cboProduct.FindStringExact(dgvPro.Rows(e.RowIndex).Cells("产品").Value & "")
        txtPrice.Text = dgvPro.Rows(e.RowIndex).Cells("单价").Value & ""
        txtDays.Text = dgvPro.Rows(e.RowIndex).Cells("加工天数").Value & ""
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
