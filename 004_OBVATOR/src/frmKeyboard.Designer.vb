<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmKeyboard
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
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnQ = New System.Windows.Forms.Button
        Me.btnW = New System.Windows.Forms.Button
        Me.btnE = New System.Windows.Forms.Button
        Me.btnR = New System.Windows.Forms.Button
        Me.btnT = New System.Windows.Forms.Button
        Me.btnY = New System.Windows.Forms.Button
        Me.btnU = New System.Windows.Forms.Button
        Me.BtnI = New System.Windows.Forms.Button
        Me.btnO = New System.Windows.Forms.Button
        Me.btnP = New System.Windows.Forms.Button
        Me.btnA = New System.Windows.Forms.Button
        Me.btnS = New System.Windows.Forms.Button
        Me.btnD = New System.Windows.Forms.Button
        Me.btnF = New System.Windows.Forms.Button
        Me.btnG = New System.Windows.Forms.Button
        Me.btnH = New System.Windows.Forms.Button
        Me.btnJ = New System.Windows.Forms.Button
        Me.btnK = New System.Windows.Forms.Button
        Me.btnL = New System.Windows.Forms.Button
        Me.btnZ = New System.Windows.Forms.Button
        Me.btnX = New System.Windows.Forms.Button
        Me.btnC = New System.Windows.Forms.Button
        Me.btnV = New System.Windows.Forms.Button
        Me.btnB = New System.Windows.Forms.Button
        Me.btnN = New System.Windows.Forms.Button
        Me.btnM = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.btn0 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.txtInput = New System.Windows.Forms.TextBox
        Me.btnCanel = New System.Windows.Forms.Button
        Me.btnTrue = New System.Windows.Forms.Button
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnQ)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnW)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnE)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnR)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnT)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnY)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnU)
        Me.FlowLayoutPanel1.Controls.Add(Me.BtnI)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnO)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnP)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnA)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnS)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnD)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnF)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnG)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnH)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnJ)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnK)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnL)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnZ)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnX)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnC)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnV)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnB)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnN)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnM)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(4, 84)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(547, 376)
        Me.FlowLayoutPanel1.TabIndex = 29
        '
        'btnQ
        '
        Me.btnQ.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnQ.Location = New System.Drawing.Point(3, 3)
        Me.btnQ.Name = "btnQ"
        Me.btnQ.Size = New System.Drawing.Size(100, 50)
        Me.btnQ.TabIndex = 51
        Me.btnQ.Text = "Q"
        Me.btnQ.UseVisualStyleBackColor = True
        '
        'btnW
        '
        Me.btnW.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnW.Location = New System.Drawing.Point(109, 3)
        Me.btnW.Name = "btnW"
        Me.btnW.Size = New System.Drawing.Size(100, 50)
        Me.btnW.TabIndex = 50
        Me.btnW.Text = "W"
        Me.btnW.UseVisualStyleBackColor = True
        '
        'btnE
        '
        Me.btnE.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnE.Location = New System.Drawing.Point(215, 3)
        Me.btnE.Name = "btnE"
        Me.btnE.Size = New System.Drawing.Size(100, 50)
        Me.btnE.TabIndex = 49
        Me.btnE.Text = "E"
        Me.btnE.UseVisualStyleBackColor = True
        '
        'btnR
        '
        Me.btnR.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnR.Location = New System.Drawing.Point(321, 3)
        Me.btnR.Name = "btnR"
        Me.btnR.Size = New System.Drawing.Size(100, 50)
        Me.btnR.TabIndex = 48
        Me.btnR.Text = "R"
        Me.btnR.UseVisualStyleBackColor = True
        '
        'btnT
        '
        Me.btnT.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnT.Location = New System.Drawing.Point(427, 3)
        Me.btnT.Name = "btnT"
        Me.btnT.Size = New System.Drawing.Size(100, 50)
        Me.btnT.TabIndex = 47
        Me.btnT.Text = "T"
        Me.btnT.UseVisualStyleBackColor = True
        '
        'btnY
        '
        Me.btnY.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnY.Location = New System.Drawing.Point(3, 59)
        Me.btnY.Name = "btnY"
        Me.btnY.Size = New System.Drawing.Size(100, 50)
        Me.btnY.TabIndex = 46
        Me.btnY.Text = "Y"
        Me.btnY.UseVisualStyleBackColor = True
        '
        'btnU
        '
        Me.btnU.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnU.Location = New System.Drawing.Point(109, 59)
        Me.btnU.Name = "btnU"
        Me.btnU.Size = New System.Drawing.Size(100, 50)
        Me.btnU.TabIndex = 45
        Me.btnU.Text = "U"
        Me.btnU.UseVisualStyleBackColor = True
        '
        'BtnI
        '
        Me.BtnI.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.BtnI.Location = New System.Drawing.Point(215, 59)
        Me.BtnI.Name = "BtnI"
        Me.BtnI.Size = New System.Drawing.Size(100, 50)
        Me.BtnI.TabIndex = 44
        Me.BtnI.Text = "I"
        Me.BtnI.UseVisualStyleBackColor = True
        '
        'btnO
        '
        Me.btnO.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnO.Location = New System.Drawing.Point(321, 59)
        Me.btnO.Name = "btnO"
        Me.btnO.Size = New System.Drawing.Size(100, 50)
        Me.btnO.TabIndex = 43
        Me.btnO.Text = "O"
        Me.btnO.UseVisualStyleBackColor = True
        '
        'btnP
        '
        Me.btnP.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnP.Location = New System.Drawing.Point(427, 59)
        Me.btnP.Name = "btnP"
        Me.btnP.Size = New System.Drawing.Size(100, 50)
        Me.btnP.TabIndex = 42
        Me.btnP.Text = "P"
        Me.btnP.UseVisualStyleBackColor = True
        '
        'btnA
        '
        Me.btnA.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnA.Location = New System.Drawing.Point(3, 115)
        Me.btnA.Name = "btnA"
        Me.btnA.Size = New System.Drawing.Size(100, 50)
        Me.btnA.TabIndex = 41
        Me.btnA.Text = "A"
        Me.btnA.UseVisualStyleBackColor = True
        '
        'btnS
        '
        Me.btnS.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnS.Location = New System.Drawing.Point(109, 115)
        Me.btnS.Name = "btnS"
        Me.btnS.Size = New System.Drawing.Size(100, 50)
        Me.btnS.TabIndex = 40
        Me.btnS.Text = "S"
        Me.btnS.UseVisualStyleBackColor = True
        '
        'btnD
        '
        Me.btnD.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnD.Location = New System.Drawing.Point(215, 115)
        Me.btnD.Name = "btnD"
        Me.btnD.Size = New System.Drawing.Size(100, 50)
        Me.btnD.TabIndex = 39
        Me.btnD.Text = "D"
        Me.btnD.UseVisualStyleBackColor = True
        '
        'btnF
        '
        Me.btnF.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnF.Location = New System.Drawing.Point(321, 115)
        Me.btnF.Name = "btnF"
        Me.btnF.Size = New System.Drawing.Size(100, 50)
        Me.btnF.TabIndex = 38
        Me.btnF.Text = "F"
        Me.btnF.UseVisualStyleBackColor = True
        '
        'btnG
        '
        Me.btnG.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnG.Location = New System.Drawing.Point(427, 115)
        Me.btnG.Name = "btnG"
        Me.btnG.Size = New System.Drawing.Size(100, 50)
        Me.btnG.TabIndex = 37
        Me.btnG.Text = "G"
        Me.btnG.UseVisualStyleBackColor = True
        '
        'btnH
        '
        Me.btnH.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnH.Location = New System.Drawing.Point(3, 171)
        Me.btnH.Name = "btnH"
        Me.btnH.Size = New System.Drawing.Size(100, 50)
        Me.btnH.TabIndex = 35
        Me.btnH.Text = "H"
        Me.btnH.UseVisualStyleBackColor = True
        '
        'btnJ
        '
        Me.btnJ.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnJ.Location = New System.Drawing.Point(109, 171)
        Me.btnJ.Name = "btnJ"
        Me.btnJ.Size = New System.Drawing.Size(100, 50)
        Me.btnJ.TabIndex = 34
        Me.btnJ.Text = "J"
        Me.btnJ.UseVisualStyleBackColor = True
        '
        'btnK
        '
        Me.btnK.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnK.Location = New System.Drawing.Point(215, 171)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(100, 50)
        Me.btnK.TabIndex = 33
        Me.btnK.Text = "K"
        Me.btnK.UseVisualStyleBackColor = True
        '
        'btnL
        '
        Me.btnL.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnL.Location = New System.Drawing.Point(321, 171)
        Me.btnL.Name = "btnL"
        Me.btnL.Size = New System.Drawing.Size(100, 50)
        Me.btnL.TabIndex = 32
        Me.btnL.Text = "L"
        Me.btnL.UseVisualStyleBackColor = True
        '
        'btnZ
        '
        Me.btnZ.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnZ.Location = New System.Drawing.Point(427, 171)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(100, 50)
        Me.btnZ.TabIndex = 31
        Me.btnZ.Text = "Z"
        Me.btnZ.UseVisualStyleBackColor = True
        '
        'btnX
        '
        Me.btnX.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnX.Location = New System.Drawing.Point(3, 227)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(100, 50)
        Me.btnX.TabIndex = 30
        Me.btnX.Text = "X"
        Me.btnX.UseVisualStyleBackColor = True
        '
        'btnC
        '
        Me.btnC.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnC.Location = New System.Drawing.Point(109, 227)
        Me.btnC.Name = "btnC"
        Me.btnC.Size = New System.Drawing.Size(100, 50)
        Me.btnC.TabIndex = 36
        Me.btnC.Text = "C"
        Me.btnC.UseVisualStyleBackColor = True
        '
        'btnV
        '
        Me.btnV.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnV.Location = New System.Drawing.Point(215, 227)
        Me.btnV.Name = "btnV"
        Me.btnV.Size = New System.Drawing.Size(100, 50)
        Me.btnV.TabIndex = 27
        Me.btnV.Text = "V"
        Me.btnV.UseVisualStyleBackColor = True
        '
        'btnB
        '
        Me.btnB.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnB.Location = New System.Drawing.Point(321, 227)
        Me.btnB.Name = "btnB"
        Me.btnB.Size = New System.Drawing.Size(100, 50)
        Me.btnB.TabIndex = 28
        Me.btnB.Text = "B"
        Me.btnB.UseVisualStyleBackColor = True
        '
        'btnN
        '
        Me.btnN.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnN.Location = New System.Drawing.Point(427, 227)
        Me.btnN.Name = "btnN"
        Me.btnN.Size = New System.Drawing.Size(100, 50)
        Me.btnN.TabIndex = 29
        Me.btnN.Text = "N"
        Me.btnN.UseVisualStyleBackColor = True
        '
        'btnM
        '
        Me.btnM.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btnM.Location = New System.Drawing.Point(3, 283)
        Me.btnM.Name = "btnM"
        Me.btnM.Size = New System.Drawing.Size(100, 50)
        Me.btnM.TabIndex = 26
        Me.btnM.Text = "M"
        Me.btnM.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 81)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.FlowLayoutPanel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(780, 382)
        Me.SplitContainer1.SplitterDistance = 552
        Me.SplitContainer1.TabIndex = 28
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.btn0)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn1)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn2)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn3)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn4)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn5)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn6)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn7)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn8)
        Me.FlowLayoutPanel2.Controls.Add(Me.btn9)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(224, 382)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'btn0
        '
        Me.btn0.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn0.Location = New System.Drawing.Point(3, 3)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(100, 50)
        Me.btn0.TabIndex = 16
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn1.Location = New System.Drawing.Point(109, 3)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(100, 50)
        Me.btn1.TabIndex = 15
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn2.Location = New System.Drawing.Point(3, 59)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(100, 50)
        Me.btn2.TabIndex = 10
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn3.Location = New System.Drawing.Point(109, 59)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(100, 50)
        Me.btn3.TabIndex = 14
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn4
        '
        Me.btn4.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn4.Location = New System.Drawing.Point(3, 115)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(100, 50)
        Me.btn4.TabIndex = 13
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btn5
        '
        Me.btn5.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn5.Location = New System.Drawing.Point(109, 115)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(100, 50)
        Me.btn5.TabIndex = 12
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn6
        '
        Me.btn6.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn6.Location = New System.Drawing.Point(3, 171)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(100, 50)
        Me.btn6.TabIndex = 11
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn7
        '
        Me.btn7.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn7.Location = New System.Drawing.Point(109, 171)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(100, 50)
        Me.btn7.TabIndex = 19
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn8
        '
        Me.btn8.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn8.Location = New System.Drawing.Point(3, 227)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(100, 50)
        Me.btn8.TabIndex = 18
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn9
        '
        Me.btn9.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold)
        Me.btn9.Location = New System.Drawing.Point(109, 227)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(100, 50)
        Me.btn9.TabIndex = 17
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.btnDel)
        Me.Panel1.Controls.Add(Me.txtInput)
        Me.Panel1.Controls.Add(Me.btnCanel)
        Me.Panel1.Controls.Add(Me.btnTrue)
        Me.Panel1.Location = New System.Drawing.Point(1, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(780, 81)
        Me.Panel1.TabIndex = 27
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(516, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 35)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "清除"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(427, 23)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(70, 35)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Text = "删除"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'txtInput
        '
        Me.txtInput.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtInput.Location = New System.Drawing.Point(11, 23)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(396, 35)
        Me.txtInput.TabIndex = 0
        '
        'btnCanel
        '
        Me.btnCanel.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnCanel.Location = New System.Drawing.Point(687, 23)
        Me.btnCanel.Name = "btnCanel"
        Me.btnCanel.Size = New System.Drawing.Size(70, 35)
        Me.btnCanel.TabIndex = 2
        Me.btnCanel.Text = "取消"
        Me.btnCanel.UseVisualStyleBackColor = True
        '
        'btnTrue
        '
        Me.btnTrue.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnTrue.Location = New System.Drawing.Point(602, 23)
        Me.btnTrue.Name = "btnTrue"
        Me.btnTrue.Size = New System.Drawing.Size(70, 35)
        Me.btnTrue.TabIndex = 1
        Me.btnTrue.Text = "确定"
        Me.btnTrue.UseVisualStyleBackColor = True
        '
        'frmKeyboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(781, 462)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmKeyboard"
        Me.Text = "屏幕键盘"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnQ As System.Windows.Forms.Button
    Friend WithEvents btnW As System.Windows.Forms.Button
    Friend WithEvents btnE As System.Windows.Forms.Button
    Friend WithEvents btnR As System.Windows.Forms.Button
    Friend WithEvents btnT As System.Windows.Forms.Button
    Friend WithEvents btnY As System.Windows.Forms.Button
    Friend WithEvents btnU As System.Windows.Forms.Button
    Friend WithEvents BtnI As System.Windows.Forms.Button
    Friend WithEvents btnO As System.Windows.Forms.Button
    Friend WithEvents btnP As System.Windows.Forms.Button
    Friend WithEvents btnA As System.Windows.Forms.Button
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents btnD As System.Windows.Forms.Button
    Friend WithEvents btnF As System.Windows.Forms.Button
    Friend WithEvents btnG As System.Windows.Forms.Button
    Friend WithEvents btnH As System.Windows.Forms.Button
    Friend WithEvents btnJ As System.Windows.Forms.Button
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnL As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents btnC As System.Windows.Forms.Button
    Friend WithEvents btnV As System.Windows.Forms.Button
    Friend WithEvents btnB As System.Windows.Forms.Button
    Friend WithEvents btnN As System.Windows.Forms.Button
    Friend WithEvents btnM As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents btnCanel As System.Windows.Forms.Button
    Friend WithEvents btnTrue As System.Windows.Forms.Button
End Class
