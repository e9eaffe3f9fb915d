'质检产品设置：质检类别（StanderKind）及其产品（StanderProduct）；过程质检按订单的产品取类别的质检内容
Public Class frmProductKind

    Private Sub frmProductKind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' Kinds are kept as plain strings, so Contains and SelectedItem below compare by name.
            For Each dr As DataRow In ParamTable("select Name from StanderKind where Isnull(Name,'')<>'' order by ID").Rows
                lstKind.Items.Add(dr(0) & "")
            Next
            ' Products are offered by distinct name; later inserts and deletes match Product rows
            ' by that name.
            ResultToCBO(cboProduct, "select distinct Name from Product where Isnull(IsInvalid,0)=0 and Isnull(Name,'')<>'' order by Name")
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProductKind", "frmProductKind_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmProductKind_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProductKind = False
    End Sub

    '所选类别的备注和产品
    Private Sub lstKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstKind.SelectedIndexChanged
        ' Cleared first, so the product list is empty whenever no kind is selected.
        lstProduct.Items.Clear()
        If lstKind.SelectedItem Is Nothing Then Exit Sub
        txtKindName.Text = lstKind.SelectedItem.ToString
        ' A NULL Remark shows as an empty string.
        txtKindRemark.Text = ParamScalar("select Remark from StanderKind where Name=@p0", txtKindName.Text) & ""
        ' KindID is matched through the kind name, so products of every StanderKind row with that
        ' name are listed.
        For Each dr As DataRow In ParamTable("select p.Name from StanderProduct sp join Product p on p.ID=sp.ProductID where sp.KindID in (select ID from StanderKind where Name=@p0) order by p.Name", txtKindName.Text).Rows
            lstProduct.Items.Add(dr(0) & "")
        Next
    End Sub

    '类别名称已有时改其备注，否则新增
    Private Sub cmdSaveKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveKind.Click
        Try
            Dim strName As String = Trim(txtKindName.Text)
            If strName = "" Then
                MsgBox("请输入质检类别名称。")
                txtKindName.Focus()
                Exit Sub
            End If
            ' Existence is judged from the names already in lstKind, compared exactly; a listed
            ' name updates its remark, a new name inserts a row.
            If lstKind.Items.Contains(strName) Then
                ParamExecute("update StanderKind set Remark=@p1 where Name=@p0", strName, Trim(txtKindRemark.Text))
            Else
                ParamExecute("insert into StanderKind (Name,Remark) values (@p0,@p1)", strName, Trim(txtKindRemark.Text))
                lstKind.Items.Add(strName)
            End If
            ' Selecting the kind raises lstKind_SelectedIndexChanged, which reloads the remark and
            ' product list from the database.
            lstKind.SelectedItem = strName
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProductKind", "cmdSaveKind_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If lstKind.SelectedItem Is Nothing Then
                MsgBox("请选择质检类别。")
                Exit Sub
            End If
            ' An empty product or one already listed for this kind is ignored without a message.
            If cboProduct.Text = "" Or lstProduct.Items.Contains(cboProduct.Text) Then Exit Sub
            ' The kind and product are joined by name, so one StanderProduct row is inserted for
            ' each Product row carrying that name.
            ParamExecute("insert into StanderProduct (KindID,ProductID,Name) select k.ID,p.ID,p.Name from StanderKind k,Product p where k.Name=@p0 and p.Name=@p1", lstKind.SelectedItem.ToString, cboProduct.Text)
            lstProduct.Items.Add(cboProduct.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProductKind", "cmdAdd_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Try
            If lstKind.SelectedItem Is Nothing Or lstProduct.SelectedItem Is Nothing Then Exit Sub
            ' Removes every link between kinds of that name and products of that name.
            ParamExecute("delete from StanderProduct where KindID in (select ID from StanderKind where Name=@p0) and ProductID in (select ID from Product where Name=@p1)", lstKind.SelectedItem.ToString, lstProduct.SelectedItem.ToString)
            ' The list is updated locally rather than reloaded from the database.
            lstProduct.Items.Remove(lstProduct.SelectedItem)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProductKind", "cmdRemove_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
