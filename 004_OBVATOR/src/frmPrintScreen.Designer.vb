<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintScreen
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlOrder = New System.Windows.Forms.Panel
        Me.lbOrderInfo = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtFactureNo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCustomNum = New System.Windows.Forms.TextBox
        Me.pnlOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOrder
        '
        Me.pnlOrder.AutoScroll = True
        Me.pnlOrder.BackColor = System.Drawing.Color.Honeydew
        Me.pnlOrder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOrder.Controls.Add(Me.txtCustomNum)
        Me.pnlOrder.Controls.Add(Me.Label2)
        Me.pnlOrder.Controls.Add(Me.lbOrderInfo)
        Me.pnlOrder.Controls.Add(Me.btnCancel)
        Me.pnlOrder.Controls.Add(Me.btnOK)
        Me.pnlOrder.Controls.Add(Me.txtFactureNo)
        Me.pnlOrder.Controls.Add(Me.Label1)
        Me.pnlOrder.Location = New System.Drawing.Point(1, 88)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Size = New System.Drawing.Size(644, 35)
        Me.pnlOrder.TabIndex = 0
        Me.pnlOrder.Visible = False
        '
        'lbOrderInfo
        '
        Me.lbOrderInfo.AutoSize = True
        Me.lbOrderInfo.Location = New System.Drawing.Point(415, 10)
        Me.lbOrderInfo.Name = "lbOrderInfo"
        Me.lbOrderInfo.Size = New System.Drawing.Size(65, 12)
        Me.lbOrderInfo.TabIndex = 4
        Me.lbOrderInfo.Text = "订单信息："
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(350, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(59, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(285, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(59, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtFactureNo
        '
        Me.txtFactureNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNo.Location = New System.Drawing.Point(50, 5)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.Size = New System.Drawing.Size(82, 21)
        Me.txtFactureNo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "订单号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(138, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "客户单号"
        '
        'txtCustomNum
        '
        Me.txtCustomNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomNum.Location = New System.Drawing.Point(192, 5)
        Me.txtCustomNum.Name = "txtCustomNum"
        Me.txtCustomNum.Size = New System.Drawing.Size(82, 21)
        Me.txtCustomNum.TabIndex = 6
        '
        'frmPrintScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 397)
        Me.Controls.Add(Me.pnlOrder)
        Me.DoubleBuffered = True
        Me.Name = "frmPrintScreen"
        Me.Text = "frmPrintScreen"
        Me.pnlOrder.ResumeLayout(False)
        Me.pnlOrder.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlOrder As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbOrderInfo As System.Windows.Forms.Label
    Friend WithEvents txtCustomNum As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
