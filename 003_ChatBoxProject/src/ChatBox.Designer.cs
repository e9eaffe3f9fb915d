namespace ChatBoxProject
{
    partial class ChatBox
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose( bool disposing )
        {
            if( disposing && ( components != null ) )
            {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.scMain = new System.Windows.Forms.SplitContainer();
            this.rtbTop = new RichTextBoxLinks.RichTextBoxEx();
            this.btnSend = new System.Windows.Forms.Button();
            this.rtbBottom = new System.Windows.Forms.RichTextBox();
            this.cmsEditor = new System.Windows.Forms.ContextMenuStrip( this.components );
            this.tsmiRedo = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiUndo = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsmiCopy = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiCut = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiPaste = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.tsmiSelectAll = new System.Windows.Forms.ToolStripMenuItem();
            this.cmsViewer = new System.Windows.Forms.ContextMenuStrip( this.components );
            this.tsmiViewerSelectAll = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiViewerCopy = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiViewerSaveImage = new System.Windows.Forms.ToolStripMenuItem();
            this.scMain.Panel1.SuspendLayout();
            this.scMain.Panel2.SuspendLayout();
            this.scMain.SuspendLayout();
            this.cmsEditor.SuspendLayout();
            this.cmsViewer.SuspendLayout();
            this.SuspendLayout();
            // 
            // scMain
            // 
            this.scMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.scMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.scMain.Location = new System.Drawing.Point( 0 , 0 );
            this.scMain.Name = "scMain";
            this.scMain.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // scMain.Panel1
            // 
            this.scMain.Panel1.Controls.Add( this.rtbTop );
            // 
            // scMain.Panel2
            // 
            this.scMain.Panel2.Controls.Add( this.btnSend );
            this.scMain.Panel2.Controls.Add( this.rtbBottom );
            this.scMain.Size = new System.Drawing.Size( 398 , 326 );
            this.scMain.SplitterDistance = 169;
            this.scMain.TabIndex = 0;
            // 
            // rtbTop
            // 
            this.rtbTop.ContextMenuStrip = this.cmsViewer;
            this.rtbTop.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rtbTop.Location = new System.Drawing.Point( 0 , 0 );
            this.rtbTop.Name = "rtbTop";
            this.rtbTop.ReadOnly = true;
            this.rtbTop.Size = new System.Drawing.Size( 398 , 169 );
            this.rtbTop.TabIndex = 0;
            this.rtbTop.Text = "";
            this.rtbTop.LinkClicked += new System.Windows.Forms.LinkClickedEventHandler( this.rtbTop_LinkClicked );
            this.rtbTop.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler( this.rtbTop_MouseDoubleClick );
            // 
            // btnSend
            // 
            this.btnSend.Anchor = ( (System.Windows.Forms.AnchorStyles)( ( System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right ) ) );
            this.btnSend.Location = new System.Drawing.Point( 318 , 125 );
            this.btnSend.Name = "btnSend";
            this.btnSend.Size = new System.Drawing.Size( 74 , 22 );
            this.btnSend.TabIndex = 1;
            this.btnSend.Text = "发送(&S)";
            this.btnSend.UseVisualStyleBackColor = true;
            this.btnSend.Click += new System.EventHandler( this.btnSend_Click );
            // 
            // rtbBottom
            // 
            this.rtbBottom.Anchor = ( (System.Windows.Forms.AnchorStyles)( ( ( ( System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom )
            | System.Windows.Forms.AnchorStyles.Left )
            | System.Windows.Forms.AnchorStyles.Right ) ) );
            this.rtbBottom.ContextMenuStrip = this.cmsEditor;
            this.rtbBottom.Location = new System.Drawing.Point( 0 , 23 );
            this.rtbBottom.Name = "rtbBottom";
            this.rtbBottom.Size = new System.Drawing.Size( 398 , 99 );
            this.rtbBottom.TabIndex = 0;
            this.rtbBottom.Text = "";
            // 
            // cmsEditor
            // 
            this.cmsEditor.Items.AddRange( new System.Windows.Forms.ToolStripItem[] {
            this.tsmiRedo,
            this.tsmiUndo,
            this.toolStripSeparator1,
            this.tsmiCopy,
            this.tsmiCut,
            this.tsmiPaste,
            this.tsmiDelete,
            this.toolStripSeparator2,
            this.tsmiSelectAll} );
            this.cmsEditor.Name = "cmsEditor";
            this.cmsEditor.Size = new System.Drawing.Size( 118 , 170 );
            this.cmsEditor.Opening += new System.ComponentModel.CancelEventHandler( this.cmsEditor_Opening );
            // 
            // tsmiRedo
            // 
            this.tsmiRedo.Name = "tsmiRedo";
            this.tsmiRedo.Size = new System.Drawing.Size( 117 , 22 );
            this.tsmiRedo.Text = "重做(&R)";
            this.tsmiRedo.Click += new System.EventHandler( this.tsmiRedo_Click );
            // 
            // tsmiUndo
            // 
            this.tsmiUndo.Name = "tsmiUndo";
            this.tsmiUndo.Size = new System.Drawing.Size( 117 , 22 );
            this.tsmiUndo.Text = "撤销(&U)";
            this.tsmiUndo.Click += new System.EventHandler( this.tsmiUndo_Click );
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size( 114 , 6 );
            // 
            // tsmiCopy
            // 
            this.tsmiCopy.Name = "tsmiCopy";
            this.tsmiCopy.Size = new System.Drawing.Size( 117 , 22 );
            this.tsmiCopy.Text = "复制(&C)";
            this.tsmiCopy.Click += new System.EventHandler( this.tsmiCopy_Click );
            // 
            // tsmiCut
            // 
            this.tsmiCut.Name = "tsmiCut";
            this.tsmiCut.Size = new System.Drawing.Size( 117 , 22 );
            this.tsmiCut.Text = "剪切(&T)";
            this.tsmiCut.Click += new System.EventHandler( this.tsmiCut_Click );
            // 
            // tsmiPaste
            // 
            this.tsmiPaste.Name = "tsmiPaste";
            this.tsmiPaste.Size = new System.Drawing.Size( 117 , 22 );
            this.tsmiPaste.Text = "粘贴(&P)";
            this.tsmiPaste.Click += new System.EventHandler( this.tsmiPaste_Click );
            // 
            // tsmiDelete
            // 
            this.tsmiDelete.Name = "tsmiDelete";
            this.tsmiDelete.Size = new System.Drawing.Size( 117 , 22 );
            this.tsmiDelete.Text = "删除(&D)";
            this.tsmiDelete.Click += new System.EventHandler( this.tsmiDelete_Click );
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size( 114 , 6 );
            // 
            // tsmiSelectAll
            // 
            this.tsmiSelectAll.Name = "tsmiSelectAll";
            this.tsmiSelectAll.Size = new System.Drawing.Size( 117 , 22 );
            this.tsmiSelectAll.Text = "全选(&A)";
            this.tsmiSelectAll.Click += new System.EventHandler( this.tsmiSelectAll_Click );
            // 
            // cmsViewer
            // 
            this.cmsViewer.Items.AddRange( new System.Windows.Forms.ToolStripItem[] {
            this.tsmiViewerSelectAll,
            this.tsmiViewerCopy,
            this.tsmiViewerSaveImage} );
            this.cmsViewer.Name = "cmsViewer";
            this.cmsViewer.Size = new System.Drawing.Size( 130 , 70 );
            // 
            // tsmiViewerSelectAll
            // 
            this.tsmiViewerSelectAll.Name = "tsmiViewerSelectAll";
            this.tsmiViewerSelectAll.Size = new System.Drawing.Size( 129 , 22 );
            this.tsmiViewerSelectAll.Text = "全选(&A)";
            this.tsmiViewerSelectAll.Click += new System.EventHandler( this.tsmiViewerSelectAll_Click );
            // 
            // tsmiViewerCopy
            // 
            this.tsmiViewerCopy.Name = "tsmiViewerCopy";
            this.tsmiViewerCopy.Size = new System.Drawing.Size( 129 , 22 );
            this.tsmiViewerCopy.Text = "复制(&C)";
            this.tsmiViewerCopy.Click += new System.EventHandler( this.tsmiViewerCopy_Click );
            // 
            // tsmiViewerSaveImage
            // 
            this.tsmiViewerSaveImage.Name = "tsmiViewerSaveImage";
            this.tsmiViewerSaveImage.Size = new System.Drawing.Size( 129 , 22 );
            this.tsmiViewerSaveImage.Text = "保存图片(&S)...";
            this.tsmiViewerSaveImage.Click += new System.EventHandler( this.tsmiViewerSaveImage_Click );
            // 
            // ChatBox
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF( 6F , 12F );
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add( this.scMain );
            this.Name = "ChatBox";
            this.Size = new System.Drawing.Size( 398 , 326 );
            this.scMain.Panel1.ResumeLayout( false );
            this.scMain.Panel2.ResumeLayout( false );
            this.scMain.ResumeLayout( false );
            this.cmsEditor.ResumeLayout( false );
            this.cmsViewer.ResumeLayout( false );
            this.ResumeLayout( false );

        }

        #endregion

        private System.Windows.Forms.SplitContainer scMain;
        private System.Windows.Forms.Button btnSend;
        private System.Windows.Forms.RichTextBox rtbBottom;
        private System.Windows.Forms.ContextMenuStrip cmsEditor;
        private System.Windows.Forms.ToolStripMenuItem tsmiUndo;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem tsmiCopy;
        private System.Windows.Forms.ToolStripMenuItem tsmiCut;
        private System.Windows.Forms.ToolStripMenuItem tsmiPaste;
        private System.Windows.Forms.ToolStripMenuItem tsmiDelete;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem tsmiSelectAll;
        private System.Windows.Forms.ToolStripMenuItem tsmiRedo;
        private RichTextBoxLinks.RichTextBoxEx rtbTop;
        private System.Windows.Forms.ContextMenuStrip cmsViewer;
        private System.Windows.Forms.ToolStripMenuItem tsmiViewerSelectAll;
        private System.Windows.Forms.ToolStripMenuItem tsmiViewerCopy;
        private System.Windows.Forms.ToolStripMenuItem tsmiViewerSaveImage;
    }
}
