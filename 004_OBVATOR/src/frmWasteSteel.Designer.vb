<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWasteSteel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents msgInfo As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents cboName As System.Windows.Forms.ComboBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDealPNO As System.Windows.Forms.TextBox
    Friend WithEvents txtSuperviseNO As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents txtSuperviseName As System.Windows.Forms.TextBox
    Friend WithEvents txtDealPName As System.Windows.Forms.TextBox
    Friend WithEvents cboDealMethod As System.Windows.Forms.ComboBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ctmDelete As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWasteSteel))
        Me.msgInfo = New AxMSFlexGridLib.AxMSFlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboReason = New System.Windows.Forms.ComboBox
        Me.cboDealMethod = New System.Windows.Forms.ComboBox
        Me.cboName = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDealPNO = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSuperviseNO = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.txtSuperviseName = New System.Windows.Forms.TextBox
        Me.txtDealPName = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ctmDelete = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.msgInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'msgInfo
        '
        Me.msgInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.msgInfo.Location = New System.Drawing.Point(0, 67)
        Me.msgInfo.Name = "msgInfo"
        Me.msgInfo.OcxState = CType(resources.GetObject("msgInfo.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgInfo.Size = New System.Drawing.Size(720, 320)
        Me.msgInfo.TabIndex = 43
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonAdd)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.cboReason)
        Me.Panel1.Controls.Add(Me.cboDealMethod)
        Me.Panel1.Controls.Add(Me.cboName)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtRemark)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtAmount)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(720, 67)
        Me.Panel1.TabIndex = 44
        '
        'ButtonAdd
        '
        Me.ButtonAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonAdd.Location = New System.Drawing.Point(608, 40)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(72, 23)
        Me.ButtonAdd.TabIndex = 6
        Me.ButtonAdd.Text = "添加↓(&A)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(688, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 17)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "kg"
        '
        'cboReason
        '
        Me.cboReason.Location = New System.Drawing.Point(328, 8)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(220, 20)
        Me.cboReason.TabIndex = 2
        '
        'cboDealMethod
        '
        Me.cboDealMethod.Location = New System.Drawing.Point(64, 40)
        Me.cboDealMethod.Name = "cboDealMethod"
        Me.cboDealMethod.Size = New System.Drawing.Size(200, 20)
        Me.cboDealMethod.TabIndex = 4
        '
        'cboName
        '
        Me.cboName.Location = New System.Drawing.Point(64, 8)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(200, 20)
        Me.cboName.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(272, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "产生原因"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(328, 40)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(272, 21)
        Me.txtRemark.TabIndex = 5
        Me.txtRemark.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(281, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "备 注"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(600, 7)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(80, 21)
        Me.txtAmount.TabIndex = 3
        Me.txtAmount.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(560, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "数 量"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "处理方式"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "废料名称"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(120, 392)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpDate.TabIndex = 45
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(80, 395)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 17)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "日 期"
        '
        'txtDealPNO
        '
        Me.txtDealPNO.Location = New System.Drawing.Point(288, 392)
        Me.txtDealPNO.Name = "txtDealPNO"
        Me.txtDealPNO.Size = New System.Drawing.Size(80, 21)
        Me.txtDealPNO.TabIndex = 48
        Me.txtDealPNO.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(248, 395)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 17)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "处理人"
        '
        'txtSuperviseNO
        '
        Me.txtSuperviseNO.Location = New System.Drawing.Point(488, 392)
        Me.txtSuperviseNO.Name = "txtSuperviseNO"
        Me.txtSuperviseNO.Size = New System.Drawing.Size(80, 21)
        Me.txtSuperviseNO.TabIndex = 50
        Me.txtSuperviseNO.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(448, 395)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 17)
        Me.Label9.TabIndex = 49
        Me.Label9.Text = "监督人"
        '
        'ButtonSave
        '
        Me.ButtonSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSave.Location = New System.Drawing.Point(648, 392)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(64, 23)
        Me.ButtonSave.TabIndex = 51
        Me.ButtonSave.Text = "保存(&S)"
        '
        'txtSuperviseName
        '
        Me.txtSuperviseName.Location = New System.Drawing.Point(568, 392)
        Me.txtSuperviseName.Name = "txtSuperviseName"
        Me.txtSuperviseName.ReadOnly = True
        Me.txtSuperviseName.Size = New System.Drawing.Size(71, 21)
        Me.txtSuperviseName.TabIndex = 52
        Me.txtSuperviseName.Text = ""
        '
        'txtDealPName
        '
        Me.txtDealPName.Location = New System.Drawing.Point(368, 392)
        Me.txtDealPName.Name = "txtDealPName"
        Me.txtDealPName.ReadOnly = True
        Me.txtDealPName.Size = New System.Drawing.Size(71, 21)
        Me.txtDealPName.TabIndex = 53
        Me.txtDealPName.Text = ""
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(8, 392)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 23)
        Me.Button1.TabIndex = 54
        Me.Button1.Text = "新建(&N)"
        '
        'ctmDelete
        '
        Me.ctmDelete.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "删除"
        '
        'frmWasteSteel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(720, 422)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtDealPName)
        Me.Controls.Add(Me.txtSuperviseName)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.txtSuperviseNO)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtDealPNO)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.msgInfo)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "frmWasteSteel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "生产废料处理记录"
        CType(Me.msgInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
