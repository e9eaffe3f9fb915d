Partial Class frmPicEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tlbZoom As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbShrink As System.Windows.Forms.ToolBarButton
    Friend WithEvents picTools As System.Windows.Forms.PictureBox
    Friend WithEvents tlbClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ilsToolBar As System.Windows.Forms.ImageList
    Friend WithEvents tlbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbPic As System.Windows.Forms.ToolBar
    Friend WithEvents tlbMouse As System.Windows.Forms.ToolBarButton
    Friend WithEvents cdlgTools As System.Windows.Forms.ColorDialog
    Friend WithEvents tlbRuler As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbLight As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlPosition As System.Windows.Forms.Panel
    Friend WithEvents sfdPic As System.Windows.Forms.SaveFileDialog
    Friend WithEvents picCopy As System.Windows.Forms.PictureBox
    Friend WithEvents ImglstBar As System.Windows.Forms.ImageList

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPicEdit))
        Me.picTools = New System.Windows.Forms.PictureBox
        Me.tlbPic = New System.Windows.Forms.ToolBar
        Me.tlbMouse = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tlbRuler = New System.Windows.Forms.ToolBarButton
        Me.tlbLight = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tlbZoom = New System.Windows.Forms.ToolBarButton
        Me.tlbShrink = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tlbSave = New System.Windows.Forms.ToolBarButton
        Me.tlbClose = New System.Windows.Forms.ToolBarButton
        Me.ImglstBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ilsToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.cdlgTools = New System.Windows.Forms.ColorDialog
        Me.pnlPosition = New System.Windows.Forms.Panel
        Me.sfdPic = New System.Windows.Forms.SaveFileDialog
        Me.picCopy = New System.Windows.Forms.PictureBox
        Me.pnlPosition.SuspendLayout()
        Me.SuspendLayout()
        '
        'picTools
        '
        Me.picTools.AccessibleDescription = resources.GetString("picTools.AccessibleDescription")
        Me.picTools.AccessibleName = resources.GetString("picTools.AccessibleName")
        Me.picTools.Anchor = CType(resources.GetObject("picTools.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.picTools.BackColor = System.Drawing.SystemColors.InfoText
        Me.picTools.BackgroundImage = CType(resources.GetObject("picTools.BackgroundImage"), System.Drawing.Image)
        Me.picTools.Dock = CType(resources.GetObject("picTools.Dock"), System.Windows.Forms.DockStyle)
        Me.picTools.Enabled = CType(resources.GetObject("picTools.Enabled"), Boolean)
        Me.picTools.Font = CType(resources.GetObject("picTools.Font"), System.Drawing.Font)
        Me.picTools.Image = CType(resources.GetObject("picTools.Image"), System.Drawing.Image)
        Me.picTools.ImeMode = CType(resources.GetObject("picTools.ImeMode"), System.Windows.Forms.ImeMode)
        Me.picTools.Location = CType(resources.GetObject("picTools.Location"), System.Drawing.Point)
        Me.picTools.Name = "picTools"
        Me.picTools.RightToLeft = CType(resources.GetObject("picTools.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.picTools.Size = CType(resources.GetObject("picTools.Size"), System.Drawing.Size)
        Me.picTools.SizeMode = CType(resources.GetObject("picTools.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.picTools.TabIndex = CType(resources.GetObject("picTools.TabIndex"), Integer)
        Me.picTools.TabStop = False
        Me.picTools.Text = resources.GetString("picTools.Text")
        Me.picTools.Visible = CType(resources.GetObject("picTools.Visible"), Boolean)
        '
        'tlbPic
        '
        Me.tlbPic.AccessibleDescription = resources.GetString("tlbPic.AccessibleDescription")
        Me.tlbPic.AccessibleName = resources.GetString("tlbPic.AccessibleName")
        Me.tlbPic.Anchor = CType(resources.GetObject("tlbPic.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tlbPic.Appearance = CType(resources.GetObject("tlbPic.Appearance"), System.Windows.Forms.ToolBarAppearance)
        Me.tlbPic.AutoSize = CType(resources.GetObject("tlbPic.AutoSize"), Boolean)
        Me.tlbPic.BackgroundImage = CType(resources.GetObject("tlbPic.BackgroundImage"), System.Drawing.Image)
        Me.tlbPic.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tlbMouse, Me.ToolBarButton1, Me.tlbRuler, Me.tlbLight, Me.ToolBarButton2, Me.tlbZoom, Me.tlbShrink, Me.ToolBarButton3, Me.tlbSave, Me.tlbClose})
        Me.tlbPic.ButtonSize = CType(resources.GetObject("tlbPic.ButtonSize"), System.Drawing.Size)
        Me.tlbPic.Dock = CType(resources.GetObject("tlbPic.Dock"), System.Windows.Forms.DockStyle)
        Me.tlbPic.DropDownArrows = CType(resources.GetObject("tlbPic.DropDownArrows"), Boolean)
        Me.tlbPic.Enabled = CType(resources.GetObject("tlbPic.Enabled"), Boolean)
        Me.tlbPic.Font = CType(resources.GetObject("tlbPic.Font"), System.Drawing.Font)
        Me.tlbPic.ImageList = Me.ImglstBar
        Me.tlbPic.ImeMode = CType(resources.GetObject("tlbPic.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tlbPic.Location = CType(resources.GetObject("tlbPic.Location"), System.Drawing.Point)
        Me.tlbPic.Name = "tlbPic"
        Me.tlbPic.RightToLeft = CType(resources.GetObject("tlbPic.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tlbPic.ShowToolTips = CType(resources.GetObject("tlbPic.ShowToolTips"), Boolean)
        Me.tlbPic.Size = CType(resources.GetObject("tlbPic.Size"), System.Drawing.Size)
        Me.tlbPic.TabIndex = CType(resources.GetObject("tlbPic.TabIndex"), Integer)
        Me.tlbPic.TextAlign = CType(resources.GetObject("tlbPic.TextAlign"), System.Windows.Forms.ToolBarTextAlign)
        Me.tlbPic.Visible = CType(resources.GetObject("tlbPic.Visible"), Boolean)
        Me.tlbPic.Wrappable = CType(resources.GetObject("tlbPic.Wrappable"), Boolean)
        '
        'tlbMouse
        '
        Me.tlbMouse.Enabled = CType(resources.GetObject("tlbMouse.Enabled"), Boolean)
        Me.tlbMouse.ImageIndex = CType(resources.GetObject("tlbMouse.ImageIndex"), Integer)
        Me.tlbMouse.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tlbMouse.Text = resources.GetString("tlbMouse.Text")
        Me.tlbMouse.ToolTipText = resources.GetString("tlbMouse.ToolTipText")
        Me.tlbMouse.Visible = CType(resources.GetObject("tlbMouse.Visible"), Boolean)
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = CType(resources.GetObject("ToolBarButton1.Enabled"), Boolean)
        Me.ToolBarButton1.ImageIndex = CType(resources.GetObject("ToolBarButton1.ImageIndex"), Integer)
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton1.Text = resources.GetString("ToolBarButton1.Text")
        Me.ToolBarButton1.ToolTipText = resources.GetString("ToolBarButton1.ToolTipText")
        Me.ToolBarButton1.Visible = CType(resources.GetObject("ToolBarButton1.Visible"), Boolean)
        '
        'tlbRuler
        '
        Me.tlbRuler.Enabled = CType(resources.GetObject("tlbRuler.Enabled"), Boolean)
        Me.tlbRuler.ImageIndex = CType(resources.GetObject("tlbRuler.ImageIndex"), Integer)
        Me.tlbRuler.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tlbRuler.Text = resources.GetString("tlbRuler.Text")
        Me.tlbRuler.ToolTipText = resources.GetString("tlbRuler.ToolTipText")
        Me.tlbRuler.Visible = CType(resources.GetObject("tlbRuler.Visible"), Boolean)
        '
        'tlbLight
        '
        Me.tlbLight.Enabled = CType(resources.GetObject("tlbLight.Enabled"), Boolean)
        Me.tlbLight.ImageIndex = CType(resources.GetObject("tlbLight.ImageIndex"), Integer)
        Me.tlbLight.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tlbLight.Text = resources.GetString("tlbLight.Text")
        Me.tlbLight.ToolTipText = resources.GetString("tlbLight.ToolTipText")
        Me.tlbLight.Visible = CType(resources.GetObject("tlbLight.Visible"), Boolean)
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Enabled = CType(resources.GetObject("ToolBarButton2.Enabled"), Boolean)
        Me.ToolBarButton2.ImageIndex = CType(resources.GetObject("ToolBarButton2.ImageIndex"), Integer)
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton2.Text = resources.GetString("ToolBarButton2.Text")
        Me.ToolBarButton2.ToolTipText = resources.GetString("ToolBarButton2.ToolTipText")
        Me.ToolBarButton2.Visible = CType(resources.GetObject("ToolBarButton2.Visible"), Boolean)
        '
        'tlbZoom
        '
        Me.tlbZoom.Enabled = CType(resources.GetObject("tlbZoom.Enabled"), Boolean)
        Me.tlbZoom.ImageIndex = CType(resources.GetObject("tlbZoom.ImageIndex"), Integer)
        Me.tlbZoom.Text = resources.GetString("tlbZoom.Text")
        Me.tlbZoom.ToolTipText = resources.GetString("tlbZoom.ToolTipText")
        Me.tlbZoom.Visible = CType(resources.GetObject("tlbZoom.Visible"), Boolean)
        '
        'tlbShrink
        '
        Me.tlbShrink.Enabled = CType(resources.GetObject("tlbShrink.Enabled"), Boolean)
        Me.tlbShrink.ImageIndex = CType(resources.GetObject("tlbShrink.ImageIndex"), Integer)
        Me.tlbShrink.Text = resources.GetString("tlbShrink.Text")
        Me.tlbShrink.ToolTipText = resources.GetString("tlbShrink.ToolTipText")
        Me.tlbShrink.Visible = CType(resources.GetObject("tlbShrink.Visible"), Boolean)
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Enabled = CType(resources.GetObject("ToolBarButton3.Enabled"), Boolean)
        Me.ToolBarButton3.ImageIndex = CType(resources.GetObject("ToolBarButton3.ImageIndex"), Integer)
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton3.Text = resources.GetString("ToolBarButton3.Text")
        Me.ToolBarButton3.ToolTipText = resources.GetString("ToolBarButton3.ToolTipText")
        Me.ToolBarButton3.Visible = CType(resources.GetObject("ToolBarButton3.Visible"), Boolean)
        '
        'tlbSave
        '
        Me.tlbSave.Enabled = CType(resources.GetObject("tlbSave.Enabled"), Boolean)
        Me.tlbSave.ImageIndex = CType(resources.GetObject("tlbSave.ImageIndex"), Integer)
        Me.tlbSave.Text = resources.GetString("tlbSave.Text")
        Me.tlbSave.ToolTipText = resources.GetString("tlbSave.ToolTipText")
        Me.tlbSave.Visible = CType(resources.GetObject("tlbSave.Visible"), Boolean)
        '
        'tlbClose
        '
        Me.tlbClose.Enabled = CType(resources.GetObject("tlbClose.Enabled"), Boolean)
        Me.tlbClose.ImageIndex = CType(resources.GetObject("tlbClose.ImageIndex"), Integer)
        Me.tlbClose.Text = resources.GetString("tlbClose.Text")
        Me.tlbClose.ToolTipText = resources.GetString("tlbClose.ToolTipText")
        Me.tlbClose.Visible = CType(resources.GetObject("tlbClose.Visible"), Boolean)
        '
        'ImglstBar
        '
        Me.ImglstBar.ImageSize = CType(resources.GetObject("ImglstBar.ImageSize"), System.Drawing.Size)
        Me.ImglstBar.ImageStream = CType(resources.GetObject("ImglstBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImglstBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilsToolBar
        '
        Me.ilsToolBar.ImageSize = CType(resources.GetObject("ilsToolBar.ImageSize"), System.Drawing.Size)
        Me.ilsToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnlPosition
        '
        Me.pnlPosition.AccessibleDescription = resources.GetString("pnlPosition.AccessibleDescription")
        Me.pnlPosition.AccessibleName = resources.GetString("pnlPosition.AccessibleName")
        Me.pnlPosition.Anchor = CType(resources.GetObject("pnlPosition.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.pnlPosition.AutoScroll = CType(resources.GetObject("pnlPosition.AutoScroll"), Boolean)
        Me.pnlPosition.AutoScrollMargin = CType(resources.GetObject("pnlPosition.AutoScrollMargin"), System.Drawing.Size)
        Me.pnlPosition.AutoScrollMinSize = CType(resources.GetObject("pnlPosition.AutoScrollMinSize"), System.Drawing.Size)
        Me.pnlPosition.BackColor = System.Drawing.SystemColors.ControlText
        Me.pnlPosition.BackgroundImage = CType(resources.GetObject("pnlPosition.BackgroundImage"), System.Drawing.Image)
        Me.pnlPosition.Controls.Add(Me.picTools)
        Me.pnlPosition.Dock = CType(resources.GetObject("pnlPosition.Dock"), System.Windows.Forms.DockStyle)
        Me.pnlPosition.Enabled = CType(resources.GetObject("pnlPosition.Enabled"), Boolean)
        Me.pnlPosition.Font = CType(resources.GetObject("pnlPosition.Font"), System.Drawing.Font)
        Me.pnlPosition.ImeMode = CType(resources.GetObject("pnlPosition.ImeMode"), System.Windows.Forms.ImeMode)
        Me.pnlPosition.Location = CType(resources.GetObject("pnlPosition.Location"), System.Drawing.Point)
        Me.pnlPosition.Name = "pnlPosition"
        Me.pnlPosition.RightToLeft = CType(resources.GetObject("pnlPosition.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.pnlPosition.Size = CType(resources.GetObject("pnlPosition.Size"), System.Drawing.Size)
        Me.pnlPosition.TabIndex = CType(resources.GetObject("pnlPosition.TabIndex"), Integer)
        Me.pnlPosition.Text = resources.GetString("pnlPosition.Text")
        Me.pnlPosition.Visible = CType(resources.GetObject("pnlPosition.Visible"), Boolean)
        '
        'sfdPic
        '
        Me.sfdPic.Filter = resources.GetString("sfdPic.Filter")
        Me.sfdPic.Title = resources.GetString("sfdPic.Title")
        '
        'picCopy
        '
        Me.picCopy.AccessibleDescription = resources.GetString("picCopy.AccessibleDescription")
        Me.picCopy.AccessibleName = resources.GetString("picCopy.AccessibleName")
        Me.picCopy.Anchor = CType(resources.GetObject("picCopy.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.picCopy.BackgroundImage = CType(resources.GetObject("picCopy.BackgroundImage"), System.Drawing.Image)
        Me.picCopy.Dock = CType(resources.GetObject("picCopy.Dock"), System.Windows.Forms.DockStyle)
        Me.picCopy.Enabled = CType(resources.GetObject("picCopy.Enabled"), Boolean)
        Me.picCopy.Font = CType(resources.GetObject("picCopy.Font"), System.Drawing.Font)
        Me.picCopy.Image = CType(resources.GetObject("picCopy.Image"), System.Drawing.Image)
        Me.picCopy.ImeMode = CType(resources.GetObject("picCopy.ImeMode"), System.Windows.Forms.ImeMode)
        Me.picCopy.Location = CType(resources.GetObject("picCopy.Location"), System.Drawing.Point)
        Me.picCopy.Name = "picCopy"
        Me.picCopy.RightToLeft = CType(resources.GetObject("picCopy.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.picCopy.Size = CType(resources.GetObject("picCopy.Size"), System.Drawing.Size)
        Me.picCopy.SizeMode = CType(resources.GetObject("picCopy.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.picCopy.TabIndex = CType(resources.GetObject("picCopy.TabIndex"), Integer)
        Me.picCopy.TabStop = False
        Me.picCopy.Text = resources.GetString("picCopy.Text")
        Me.picCopy.Visible = CType(resources.GetObject("picCopy.Visible"), Boolean)
        '
        'frmPicEdit
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.tlbPic)
        Me.Controls.Add(Me.pnlPosition)
        Me.Controls.Add(Me.picCopy)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmPicEdit"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlPosition.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
