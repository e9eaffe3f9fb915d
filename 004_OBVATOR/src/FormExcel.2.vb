Partial Public Class FormExcel
    Inherits System.Windows.Forms.Form

    '载入：已有模板（ExcelFormwork）列入两个模板树，可选的字段内容（tb_xm）列入字段表和表格的下拉
    Private Sub FormExcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            IsFirst = True
            listXMname.Clear()
            lbColums.Items.Clear()
            ColumnName.Items.Clear()
            For Each dr As DataRow In DataS("select xmname from tb_xm where Isnull(xmname,'')<>'' order by xmid").Rows
                listXMname.Add(dr(0) & "")
                lbColums.Items.Add(dr(0) & "")
                ColumnName.Items.Add(dr(0) & "")
            Next
            tvName.Nodes.Clear()
            tvNewName.Nodes.Clear()
            For Each dr As DataRow In DataS("select ID,FormworkName from ExcelFormwork order by ID").Rows
                tvName.Nodes.Add(dr("FormworkName") & "").Tag = dr("ID")
                tvNewName.Nodes.Add(dr("FormworkName") & "").Tag = dr("ID")
            Next
            If cmbTposKind.Items.Count > 0 And cmbTposKind.SelectedIndex < 0 Then cmbTposKind.SelectedIndex = 0
            If cboTimeStyle.Items.Count > 0 And cboTimeStyle.SelectedIndex < 0 Then cboTimeStyle.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "FormExcel_Load", Err.Description)
        End Try
    End Sub

    '显示后选中第一个模板，列出它的字段位置
    Private Sub FormExcel_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            If tvName.Nodes.Count = 0 Then Exit Sub
            tvName.SelectedNode = tvName.Nodes(0)
            ShowFormwork(CInt(tvName.Nodes(0).Tag))
            IsFirst = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("FormExcel", "FormExcel_Shown", Err.Description)
        End Try
    End Sub

    '模板 intID 的字段：行号、列号、字段内容、类型（列 / 表头表尾）、列属性、时间格式
    Private Sub ShowFormwork(ByVal intID As Integer)
        dgvFormwork.Rows.Clear()
        For Each dr As DataRow In ParamTable("select d.X,d.Y,t.xmname,Isnull(d.FieldKind,0) FieldKind,Isnull(d.ColKind,0) ColKind,Isnull(d.Dtimestyle,0) Dtimestyle " & _
                                             "from ExcelFormworkDetail d join tb_xm t on t.xmid=d.FieldID where d.FID=@p0 order by d.FieldKind,d.X,d.Y", intID).Rows
            Dim n As Integer = dgvFormwork.Rows.Add()
            With dgvFormwork.Rows(n)
                .Cells(Column1.Index).Value = dr("X") & ""
                .Cells(Column2.Index).Value = dr("Y") & ""
                If ColumnName.Items.Contains(dr("xmname") & "") Then .Cells(ColumnName.Index).Value = dr("xmname") & ""
                .Cells(ColumnKind.Index).Value = ColumnKind.Items(IIf(CInt(dr("FieldKind")) = 0, 0, 1))
                .Cells(ColumnAtt.Index).Value = ColumnAtt.Items(IIf(CInt(dr("ColKind")) = 0, 0, 1))
                .Cells(Time.Index).Value = dr("Dtimestyle") & ""
            End With
        Next
    End Sub

    Private Sub FormExcel_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmExcel = False
    End Sub
End Class
