'材料参数设置：不用原料仓库时（系统设置 WareOutKind 的 Value4），订单录入和订单导入按产品和颜色把这里的材料记入
'CertificateMaterial（frmInputInfo.MaterialAndMDetail.vb 的 Material、frmGetOutData）：颜色相符或合金的材料，且产品在其适用产品中
Public Class frmMaterialSet
    Dim intID As Integer = 0                    '当前材料的 ID，0 为新增
    ''' <summary>
    ''' Filled in the same loop as clbProduct, so index i here and item i there always refer to the
    ''' same product.
    ''' </summary>
    Dim listPID As New ArrayList                'clbProduct 各项的产品 ID

    Private Sub frmMaterialSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form is centred across sizePForm and placed a quarter of the spare height from
            ' the top. For example, height 800 with a 400 form gives Top 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' Rows with a NULL IsInvalid are also left out, since NULL<>1 is not true.
            For Each dr As DataRow In ParamTable("select ID,Name from Product where Isnull(Name,'')<>'' and IsInvalid<>1 order by Name").Rows
                listPID.Add(dr("ID"))
                clbProduct.Items.Add(dr("Name"))
            Next
            ReadMaterial()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMaterialSet", "frmMaterialSet_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmMaterialSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmMaterialSet = False
    End Sub

    Private Sub ReadMaterial()
        ' CellClick reads cells by these Chinese aliases, so renaming one breaks it. 合金 is '是'
        ' only when IsMetal is 1 and '' otherwise.
        dgvList.DataSource = ParamTable("select ID,Name 材料名称,Type 颜色,Producer 生产厂家,LotNO1 批号1,LotNO2 批号2,case when IsMetal=1 then '是' else '' end 合金 from MaterialSet order by Name,Type")
        ' ID stays in the source so CellClick can read it. It is only hidden.
        dgvList.Columns("ID").Visible = False
    End Sub

    '点选的材料及其适用产品
    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellClick
        Try
            ' A click on the header row gives RowIndex -1.
            If e.RowIndex < 0 Then Exit Sub
            Dim row As DataGridViewRow = dgvList.Rows(e.RowIndex)
            ' From here on, Save updates this material and Delete removes it.
            intID = row.Cells("ID").Value
            ' Appending "" turns a DBNull cell into an empty string.
            txtName.Text = row.Cells("材料名称").Value & ""
            txtType.Text = row.Cells("颜色").Value & ""
            txtProducer.Text = row.Cells("生产厂家").Value & ""
            txtLotNO1.Text = row.Cells("批号1").Value & ""
            txtLotNO2.Text = row.Cells("批号2").Value & ""
            chkIsMetal.Checked = row.Cells("合金").Value = "是"
            Dim listChecked As New ArrayList
            For Each dr As DataRow In ParamTable("select PID from MaterialSet_Product where MID=@p0", intID).Rows
                listChecked.Add(dr(0))
            Next
            ' Each product is checked exactly when it is linked to this material in
            ' MaterialSet_Product.
            For i As Integer = 0 To listPID.Count - 1
                clbProduct.SetItemChecked(i, listChecked.Contains(listPID(i)))
            Next
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMaterialSet", "dgvList_CellClick", Err.Description)
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' With intID at 0, the next save inserts a new material instead of updating one.
        intID = 0
        For Each txt As TextBox In New TextBox() {txtName, txtType, txtProducer, txtLotNO1, txtLotNO2}
            txt.Clear()
        Next
        chkIsMetal.Checked = False
        For i As Integer = 0 To clbProduct.Items.Count - 1
            clbProduct.SetItemChecked(i, False)
        Next
    End Sub

    '新增或修改材料，适用产品按勾选重写
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Trim(txtName.Text) = "" Then
                MsgBox("请输入材料名称。")
                Exit Sub
            End If
            ' Positions map to @p0 through @p6. Only the update uses @p0, and the checkbox is
            ' stored as 1 or 0.
            Dim values() As Object = {intID, Trim(txtName.Text), Trim(txtType.Text), Trim(txtProducer.Text), Trim(txtLotNO1.Text), Trim(txtLotNO2.Text), IIf(chkIsMetal.Checked, 1, 0)}
            If intID = 0 Then
                ' SCOPE_IDENTITY returns the new row's ID. Keeping it in intID lets the product
                ' links below and any later save use that row.
                intID = CInt(ParamScalar("insert into MaterialSet (Name,Type,Producer,LotNO1,LotNO2,IsMetal) values (@p1,@p2,@p3,@p4,@p5,@p6) select SCOPE_IDENTITY()", values))
            Else
                ParamExecute("update MaterialSet set Name=@p1,Type=@p2,Producer=@p3,LotNO1=@p4,LotNO2=@p5,IsMetal=@p6 where ID=@p0", values)
            End If
            ' The links are rebuilt from the ticks, so unticking a product removes its link. With
            ' nothing ticked, the material has no products.
            ParamExecute("delete from MaterialSet_Product where MID=@p0", intID)
            ' CheckedIndices are item indexes, which map to listPID through the parallel fill.
            For Each i As Integer In clbProduct.CheckedIndices
                ParamExecute("insert into MaterialSet_Product (MID,PID) values (@p0,@p1)", intID, listPID(i))
            Next
            ReadMaterial()
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMaterialSet", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If intID = 0 Then
                MsgBox("请先选择要删除的材料。")
                Exit Sub
            End If
            ' The links are deleted before the material, in one batch that shares @p0.
            ParamExecute("delete from MaterialSet_Product where MID=@p0 delete from MaterialSet where ID=@p0", intID)
            ' Clears the fields and resets intID to 0, so a later save cannot target the deleted
            ' ID.
            cmdNew_Click(sender, e)
            ReadMaterial()
            showMSG("删除成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMaterialSet", "cmdDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
