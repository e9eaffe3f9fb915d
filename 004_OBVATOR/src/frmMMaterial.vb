'义齿材料统计：各医院、医生所用材料的重量与金额（frmSearch 材料表的统计），双击一行看其明细（frmMCountDetail）
Public Class frmMMaterial
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each item's position picks the date column at the same position in GetWhere's strTime, so
    ''' both lists must keep the same order.
    ''' </summary>
    Friend WithEvents cboTimeKind As System.Windows.Forms.ComboBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblHName As System.Windows.Forms.Label
    ''' <summary>
    ''' This is not a drop-down list, so whatever is typed is sent as the hospital filter.
    ''' </summary>
    Friend WithEvents cboHName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblCount As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.lblTo = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.lblHName = New System.Windows.Forms.Label
        Me.cboHName = New System.Windows.Forms.ComboBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.dgvResult = New System.Windows.Forms.DataGridView
        Me.lblCount = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收件日期", "发件日期", "录入日期", "付费日期"})
        Me.cboTimeKind.Location = New System.Drawing.Point(8, 8)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(90, 20)
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Location = New System.Drawing.Point(104, 8)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(110, 21)
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(220, 12)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "到"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Location = New System.Drawing.Point(242, 8)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(110, 21)
        Me.lblHName.AutoSize = True
        Me.lblHName.Location = New System.Drawing.Point(364, 12)
        Me.lblHName.Name = "lblHName"
        Me.lblHName.Text = "医院"
        Me.cboHName.Location = New System.Drawing.Point(400, 8)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(150, 20)
        Me.btnSearch.Location = New System.Drawing.Point(562, 6)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 25)
        Me.btnSearch.Text = "统计(&S)"
        Me.btnClose.Location = New System.Drawing.Point(643, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "关闭(&C)"
        Me.pnlTop.Controls.AddRange(New System.Windows.Forms.Control() {Me.cboTimeKind, Me.dtpStart, Me.lblTo, Me.dtpEnd, Me.lblHName, Me.cboHName, Me.btnSearch, Me.btnClose})
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(740, 38)
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.ReadOnly = True
        Me.dgvResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.lblCount.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(740, 24)
        Me.lblCount.Text = "共0条记录"
        Me.ClientSize = New System.Drawing.Size(740, 460)
        Me.Controls.Add(Me.dgvResult)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmMMaterial"
        Me.Text = "义齿材料统计"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmMMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Selecting the first item up front keeps GetWhere from indexing strTime with -1, which a
        ' DropDownList returns before any choice is made.
        cboTimeKind.SelectedIndex = 0
        ' The default range runs from one month back to today, which is the end picker's initial
        ' value.
        dtpStart.Value = Today.AddMonths(-1)
        ResultToCBO(cboHName, "select Name from Hospital where Isnull(IsExist,0)<>1 order by Name", 1)
    End Sub

    '统计条件：所选日期段（含两端）与医院；@p0、@p1 为起止日期，@p2 为医院
    Private Function GetWhere() As String
        Dim strTime() As String = {"Mechanic.AcceptDate", "Mechanic.DeliverDate", "BInMaterial.inputDate", "Pricelist.MDate"}
        ' The end is exclusive and callers pass the end date plus one day. Choosing the 1st to the
        ' 10th sends @p1 as midnight on the 11th, which keeps the whole 10th.
        Dim strWhere As String = " where " & strTime(cboTimeKind.SelectedIndex) & ">=@p0 and " & strTime(cboTimeKind.SelectedIndex) & "<@p1"
        ' An empty box or 全部 adds no hospital condition.
        If cboHName.Text <> "" And cboHName.Text <> "全部" Then strWhere &= " and HName=@p2"
        Return strWhere
    End Function

    ''' <summary>
    ''' Pricelist is left-joined so material rows without a PayKind 1 price row still count, with a
    ''' null amount.
    ''' </summary>
    Private Const FromMaterial As String = " from BInMaterial join Mechanic on BInMaterial.MID=Mechanic.ID left join Pricelist on Pricelist.MID=Mechanic.ID and PayKind=1"

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            If dtpEnd.Value.Date < dtpStart.Value.Date Then
                MsgBox("结束日期不能早于开始日期！")
                Exit Sub
            End If
            Dim dt As DataTable = ParamTable("select HName 医院,DName 医生,MName 材料,sum(MCount) 重量,sum(Pricelist.Money) 金额" & FromMaterial & GetWhere() & _
                " group by HName,DName,MName order by HName,DName,MName", dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1), cboHName.Text)
            dgvResult.DataSource = dt
            ' Compute over zero rows returns DBNull, so both totals print as blank text when
            ' nothing matches.
            lblCount.Text = "共" & dt.Rows.Count & "条记录；重量合计：" & dt.Compute("sum(重量)", "").ToString & "，金额合计：" & dt.Compute("sum(金额)", "").ToString
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMMaterial", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    '明细：该行医院、医生、材料在统计条件下的每条材料记录
    Private Sub dgvResult_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellDoubleClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Dim dr As DataGridViewRow = dgvResult.Rows(e.RowIndex)
            Dim lstID As New List(Of String)
            ' The detail query reuses the summary's join and filter, read from the controls as
            ' they are now. It compares the clicked row's hospital, doctor and material with
            ' Isnull on both sides so that blanks match nulls.
            For Each row As DataRow In ParamTable("select distinct BInMaterial.ID" & FromMaterial & GetWhere() & " and Isnull(HName,'')=Isnull(@p3,'') and Isnull(DName,'')=Isnull(@p4,'') and Isnull(MName,'')=Isnull(@p5,'')", _
                    dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1), cboHName.Text, dr.Cells(0).Value, dr.Cells(1).Value, dr.Cells(2).Value).Rows
                lstID.Add(row(0).ToString)
            Next
            ' Stopping here also avoids building an empty in () list.
            If lstID.Count = 0 Then Exit Sub
            Dim frm As New frmMCountDetail
            frm.strSQL = "select BInMaterial.ID,FactureNo,HName,DName,ProName,MName,MCount,BInMaterial.inputDate from BInMaterial join Mechanic on BInMaterial.MID=Mechanic.ID" & _
                " where BInMaterial.ID in (" & String.Join(",", lstID.ToArray) & ") order by BInMaterial.ID"
            ' The eight headings line up with the eight selected columns, and the first one, for
            ' BInMaterial.ID, is left blank.
            Dim strHeads() As String = {"", "订单号", "医院", "医生", "产品", "材料", "重量", "录入日期"}
            For i As Integer = 0 To strHeads.Length - 1
                frm.msgDetail.TextMatrix(0, i) = strHeads(i)
            Next
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMMaterial", "dgvResult_CellDoubleClick", Err.Description)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMMaterial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnMMaterial = False
    End Sub
End Class
