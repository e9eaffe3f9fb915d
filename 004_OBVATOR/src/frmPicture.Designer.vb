Partial Class frmPicture
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlImage = New System.Windows.Forms.Panel
        Me.btnBefore = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.libTime9 = New System.Windows.Forms.Label
        Me.libTime8 = New System.Windows.Forms.Label
        Me.libTime7 = New System.Windows.Forms.Label
        Me.libTime6 = New System.Windows.Forms.Label
        Me.libTime5 = New System.Windows.Forms.Label
        Me.libTime4 = New System.Windows.Forms.Label
        Me.libTime3 = New System.Windows.Forms.Label
        Me.libTime2 = New System.Windows.Forms.Label
        Me.libTime1 = New System.Windows.Forms.Label
        Me.picNine = New System.Windows.Forms.PictureBox
        Me.picEight = New System.Windows.Forms.PictureBox
        Me.picSeven = New System.Windows.Forms.PictureBox
        Me.picSix = New System.Windows.Forms.PictureBox
        Me.picFive = New System.Windows.Forms.PictureBox
        Me.picFour = New System.Windows.Forms.PictureBox
        Me.picThree = New System.Windows.Forms.PictureBox
        Me.picTwo = New System.Windows.Forms.PictureBox
        Me.picOne = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.grbText = New System.Windows.Forms.GroupBox
        Me.txtBR = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDQ = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtKH = New System.Windows.Forms.TextBox
        Me.libKH = New System.Windows.Forms.Label
        Me.txtDD = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkAutoPhoto = New System.Windows.Forms.CheckBox
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.btnPhoto = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnInput = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.odlgImage = New System.Windows.Forms.OpenFileDialog
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlImage.SuspendLayout()
        CType(Me.picNine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSeven, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTwo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOne, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbText.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlImage
        '
        Me.pnlImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlImage.Controls.Add(Me.btnBefore)
        Me.pnlImage.Controls.Add(Me.btnNext)
        Me.pnlImage.Controls.Add(Me.libTime9)
        Me.pnlImage.Controls.Add(Me.libTime8)
        Me.pnlImage.Controls.Add(Me.libTime7)
        Me.pnlImage.Controls.Add(Me.libTime6)
        Me.pnlImage.Controls.Add(Me.libTime5)
        Me.pnlImage.Controls.Add(Me.libTime4)
        Me.pnlImage.Controls.Add(Me.libTime3)
        Me.pnlImage.Controls.Add(Me.libTime2)
        Me.pnlImage.Controls.Add(Me.libTime1)
        Me.pnlImage.Controls.Add(Me.picNine)
        Me.pnlImage.Controls.Add(Me.picEight)
        Me.pnlImage.Controls.Add(Me.picSeven)
        Me.pnlImage.Controls.Add(Me.picSix)
        Me.pnlImage.Controls.Add(Me.picFive)
        Me.pnlImage.Controls.Add(Me.picFour)
        Me.pnlImage.Controls.Add(Me.picThree)
        Me.pnlImage.Controls.Add(Me.picTwo)
        Me.pnlImage.Controls.Add(Me.picOne)
        Me.pnlImage.Location = New System.Drawing.Point(1, 0)
        Me.pnlImage.Name = "pnlImage"
        Me.pnlImage.Size = New System.Drawing.Size(486, 482)
        Me.pnlImage.TabIndex = 0
        '
        'btnBefore
        '
        Me.btnBefore.Enabled = False
        Me.btnBefore.Location = New System.Drawing.Point(22, 455)
        Me.btnBefore.Name = "btnBefore"
        Me.btnBefore.Size = New System.Drawing.Size(75, 23)
        Me.btnBefore.TabIndex = 19
        Me.btnBefore.Text = "上一页"
        Me.btnBefore.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(384, 456)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 18
        Me.btnNext.Text = "下一页"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'libTime9
        '
        Me.libTime9.AutoSize = True
        Me.libTime9.Location = New System.Drawing.Point(345, 456)
        Me.libTime9.Name = "libTime9"
        Me.libTime9.Size = New System.Drawing.Size(0, 12)
        Me.libTime9.TabIndex = 17
        '
        'libTime8
        '
        Me.libTime8.AutoSize = True
        Me.libTime8.Location = New System.Drawing.Point(181, 456)
        Me.libTime8.Name = "libTime8"
        Me.libTime8.Size = New System.Drawing.Size(0, 12)
        Me.libTime8.TabIndex = 16
        '
        'libTime7
        '
        Me.libTime7.AutoSize = True
        Me.libTime7.Location = New System.Drawing.Point(16, 456)
        Me.libTime7.Name = "libTime7"
        Me.libTime7.Size = New System.Drawing.Size(0, 12)
        Me.libTime7.TabIndex = 15
        '
        'libTime6
        '
        Me.libTime6.AutoSize = True
        Me.libTime6.Location = New System.Drawing.Point(346, 297)
        Me.libTime6.Name = "libTime6"
        Me.libTime6.Size = New System.Drawing.Size(0, 12)
        Me.libTime6.TabIndex = 14
        '
        'libTime5
        '
        Me.libTime5.AutoSize = True
        Me.libTime5.Location = New System.Drawing.Point(182, 297)
        Me.libTime5.Name = "libTime5"
        Me.libTime5.Size = New System.Drawing.Size(0, 12)
        Me.libTime5.TabIndex = 13
        '
        'libTime4
        '
        Me.libTime4.AutoSize = True
        Me.libTime4.Location = New System.Drawing.Point(17, 297)
        Me.libTime4.Name = "libTime4"
        Me.libTime4.Size = New System.Drawing.Size(0, 12)
        Me.libTime4.TabIndex = 12
        '
        'libTime3
        '
        Me.libTime3.AutoSize = True
        Me.libTime3.Location = New System.Drawing.Point(344, 140)
        Me.libTime3.Name = "libTime3"
        Me.libTime3.Size = New System.Drawing.Size(0, 12)
        Me.libTime3.TabIndex = 11
        '
        'libTime2
        '
        Me.libTime2.AutoSize = True
        Me.libTime2.Location = New System.Drawing.Point(180, 140)
        Me.libTime2.Name = "libTime2"
        Me.libTime2.Size = New System.Drawing.Size(0, 12)
        Me.libTime2.TabIndex = 10
        '
        'libTime1
        '
        Me.libTime1.AutoSize = True
        Me.libTime1.Location = New System.Drawing.Point(15, 140)
        Me.libTime1.Name = "libTime1"
        Me.libTime1.Size = New System.Drawing.Size(0, 12)
        Me.libTime1.TabIndex = 9
        '
        'picNine
        '
        Me.picNine.Location = New System.Drawing.Point(337, 322)
        Me.picNine.Name = "picNine"
        Me.picNine.Size = New System.Drawing.Size(143, 124)
        Me.picNine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picNine.TabIndex = 8
        Me.picNine.TabStop = False
        '
        'picEight
        '
        Me.picEight.Location = New System.Drawing.Point(173, 322)
        Me.picEight.Name = "picEight"
        Me.picEight.Size = New System.Drawing.Size(143, 124)
        Me.picEight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picEight.TabIndex = 7
        Me.picEight.TabStop = False
        '
        'picSeven
        '
        Me.picSeven.Location = New System.Drawing.Point(9, 322)
        Me.picSeven.Name = "picSeven"
        Me.picSeven.Size = New System.Drawing.Size(143, 124)
        Me.picSeven.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSeven.TabIndex = 6
        Me.picSeven.TabStop = False
        '
        'picSix
        '
        Me.picSix.Location = New System.Drawing.Point(337, 163)
        Me.picSix.Name = "picSix"
        Me.picSix.Size = New System.Drawing.Size(143, 124)
        Me.picSix.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSix.TabIndex = 5
        Me.picSix.TabStop = False
        '
        'picFive
        '
        Me.picFive.Location = New System.Drawing.Point(173, 163)
        Me.picFive.Name = "picFive"
        Me.picFive.Size = New System.Drawing.Size(143, 124)
        Me.picFive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFive.TabIndex = 4
        Me.picFive.TabStop = False
        '
        'picFour
        '
        Me.picFour.Location = New System.Drawing.Point(9, 163)
        Me.picFour.Name = "picFour"
        Me.picFour.Size = New System.Drawing.Size(143, 124)
        Me.picFour.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFour.TabIndex = 3
        Me.picFour.TabStop = False
        '
        'picThree
        '
        Me.picThree.Location = New System.Drawing.Point(337, 8)
        Me.picThree.Name = "picThree"
        Me.picThree.Size = New System.Drawing.Size(143, 124)
        Me.picThree.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picThree.TabIndex = 2
        Me.picThree.TabStop = False
        '
        'picTwo
        '
        Me.picTwo.Location = New System.Drawing.Point(173, 8)
        Me.picTwo.Name = "picTwo"
        Me.picTwo.Size = New System.Drawing.Size(143, 124)
        Me.picTwo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picTwo.TabIndex = 1
        Me.picTwo.TabStop = False
        '
        'picOne
        '
        Me.picOne.Location = New System.Drawing.Point(9, 8)
        Me.picOne.Name = "picOne"
        Me.picOne.Size = New System.Drawing.Size(143, 124)
        Me.picOne.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picOne.TabIndex = 0
        Me.picOne.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlImage)
        Me.Panel1.Location = New System.Drawing.Point(0, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(493, 482)
        Me.Panel1.TabIndex = 2
        '
        'picBox
        '
        Me.picBox.BackColor = System.Drawing.SystemColors.ControlText
        Me.picBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBox.Location = New System.Drawing.Point(493, 3)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(488, 425)
        Me.picBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBox.TabIndex = 3
        Me.picBox.TabStop = False
        '
        'grbText
        '
        Me.grbText.Controls.Add(Me.txtBR)
        Me.grbText.Controls.Add(Me.Label3)
        Me.grbText.Controls.Add(Me.txtDQ)
        Me.grbText.Controls.Add(Me.Label2)
        Me.grbText.Controls.Add(Me.txtKH)
        Me.grbText.Controls.Add(Me.libKH)
        Me.grbText.Controls.Add(Me.txtDD)
        Me.grbText.Controls.Add(Me.Label1)
        Me.grbText.Dock = System.Windows.Forms.DockStyle.Top
        Me.grbText.Location = New System.Drawing.Point(0, 0)
        Me.grbText.Name = "grbText"
        Me.grbText.Size = New System.Drawing.Size(486, 37)
        Me.grbText.TabIndex = 0
        Me.grbText.TabStop = False
        '
        'txtBR
        '
        Me.txtBR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBR.Location = New System.Drawing.Point(408, 10)
        Me.txtBR.Name = "txtBR"
        Me.txtBR.ReadOnly = True
        Me.txtBR.Size = New System.Drawing.Size(55, 21)
        Me.txtBR.TabIndex = 76
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(380, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "病人"
        '
        'txtDQ
        '
        Me.txtDQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDQ.Location = New System.Drawing.Point(321, 10)
        Me.txtDQ.Name = "txtDQ"
        Me.txtDQ.ReadOnly = True
        Me.txtDQ.Size = New System.Drawing.Size(55, 21)
        Me.txtDQ.TabIndex = 74
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(291, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "地区"
        '
        'txtKH
        '
        Me.txtKH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKH.Location = New System.Drawing.Point(177, 10)
        Me.txtKH.Name = "txtKH"
        Me.txtKH.ReadOnly = True
        Me.txtKH.Size = New System.Drawing.Size(108, 21)
        Me.txtKH.TabIndex = 72
        '
        'libKH
        '
        Me.libKH.AutoSize = True
        Me.libKH.Location = New System.Drawing.Point(146, 15)
        Me.libKH.Name = "libKH"
        Me.libKH.Size = New System.Drawing.Size(29, 12)
        Me.libKH.TabIndex = 71
        Me.libKH.Text = "客户"
        '
        'txtDD
        '
        Me.txtDD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDD.Location = New System.Drawing.Point(43, 10)
        Me.txtDD.Name = "txtDD"
        Me.txtDD.Size = New System.Drawing.Size(99, 21)
        Me.txtDD.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "订单号"
        '
        'chkAutoPhoto
        '
        Me.chkAutoPhoto.Location = New System.Drawing.Point(6, 37)
        Me.chkAutoPhoto.Name = "chkAutoPhoto"
        Me.chkAutoPhoto.Size = New System.Drawing.Size(180, 24)
        Me.chkAutoPhoto.TabIndex = 3
        Me.chkAutoPhoto.Text = "输入订单号同时自动拍照"
        Me.chkAutoPhoto.UseVisualStyleBackColor = True
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.Panel2)
        Me.pnlButton.Controls.Add(Me.chkAutoPhoto)
        Me.pnlButton.Controls.Add(Me.grbText)
        Me.pnlButton.Location = New System.Drawing.Point(493, 424)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(486, 94)
        Me.pnlButton.TabIndex = 0
        '
        'btnPhoto
        '
        Me.btnPhoto.Location = New System.Drawing.Point(294, 2)
        Me.btnPhoto.Name = "btnPhoto"
        Me.btnPhoto.Size = New System.Drawing.Size(70, 25)
        Me.btnPhoto.TabIndex = 2
        Me.btnPhoto.Text = "拍照(&G)"
        Me.btnPhoto.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(392, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 25)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(196, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 25)
        Me.btnEdit.TabIndex = 8
        Me.btnEdit.Text = "编辑(&E)"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnInput
        '
        Me.btnInput.Location = New System.Drawing.Point(98, 3)
        Me.btnInput.Name = "btnInput"
        Me.btnInput.Size = New System.Drawing.Size(70, 25)
        Me.btnInput.TabIndex = 7
        Me.btnInput.Text = "导入(&I)"
        Me.btnInput.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(0, 3)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(70, 25)
        Me.btnDel.TabIndex = 6
        Me.btnDel.Text = "删除(&D)"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'odlgImage
        '
        Me.odlgImage.FileName = "OpenFileDialog1"
        Me.odlgImage.Multiselect = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnDel)
        Me.Panel2.Controls.Add(Me.btnPhoto)
        Me.Panel2.Controls.Add(Me.btnInput)
        Me.Panel2.Controls.Add(Me.btnEdit)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(486, 31)
        Me.Panel2.TabIndex = 10
        '
        'frmPicture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 521)
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPicture"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "模型图片"
        Me.pnlImage.ResumeLayout(False)
        Me.pnlImage.PerformLayout()
        CType(Me.picNine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSeven, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTwo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOne, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbText.ResumeLayout(False)
        Me.grbText.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlImage As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
    Friend WithEvents grbText As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtKH As System.Windows.Forms.TextBox
    Friend WithEvents libKH As System.Windows.Forms.Label
    Friend WithEvents txtDD As System.Windows.Forms.TextBox
    Friend WithEvents txtBR As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDQ As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoPhoto As System.Windows.Forms.CheckBox
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnDel As System.Windows.Forms.Button
End Class
