<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeptWorkDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents msgMechanicDetail As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tmrAuto As System.Windows.Forms.Timer
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents dtpToday As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTodayIn As System.Windows.Forms.Label
    Friend WithEvents lblTodayOut As System.Windows.Forms.Label
    Friend WithEvents cmdTodayIn As System.Windows.Forms.Button
    Friend WithEvents cmdTodayOut As System.Windows.Forms.Button
    Friend WithEvents dtpOutTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents radOut As System.Windows.Forms.RadioButton
    Friend WithEvents lblDoing As System.Windows.Forms.Label
    Friend WithEvents cmdDoing As System.Windows.Forms.Button
    Friend WithEvents cmdNotGet As System.Windows.Forms.Button
    Friend WithEvents lblNotGet As System.Windows.Forms.Label
    Friend WithEvents dtpInTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents radIn As System.Windows.Forms.RadioButton
    Friend WithEvents msgProCount As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cboCustom As System.Windows.Forms.ComboBox
    Friend WithEvents cmdNow As System.Windows.Forms.Button
    Friend WithEvents lblNow As System.Windows.Forms.Label
    Friend WithEvents pnlOut As System.Windows.Forms.Panel
    Friend WithEvents pnlIn As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents dtpTodayE As System.Windows.Forms.DateTimePicker

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDeptWorkDetail))
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.dtpToday = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTodayIn = New System.Windows.Forms.Label
        Me.lblTodayOut = New System.Windows.Forms.Label
        Me.cmdTodayIn = New System.Windows.Forms.Button
        Me.cmdTodayOut = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.dtpTodayE = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlOut = New System.Windows.Forms.Panel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpOutTime = New System.Windows.Forms.DateTimePicker
        Me.radOut = New System.Windows.Forms.RadioButton
        Me.lblDoing = New System.Windows.Forms.Label
        Me.cmdDoing = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmdNotGet = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblNotGet = New System.Windows.Forms.Label
        Me.pnlIn = New System.Windows.Forms.Panel
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpInTime = New System.Windows.Forms.DateTimePicker
        Me.radIn = New System.Windows.Forms.RadioButton
        Me.msgProCount = New AxMSFlexGridLib.AxMSFlexGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboCustom = New System.Windows.Forms.ComboBox
        Me.cmdNow = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblNow = New System.Windows.Forms.Label
        Me.msgMechanicDetail = New AxMSFlexGridLib.AxMSFlexGrid
        Me.tmrAuto = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlOut.SuspendLayout()
        Me.pnlIn.SuspendLayout()
        CType(Me.msgProCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.msgMechanicDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboDept
        '
        Me.cboDept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDept.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboDept.Location = New System.Drawing.Point(3, 60)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(211, 29)
        Me.cboDept.TabIndex = 0
        '
        'dtpToday
        '
        Me.dtpToday.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpToday.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToday.Location = New System.Drawing.Point(36, 53)
        Me.dtpToday.Name = "dtpToday"
        Me.dtpToday.Size = New System.Drawing.Size(121, 21)
        Me.dtpToday.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "从"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "入货量："
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(214, 49)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(4, 56)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(218, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "出货量："
        '
        'lblTodayIn
        '
        Me.lblTodayIn.AutoSize = True
        Me.lblTodayIn.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTodayIn.ForeColor = System.Drawing.Color.Red
        Me.lblTodayIn.Location = New System.Drawing.Point(272, 32)
        Me.lblTodayIn.Name = "lblTodayIn"
        Me.lblTodayIn.Size = New System.Drawing.Size(138, 27)
        Me.lblTodayIn.TabIndex = 5
        Me.lblTodayIn.Text = "几份货几颗牙"
        '
        'lblTodayOut
        '
        Me.lblTodayOut.AutoSize = True
        Me.lblTodayOut.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTodayOut.ForeColor = System.Drawing.Color.Red
        Me.lblTodayOut.Location = New System.Drawing.Point(271, 98)
        Me.lblTodayOut.Name = "lblTodayOut"
        Me.lblTodayOut.Size = New System.Drawing.Size(138, 27)
        Me.lblTodayOut.TabIndex = 5
        Me.lblTodayOut.Text = "几份货几颗牙"
        '
        'cmdTodayIn
        '
        Me.cmdTodayIn.Location = New System.Drawing.Point(479, 31)
        Me.cmdTodayIn.Name = "cmdTodayIn"
        Me.cmdTodayIn.Size = New System.Drawing.Size(80, 26)
        Me.cmdTodayIn.TabIndex = 6
        Me.cmdTodayIn.Text = "查看明细"
        '
        'cmdTodayOut
        '
        Me.cmdTodayOut.Location = New System.Drawing.Point(480, 97)
        Me.cmdTodayOut.Name = "cmdTodayOut"
        Me.cmdTodayOut.Size = New System.Drawing.Size(80, 26)
        Me.cmdTodayOut.TabIndex = 6
        Me.cmdTodayOut.Text = "查看明细"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.dtpToday)
        Me.GroupBox1.Controls.Add(Me.lblTodayOut)
        Me.GroupBox1.Controls.Add(Me.cmdTodayOut)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.cmdTodayIn)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblTodayIn)
        Me.GroupBox1.Controls.Add(Me.dtpTodayE)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(223, -2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 146)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Location = New System.Drawing.Point(160, 76)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(52, 4)
        Me.PictureBox5.TabIndex = 16
        Me.PictureBox5.TabStop = False
        '
        'dtpTodayE
        '
        Me.dtpTodayE.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpTodayE.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTodayE.Location = New System.Drawing.Point(36, 80)
        Me.dtpTodayE.Name = "dtpTodayE"
        Me.dtpTodayE.Size = New System.Drawing.Size(121, 21)
        Me.dtpTodayE.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "到"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlOut)
        Me.GroupBox2.Controls.Add(Me.radOut)
        Me.GroupBox2.Controls.Add(Me.lblDoing)
        Me.GroupBox2.Controls.Add(Me.cmdDoing)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.cmdNotGet)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblNotGet)
        Me.GroupBox2.Controls.Add(Me.pnlIn)
        Me.GroupBox2.Controls.Add(Me.radIn)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 145)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(796, 116)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'pnlOut
        '
        Me.pnlOut.Controls.Add(Me.PictureBox3)
        Me.pnlOut.Controls.Add(Me.Label9)
        Me.pnlOut.Controls.Add(Me.dtpOutTime)
        Me.pnlOut.Location = New System.Drawing.Point(22, 18)
        Me.pnlOut.Name = "pnlOut"
        Me.pnlOut.Size = New System.Drawing.Size(317, 31)
        Me.pnlOut.TabIndex = 9
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Location = New System.Drawing.Point(263, 14)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(52, 4)
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(135, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 17)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "前需要出货的订单还有"
        '
        'dtpOutTime
        '
        Me.dtpOutTime.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpOutTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOutTime.Location = New System.Drawing.Point(7, 6)
        Me.dtpOutTime.Name = "dtpOutTime"
        Me.dtpOutTime.Size = New System.Drawing.Size(127, 21)
        Me.dtpOutTime.TabIndex = 1
        '
        'radOut
        '
        Me.radOut.Location = New System.Drawing.Point(7, 23)
        Me.radOut.Name = "radOut"
        Me.radOut.Size = New System.Drawing.Size(16, 18)
        Me.radOut.TabIndex = 7
        Me.radOut.Text = "RadioButton1"
        '
        'lblDoing
        '
        Me.lblDoing.AutoSize = True
        Me.lblDoing.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDoing.ForeColor = System.Drawing.Color.Red
        Me.lblDoing.Location = New System.Drawing.Point(360, 77)
        Me.lblDoing.Name = "lblDoing"
        Me.lblDoing.Size = New System.Drawing.Size(138, 27)
        Me.lblDoing.TabIndex = 5
        Me.lblDoing.Text = "几份货几颗牙"
        '
        'cmdDoing
        '
        Me.cmdDoing.Location = New System.Drawing.Point(702, 76)
        Me.cmdDoing.Name = "cmdDoing"
        Me.cmdDoing.Size = New System.Drawing.Size(80, 26)
        Me.cmdDoing.TabIndex = 6
        Me.cmdDoing.Text = "查看明细"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Location = New System.Drawing.Point(339, 33)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(4, 56)
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'cmdNotGet
        '
        Me.cmdNotGet.Location = New System.Drawing.Point(701, 18)
        Me.cmdNotGet.Name = "cmdNotGet"
        Me.cmdNotGet.Size = New System.Drawing.Size(80, 26)
        Me.cmdNotGet.TabIndex = 6
        Me.cmdNotGet.Text = "查看明细"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(537, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 17)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "未到当前部门"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(540, 81)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 17)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "正在当前部门制作中"
        '
        'lblNotGet
        '
        Me.lblNotGet.AutoSize = True
        Me.lblNotGet.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNotGet.ForeColor = System.Drawing.Color.Red
        Me.lblNotGet.Location = New System.Drawing.Point(361, 20)
        Me.lblNotGet.Name = "lblNotGet"
        Me.lblNotGet.Size = New System.Drawing.Size(138, 27)
        Me.lblNotGet.TabIndex = 5
        Me.lblNotGet.Text = "几份货几颗牙"
        '
        'pnlIn
        '
        Me.pnlIn.Controls.Add(Me.PictureBox4)
        Me.pnlIn.Controls.Add(Me.Label11)
        Me.pnlIn.Controls.Add(Me.dtpInTime)
        Me.pnlIn.Location = New System.Drawing.Point(22, 72)
        Me.pnlIn.Name = "pnlIn"
        Me.pnlIn.Size = New System.Drawing.Size(317, 31)
        Me.pnlIn.TabIndex = 9
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox4.Location = New System.Drawing.Point(263, 14)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(52, 4)
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(135, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 17)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "收模的订单还有"
        '
        'dtpInTime
        '
        Me.dtpInTime.CustomFormat = "yyyy-MM-dd"
        Me.dtpInTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInTime.Location = New System.Drawing.Point(7, 6)
        Me.dtpInTime.Name = "dtpInTime"
        Me.dtpInTime.Size = New System.Drawing.Size(88, 21)
        Me.dtpInTime.TabIndex = 1
        '
        'radIn
        '
        Me.radIn.Location = New System.Drawing.Point(7, 77)
        Me.radIn.Name = "radIn"
        Me.radIn.Size = New System.Drawing.Size(16, 18)
        Me.radIn.TabIndex = 7
        Me.radIn.Text = "RadioButton1"
        '
        'msgProCount
        '
        Me.msgProCount.ContainingControl = Me
        Me.msgProCount.Location = New System.Drawing.Point(289, 15)
        Me.msgProCount.Name = "msgProCount"
        Me.msgProCount.OcxState = CType(resources.GetObject("msgProCount.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgProCount.Cols = 3
        Me.msgProCount.set_TextMatrix(0, 1, "产品")
        Me.msgProCount.set_TextMatrix(0, 2, "数量")
        Me.msgProCount.Size = New System.Drawing.Size(275, 288)
        Me.msgProCount.TabIndex = 13
        Me.msgProCount.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cboCustom)
        Me.GroupBox3.Controls.Add(Me.cmdNow)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.lblNow)
        Me.GroupBox3.Controls.Add(Me.msgMechanicDetail)
        Me.GroupBox3.Controls.Add(Me.msgProCount)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 268)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(796, 310)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "明细"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(738, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 17)
        Me.Label12.TabIndex = 78
        Me.Label12.Text = "客户在"
        '
        'cboCustom
        '
        Me.cboCustom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustom.Location = New System.Drawing.Point(571, 32)
        Me.cboCustom.Name = "cboCustom"
        Me.cboCustom.Size = New System.Drawing.Size(166, 20)
        Me.cboCustom.TabIndex = 77
        '
        'cmdNow
        '
        Me.cmdNow.Location = New System.Drawing.Point(702, 163)
        Me.cmdNow.Name = "cmdNow"
        Me.cmdNow.Size = New System.Drawing.Size(80, 26)
        Me.cmdNow.TabIndex = 76
        Me.cmdNow.Text = "查看明细"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(571, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(165, 17)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "当前部门正在加工中的货量："
        '
        'lblNow
        '
        Me.lblNow.AutoSize = True
        Me.lblNow.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNow.ForeColor = System.Drawing.Color.Red
        Me.lblNow.Location = New System.Drawing.Point(571, 107)
        Me.lblNow.Name = "lblNow"
        Me.lblNow.Size = New System.Drawing.Size(138, 27)
        Me.lblNow.TabIndex = 75
        Me.lblNow.Text = "几份货几颗牙"
        '
        'msgMechanicDetail
        '
        Me.msgMechanicDetail.ContainingControl = Me
        Me.msgMechanicDetail.Location = New System.Drawing.Point(4, 15)
        Me.msgMechanicDetail.Name = "msgMechanicDetail"
        Me.msgMechanicDetail.OcxState = CType(resources.GetObject("msgMechanicDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgMechanicDetail.Cols = 5
        Me.msgMechanicDetail.set_TextMatrix(0, 1, "制作单号")
        Me.msgMechanicDetail.set_TextMatrix(0, 2, "盒号")
        Me.msgMechanicDetail.set_TextMatrix(0, 3, "盒子颜色")
        Me.msgMechanicDetail.set_TextMatrix(0, 4, "部门")
        Me.msgMechanicDetail.Size = New System.Drawing.Size(284, 288)
        Me.msgMechanicDetail.TabIndex = 70
        Me.msgMechanicDetail.TabStop = False
        '
        'tmrAuto
        '
        Me.tmrAuto.Interval = 180000
        '
        'frmDeptWorkDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(802, 581)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboDept)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeptWorkDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "部门工作量"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlOut.ResumeLayout(False)
        Me.pnlIn.ResumeLayout(False)
        CType(Me.msgProCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.msgMechanicDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
