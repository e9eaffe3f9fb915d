<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModifyPrice
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgwDetail = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtOldSub = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnColse = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSub = New System.Windows.Forms.TextBox()
        Me.义齿类型 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.单价 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.数量 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.小计 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.OldPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgwDetail
        '
        Me.dgwDetail.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgwDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgwDetail.ColumnHeadersHeight = 30
        Me.dgwDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.义齿类型, Me.单价, Me.数量, Me.小计, Me.牙位, Me.OldPrice, Me.BID})
        Me.dgwDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgwDetail.Name = "dgwDetail"
        Me.dgwDetail.RowHeadersVisible = False
        Me.dgwDetail.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgwDetail.RowTemplate.Height = 23
        Me.dgwDetail.Size = New System.Drawing.Size(570, 253)
        Me.dgwDetail.TabIndex = 163
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtOldSub)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.btnColse)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtSub)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 194)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 59)
        Me.Panel1.TabIndex = 164
        '
        'txtOldSub
        '
        Me.txtOldSub.Location = New System.Drawing.Point(120, 22)
        Me.txtOldSub.Name = "txtOldSub"
        Me.txtOldSub.Size = New System.Drawing.Size(93, 21)
        Me.txtOldSub.TabIndex = 5
        Me.txtOldSub.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Aqua
        Me.Label2.Location = New System.Drawing.Point(7, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(305, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "价格区间产品，此界面不能修改价格范围计算的产品价格"
        Me.Label2.Visible = False
        '
        'btnColse
        '
        Me.btnColse.Location = New System.Drawing.Point(484, 16)
        Me.btnColse.Name = "btnColse"
        Me.btnColse.Size = New System.Drawing.Size(75, 39)
        Me.btnColse.TabIndex = 3
        Me.btnColse.Text = "取消(&C)"
        Me.btnColse.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(399, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 39)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "保存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(219, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "订单总金额"
        '
        'txtSub
        '
        Me.txtSub.Location = New System.Drawing.Point(288, 24)
        Me.txtSub.Name = "txtSub"
        Me.txtSub.Size = New System.Drawing.Size(93, 21)
        Me.txtSub.TabIndex = 0
        '
        '义齿类型
        '
        Me.义齿类型.FillWeight = 49.91871!
        Me.义齿类型.HeaderText = "义齿类型"
        Me.义齿类型.Name = "义齿类型"
        Me.义齿类型.ReadOnly = True
        Me.义齿类型.Width = 120
        '
        '单价
        '
        Me.单价.FillWeight = 133.1432!
        Me.单价.HeaderText = "单价"
        Me.单价.Name = "单价"
        Me.单价.Width = 80
        '
        '数量
        '
        Me.数量.FillWeight = 207.9147!
        Me.数量.HeaderText = "数量"
        Me.数量.Name = "数量"
        Me.数量.ReadOnly = True
        Me.数量.Width = 80
        '
        '小计
        '
        Me.小计.FillWeight = 47.26376!
        Me.小计.HeaderText = "小计"
        Me.小计.Name = "小计"
        Me.小计.ReadOnly = True
        '
        '牙位
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = "Null"
        Me.牙位.DefaultCellStyle = DataGridViewCellStyle2
        Me.牙位.FillWeight = 73.74957!
        Me.牙位.HeaderText = "牙位"
        Me.牙位.Name = "牙位"
        Me.牙位.ReadOnly = True
        Me.牙位.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.牙位.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.牙位.Width = 180
        '
        'OldPrice
        '
        Me.OldPrice.HeaderText = "OldPrice"
        Me.OldPrice.Name = "OldPrice"
        Me.OldPrice.Visible = False
        '
        'BID
        '
        Me.BID.HeaderText = "BID"
        Me.BID.Name = "BID"
        Me.BID.Visible = False
        '
        'frmModifyPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 253)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgwDetail)
        Me.MaximizeBox = False
        Me.Name = "frmModifyPrice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "修改订单价格"
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgwDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnColse As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSub As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOldSub As System.Windows.Forms.TextBox
    Friend WithEvents 义齿类型 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 单价 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 数量 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 小计 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents OldPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
